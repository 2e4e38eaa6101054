Imports System.ComponentModel
Public Class CanvasControl
  '===========================================================================================
  Private rmvLBi As New RemoveLBitems
  Private iMaxCanvases As Integer = 30000
  ''' <summary>
  ''' lstBoxFiles holds full paths and lstBoxNames holds the matching file names at the same index.
  ''' addMoreCanvases appends to both together and removal goes through the linked-list helper, so
  ''' an index chosen in one list is used to read the other.
  ''' </summary>
  Private lstBoxFiles, lstBoxNames As ListBox
  ''' <summary>
  ''' Both bitmaps start as 1x1 so members such as BlankCanvasSize can read them before any picture
  ''' is opened. After dispose both are Nothing.
  ''' </summary>
  Public bmCanvasFile As Bitmap = New Bitmap(1, 1) 'This stores the original image to be watermarked or base-image
  Public bmBlankCanvas As Bitmap = New Bitmap(1, 1) 'This stores the base-image at an acceptable size (may be lower resolution than the orignial image)

  Private PBcomplete, PBmain As PictureBox
  Private clrCtrl As New ColorControl
  ''' <summary>
  ''' Set by getBlankCanvas and read by editCompleteCanvas. When it equals MaximumImageSize the
  ''' display copy is a full-size copy; otherwise it is fitted to this size.
  ''' </summary>
  Private szCanvasClamp As New Size(1, 1)

  '===========================================================================================
  Public Event CanvasChanged() 'Update the History Count
  ''' <summary>
  ''' Set whenever openCanvasListBoxImage picks a valid index, before the load is attempted, and
  ''' exposed through SelectedFileName.
  ''' </summary>
  Private sSelectedFilePath As String = ""
  Private bEnableDrop As Boolean = False
  Private bDisplayCompleted As Boolean = False
  ''' <summary>
  ''' Raised with False after files are added, after openCanvasListBoxImage fails to load, and from
  ''' clearAll.
  ''' </summary>
  Public Event updateLstBxFileNames(ByVal bUpdateNextPreviousButtons As Boolean)
  Public Sub New(ByRef lbxFiles As ListBox,
                 ByRef lbxNames As ListBox,
                 ByRef PBcomplte As PictureBox,
                 ByRef PBmn As PictureBox,
                 ByVal clampWidth As Decimal,
                 ByVal clampHeight As Decimal,
                 ByVal bClamp As Boolean)

    ' The lists and picture boxes are the form's own controls, so everything this class adds,
    ' selects or clears shows up directly on the form.
    lstBoxFiles = lbxFiles
    lstBoxNames = lbxNames
    PBcomplete = PBcomplte
    PBmain = PBmn
  End Sub
  '===========================================================================================

  Public Sub dispose()
    Try
      ' Each bitmap is disposed and then set to Nothing, so calling dispose twice skips both
      ' blocks the second time.
      If Not bmCanvasFile Is Nothing Then
        bmCanvasFile.Dispose()
        bmCanvasFile = Nothing
      End If
      If Not bmBlankCanvas Is Nothing Then
        bmBlankCanvas.Dispose()
        bmBlankCanvas = Nothing
      End If
    Catch ex As Exception
    End Try
  End Sub
  '===========================================================================================
  Public Sub selectMoreImages()
    Try
      'Puts up a select File Image
      Dim fileGetPreviousImage As New OpenFileDialog()
      ' Replace turns every ";" into ";*.", so the pattern becomes "*.jpg;*.jpeg;...;*.tiff"
      ' behind the "Image Files |" label.
      fileGetPreviousImage.Filter = "Image Files |*." & "jpg;jpeg;jpe;jif;jfif;jfi;bmp;png;tiff".Replace(";", ";*.")
      fileGetPreviousImage.Title = "Select Image File(s) to be Water-Marked"
      fileGetPreviousImage.FilterIndex = 1
      fileGetPreviousImage.Multiselect = True
      fileGetPreviousImage.RestoreDirectory = True

      ' Files are added only on OK, so Cancel leaves both lists untouched; passing True makes the
      ' last added item the selection.
      If fileGetPreviousImage.ShowDialog() = DialogResult.OK Then
        Dim sFilenames() As String = fileGetPreviousImage.FileNames
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        addMoreCanvases(sFilenames, True)
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
      End If
      fileGetPreviousImage.Dispose()
    Catch ex As Exception
      ' TopMost is raised only while the message box is up, so the error shows above the form, and
      ' then lowered again.
      Form1.TopMost = True
      MessageBox.Show("Please Select a valid 'JPG' file", "Error: Unable to open Image File", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Form1.TopMost = False
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Chooses the index with bLast first, then iSelect, then the current selection in lstBoxNames.
  ''' With 5 items, bLast gives 4 and iSelect=2 gives 2; with neither, an unselected names list
  ''' gives -1 and nothing loads. The same index is selected in lstBoxFiles to read the full path.
  ''' On success it returns True without raising updateLstBxFileNames; on failure it raises the
  ''' event and returns False.
  ''' </summary>
  Public Function openCanvasListBoxImage(Optional ByVal iSelect As Integer = -1, Optional ByVal bLast As Boolean = False) As Boolean
    Try
      'Picks up the latest file Name and opens it
      Dim iCount As Integer = lstBoxNames.Items.Count, iSelected As Integer = lstBoxNames.SelectedIndex

      If bLast Then
        iSelected = iCount - 1
      ElseIf iSelect >= 0 Then
        iSelected = iSelect
      End If
      If iSelected >= 0 And iSelected < iCount Then
        lstBoxFiles.SelectedIndex = iSelected
        sSelectedFilePath = lstBoxFiles.SelectedItem.ToString
        If bmpFns.openImageBM(sSelectedFilePath, bmCanvasFile, True) Then
          ' The average colour of the new original is stored globally before the display copy is
          ' rebuilt.
          Globals.AverageOriginalColor = clrCtrl.getAverageBMcolor(bmCanvasFile, 100000, False)

          editCompleteCanvas()
          Return True
        End If
      End If
      RaiseEvent updateLstBxFileNames(False)
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
    Return False
  End Function
  ''' <summary>
  ''' Rebuilds bmBlankCanvas from bmCanvasFile using the size last given to getBlankCanvas. Both
  ''' picture boxes are cleared first so neither refers to the bitmap while it is being replaced.
  ''' Both boxes are then given the same bitmap object, with PBcomplete filled only when
  ''' DisplayCompleted is on. CanvasChanged is raised even when the copy gives no valid size.
  ''' </summary>
  Public Sub editCompleteCanvas()
    Try
      PBcomplete.Image = Nothing
      PBmain.Image = Nothing
      If arth.sizesEqual(szCanvasClamp, MaximumImageSize) Then
        If bmpFns.copyBM(bmCanvasFile, bmBlankCanvas) Then
        End If
      Else
        bmpFns.copyBMtoFit(bmCanvasFile, bmBlankCanvas, szCanvasClamp, False)
      End If

      If arth.bmValidSize(bmBlankCanvas) Then
        If DisplayCompleted Then
          PBcomplete.Image = bmBlankCanvas
          PBcomplete.Refresh()
        End If
        PBmain.Image = bmBlankCanvas

        PBmain.Refresh()
      End If
      RaiseEvent CanvasChanged() 'Update the History Count
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Delegates to the function with its defaults, so it loads whatever is selected in lstBoxNames,
  ''' and the Boolean result is discarded.
  ''' </summary>
  Public Sub openCanvasListBoxImage(ByVal szCanvasContainer As Size)
    Try
      openCanvasListBoxImage()
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub

  '===========================================================================================
  Public Function getBlankCanvas(ByVal ClampSize As Size) As Boolean
    Try
      szCanvasClamp = ClampSize
      If arth.sizesEqual(ClampSize, MaximumImageSize) Then
        If bmpFns.copyBM(bmCanvasFile, bmBlankCanvas) Then
          Return True
        End If
      Else
        Dim szImageSize As Size = arth.clampSize(bmCanvasFile.Size, szCanvasClamp)
        If bmpFns.copyBM(bmCanvasFile, bmBlankCanvas, szImageSize) Then
          Return True
        End If
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Copies the display copy into the caller's bitmap, passed ByRef so the helper can replace it.
  ''' It does nothing when bmBlankCanvas has no valid size. PBmain is cleared before the copy and
  ''' only shows the caller's bitmap when bShowInPB is True.
  ''' </summary>
  Public Sub getPreparedCanvas(ByRef bmPreparedCanvas As Bitmap, Optional ByVal bShowInPB As Boolean = True)
    Try
      If arth.bmValidSize(bmBlankCanvas) Then
        PBmain.Image = Nothing
        bmpFns.copyBM(bmBlankCanvas, bmPreparedCanvas)
        If bShowInPB Then
          PBmain.Image = bmPreparedCanvas
          PBmain.Refresh()
        End If
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub

  '===========================================================================================


  '===========================================================================================
  Private Sub addListBoxImage(ByRef lstBox As ListBox, ByRef bm As Bitmap)
    Try
      Dim iCount As Integer = lstBox.Items.Count, iSelect As Integer = lstBox.SelectedIndex

      If iSelect >= 0 And iSelect < iCount Then
        PBmain.Image = Nothing
        Dim sFileName As String = lstBox.SelectedItem.ToString
        If bmpFns.openImageBM(sFileName, bm, False) Then
          PBmain.Image = bm
        End If
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' PBmain is cleared before removal so it never shows a picture that has left the list.
  ''' visibilityUpdate then resets labels and buttons, and calls clearAll when the list has become
  ''' empty.
  ''' </summary>
  Public Sub removeLBselected(Optional ByVal iSelected As Integer = -1)
    Try
      PBmain.Image = Nothing
      PBmain.Refresh()
      rmvLBi.removeItemFromLinkedLists(lstBoxNames, lstBoxFiles, iSelected, True)
      visibilityUpdate()
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  Public Sub clearListBoxes(Optional ByVal iSelected As Integer = -1)
    Try
      PBmain.Image = Nothing
      PBmain.Refresh()
      ' Both lists are emptied together so they keep equal lengths before visibilityUpdate counts
      ' them.
      rmvLBi.clearListBoxItems(lstBoxFiles, False)
      rmvLBi.clearListBoxItems(lstBoxNames, True)
      visibilityUpdate()
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub

  '===========================================================================================
  Public Sub dragDropCanvases(ByVal e As DragEventArgs)
    Try
      ' GetData gives Nothing when the drop is not a file drop, which the next check catches.
      Dim sFilenames() As String = e.Data.GetData(DataFormats.FileDrop)
      If sFilenames IsNot Nothing Then
        addMoreCanvases(sFilenames)
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Each path is added to both lists only if its exact string is not already in lstBoxFiles. If a
  ''' batch holds "a.png" twice, the second copy is checked against a list that already has the
  ''' first, so it is rejected. Any number of duplicates gives a single message. When
  ''' bUpdateSelectedIndex is set, the last item is selected in both lists, which also resets the
  ''' selection that noDuplicate moved while scanning.
  ''' </summary>
  Private Sub addMoreCanvases(ByVal sFilenames() As String, Optional ByVal bUpdateSelectedIndex As Boolean = True)
    Try
      If sFilenames IsNot Nothing Then
        'Now add the items from the Input:sFilenames
        Dim bDuplicate As Boolean = False
        For iFI As Integer = 0 To sFilenames.Length - 1
          If noDuplicate(lstBoxFiles, sFilenames(iFI)) Then
            lstBoxFiles.Items.Add(sFilenames(iFI))

            Dim sFileName As String = System.IO.Path.GetFileName(sFilenames(iFI))
            lstBoxNames.Items.Add(sFileName)
          Else
            bDuplicate = True
          End If

        Next iFI

        If bDuplicate Then
          Dim sMessage As String = "Duplicate Image Selected" & vbCrLf & "Duplicate has not been added to the list"
          Form1.TopMost = True
          MessageBox.Show(sMessage, "Duplicate Image Ignored", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          Form1.TopMost = False
        End If

        visibilityUpdate()
        Form1.TabControl1.Enabled = True
        If bUpdateSelectedIndex Then
          lstBoxFiles.SelectedIndex = lstBoxFiles.Items.Count - 1
          lstBoxNames.SelectedIndex = lstBoxNames.Items.Count - 1
          lstBoxNames.Refresh()
          RaiseEvent updateLstBxFileNames(False)
        End If
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
    ' Runs on both the normal and the error path, so the form never stays on top.
    Form1.TopMost = False
  End Sub

  '===========================================================================================
  Private Function noDuplicate(ByRef lstBox As ListBox, ByVal sNewItem As String) As Boolean
    Try
      If Not lstBox Is Nothing Then
        For iFI As Integer = lstBox.Items.Count - 1 To 0 Step -1
          lstBox.SelectedIndex = iFI
          If lstBox.SelectedItem.ToString = sNewItem Then
            Return False
          End If
        Next iFI
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
    Return True
  End Function

  '===========================================================================================
  Private Sub visibilityUpdate()
    Try
      If Form1.TabControl1.SelectedIndex <> 3 Then
        '===============================================================================
        Dim iNumItems As Integer = lstBoxNames.Items.Count

        Form1.LblDragDrop.Visible = iNumItems < 1
        Form1.LblGuide1.Visible = iNumItems < 11
        Form1.BtnRemoveSelectedCanvas.Visible = iNumItems >= 1
        Form1.BtnRemoveAllCanvases.Visible = iNumItems > 1
        Form1.LstBxFileNames.Visible = iNumItems >= 1
        Form1.LblGuide1.BringToFront()
        Form1.BtnNextCanvas.Visible = iNumItems > 1
        Form1.BtnPreviousCanvas.Visible = iNumItems > 1
        If Form1.LstBxFileNames.Items.Count > 0 Then
          enableOtherTabs()
        Else
          clearAll()
        End If
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Resets the form to its empty state and disables the menu. enableOtherTabs then writes the
  ''' count label and, with no items, clears the watermarked preview and switches to tab 0.
  ''' </summary>
  Public Sub clearAll()
    Try
      Form1.PBmainImage.Image = Nothing
      Form1.LstBxFileNames.Items.Clear()
      Form1.ListBoxInsets.Items.Clear()
      Form1.LblDragDrop.Visible = True 'This starts with "Drag and drop the image you want to watermark here" Message
      Form1.LblGuide1.Visible = True
      Form1.MenuStrip1.Enabled = False
      Form1.BtnRemoveSelectedCanvas.Visible = False
      Form1.BtnRemoveAllCanvases.Visible = False
      enableOtherTabs()
      Form1.Timer1.Start()
      RaiseEvent updateLstBxFileNames(False)
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' The count label reads "No Image Selected" for 0, "1 Image Selected" for 1 and "3 Images
  ''' Selected" for 3, each followed by a second line.
  ''' </summary>
  Private Sub enableOtherTabs()
    Dim iCount As Integer = Form1.LstBxFileNames.Items.Count
    Dim bEnableTabs As Boolean = iCount > 0
    Form1.LblDragDrop.Visible = Not bEnableTabs
    Form1.BtnRemoveSelectedCanvas.Visible = bEnableTabs
    Form1.BtnRemoveAllCanvases.Visible = bEnableTabs

    Form1.MenuStrip1.Enabled = bEnableTabs
    If iCount < 1 Then
      Form1.PBwaterMarked.Image = Nothing
      Form1.TabControl1.SelectedIndex = 0
    End If
    Dim sNoOfImagesText As String = ""

    If iCount < 1 Then
      sNoOfImagesText = "No Image Selected" & vbCrLf & "to be WaterMarked"
    ElseIf iCount = 1 Then
      sNoOfImagesText = "1 Image Selected" & vbCrLf & "to be WaterMarked"
    Else
      sNoOfImagesText = Form1.LstBxFileNames.Items.Count.ToString & " Images Selected" & vbCrLf & "to be WaterMarked"
    End If
    Form1.LabelNoListBoxImages.Text = sNoOfImagesText
  End Sub
  ''' <summary>
  ''' The target is iSelectedOverRide when it is 0 or more, otherwise the selection plus or minus
  ''' one. With 4 items and item 3 selected, Next gives 4, which is out of range, so the selection
  ''' stays, Next is disabled and Previous is enabled. With bEnableChange False the default -1
  ''' selects nothing, leaves Previous disabled and enables Next whenever any item exists.
  ''' </summary>
  Public Sub NextPreviousCanvas(ByVal bNextCanvas As Boolean,
                                ByRef NextButton As Button,
                                ByRef PreviousButton As Button,
                                Optional ByVal iSelectedOverRide As Integer = -1,
                                Optional ByVal bEnableChange As Boolean = True)
    Try
      Dim iSelected As Integer = Form1.LstBxFileNames.SelectedIndex, iCount As Integer = Form1.LstBxFileNames.Items.Count
      Dim iChange As Integer = iSelectedOverRide
      If bEnableChange Then
        If iSelectedOverRide < 0 Then
          If bNextCanvas Then
            iChange = iSelected + 1
          Else
            iChange = iSelected - 1
          End If
        End If
      End If

      If iChange >= 0 And iChange < iCount And bEnableChange Then
        ' The watermark image list is moved to the same index before the file name list.
        Form1.ListBoxWaterMarkImages.SelectedIndex = iChange
        Form1.LstBxFileNames.SelectedIndex = iChange
      End If

      NextButton.Enabled = iChange + 1 < iCount
      PreviousButton.Enabled = iChange >= 1
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Reports 1x1 until the first picture is loaded.
  ''' </summary>
  Public ReadOnly Property BlankCanvasSize As Size
    Get
      Return bmBlankCanvas.Size
    End Get
  End Property
  Public ReadOnly Property SelectedFileName As String
    Get
      Return sSelectedFilePath
    End Get
  End Property
  Public ReadOnly Property NumberOfCanvases As Integer
    Get
      Return lstBoxFiles.Items.Count
    End Get
  End Property

  ''' <summary>
  ''' Joins all full paths with ItemBreak between them, so two items give path0 &amp; ItemBreak
  ''' &amp; path1, and an empty list gives an empty string. Reading through SelectedItem leaves
  ''' lstBoxFiles selected on its last item.
  ''' </summary>
  Public Function getCanvasFileNames() As String
    Dim sRet As String = ""
    Try
      Dim iCount As Integer = lstBoxFiles.Items.Count
      If iCount > 0 Then
        For i As Integer = 0 To iCount - 1
          If i > 0 Then
            sRet &= ItemBreak
          End If
          lstBoxFiles.SelectedIndex = i
          sRet &= lstBoxFiles.SelectedItem.ToString
        Next
      End If
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
    Return sRet
  End Function
  ''' <summary>
  ''' Read only by editCompleteCanvas, so a change shows in PBcomplete at the next redraw.
  ''' </summary>
  Public Property DisplayCompleted As Boolean
    Get
      Return bDisplayCompleted
    End Get
    Set(value As Boolean)
      bDisplayCompleted = value
    End Set
  End Property
  ''' <summary>
  ''' Writes the watermark-image checkbox state to Form1.LblTestText and makes that label visible.
  ''' </summary>
  Public Sub getDebugData(ByRef LblTestText As Label)
    Try
      Dim sText As String = ""
      sText &= vbCrLf & "Form1.CBincludeImageWM.checked = " & Form1.CBincludeImageWM.Checked.ToString
      Form1.LblTestText.Text = sText
      Form1.LblTestText.Visible = True
      Form1.LblTestText.Refresh()
    Catch ex As Exception
      Globals.Errors.addError(ex)
    End Try
  End Sub

End Class
