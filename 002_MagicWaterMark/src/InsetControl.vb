''' <summary>
''' Keeps the overlay images in the instImg slots and mirrors them, in the same order, as file names
''' in the list box, so slot i and list item i describe the same overlay. Slots are filled from 0
''' upward with no gaps. getNumberInsetsInitialised, getAllInsetData and the removal shuffle all
''' rely on the first empty slot marking the end of the list.
''' </summary>
Public Class InsetControl

    ''' <summary>
    ''' Used as the array upper bound, so instImg and rectImg each get 11 elements, indexes 0 to 10;
    ''' other loops are bounded by RunVersion.MaxNoImageWatermarks instead.
    ''' </summary>
    Private iMaxInsetImages As Integer = 10
    Public instImg(iMaxInsetImages) As InsetImage
    Private rmvLBi As New RemoveLBitems
    Private bmPreparedCanvas As Bitmap
    Private bmWaterMarked As Bitmap
    Private BtnRemoveInset As Button
    Private PBoriented As PictureBox
    Private PBmainImage As PictureBox
    Private LblDragDrop As Label
    Private LblBusyOrienting As Label
    Private LstBoxInsets As ListBox
    ''' <summary>
    ''' -1 means no overlay is selected; loading and adding set it to the last list item, removal
    ''' moves it to the neighbouring item.
    ''' </summary>
    Private iWorkingInset As Integer = -1
    Private szCanvas As New Size(1, 1)
    ''' <summary>
    ''' Drag anchor: every offset during a drag is measured from this mouse-down point, not from the
    ''' previous move.
    ''' </summary>
    Private ptMouseDown As Point = New Point(0, 0)
    Private bMouseMoving As Boolean = False

    Public Event workingInsetChanged()
    Public Event MouseMoved()
    Public Event InsetChanged()

    ''' <summary>
    ''' Rectangles of the overlays drawn by the optional-parameter addAllInsetsToCanvas, indexed
    ''' like instImg; SelectInset hit-tests clicks against them.
    ''' </summary>
    Private rectImg(iMaxInsetImages) As Rectangle

    ''' <summary>
    ''' Stores the form controls this class drives, then restores saved overlays; Starter and
    ''' StarterTrial runs pass an empty string, so AddSavedInsets finds no ItemBreak and nothing is
    ''' loaded.
    ''' </summary>
    Public Sub New(ByVal sData As String,
                   ByRef bmNewCanvas As Bitmap,
                   ByRef PBorntd As PictureBox,
                   ByRef LstBoxNames As ListBox,
                   ByRef LblBusyOrting As Label,
                   ByRef LblDD As Label,
                   ByVal BtnRemove As Button,
                   ByRef PBmain As PictureBox)

        Try

            PBoriented = PBorntd
            PBmainImage = PBmain
            BtnRemoveInset = BtnRemove
            LblBusyOrienting = LblBusyOrting
            LblDragDrop = LblDD
            LstBoxInsets = LstBoxNames

            If RunVersion.VersionToUse = RunVersion.versions.Starter Or
               RunVersion.VersionToUse = RunVersion.versions.StarterTrial Then _
                   AddSavedInsets("") _
           Else AddSavedInsets(sData)

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub 'New

    ''' <summary>
    ''' Disposes and clears every filled slot below MaxNoImageWatermarks, skipping empty ones.
    ''' </summary>
    Public Sub dispose()

        Try
            For i = 0 To RunVersion.MaxNoImageWatermarks - 1
                If Not instImg(i) Is Nothing Then

                    instImg(i).dispose()
                    instImg(i) = Nothing

                End If 'not null
            Next

        Catch ex As Exception

            Errors.addError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Serialises the overlays as one record per filled slot, joined by LineBreak; AddSavedInsets
    ''' splits on the same LineBreak, so this string can be passed back to the constructor to
    ''' restore them.
    ''' </summary>
    Public Function getAllInsetData() As String

        getAllInsetData = ""

        Try
            For i = 0 To RunVersion.MaxNoImageWatermarks - 1
                If Not instImg(i) Is Nothing Then

                    ' The separator goes before every record except slot 0, which assumes slot 0
                    ' is filled whenever any slot is.
                    If i > 0 Then getAllInsetData &= LineBreak
                    getAllInsetData &= instImg(i).getAllInsetValues

                End If 'not null
            Next

            ' With no overlays the result becomes a single space rather than an empty string.
            If getAllInsetData.Length = 0 Then getAllInsetData = " "

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        Return getAllInsetData

    End Function 'getAllInsetData

    ''' <summary>
    ''' Forwards a change made on the form to the working overlay only; with WorkingInset at -1 or
    ''' pointing at an empty slot the call does nothing.
    ''' </summary>
    Public Sub Form1InsetValueChanged(ByVal bUse As Boolean,
                                            ByVal szNewCanvas As Size,
                                            Optional bOrientationChanged As Boolean = False,
                                            Optional bSizeChanged As Boolean = False,
                                            Optional bLocationChanged As Boolean = False)

        If WorkingInset >= 0 And
           WorkingInset < RunVersion.MaxNoImageWatermarks Then _
               If Not instImg(WorkingInset) Is Nothing Then _
                instImg(WorkingInset).ChangeInsetValues(bUse, szNewCanvas, bOrientationChanged, bSizeChanged, bLocationChanged)

    End Sub

    ''' <summary>
    ''' Data without ItemBreak is treated as holding no overlays, and the list and labels are left
    ''' untouched.
    ''' </summary>
    Private Sub AddSavedInsets(ByVal sData As String)

        Try
            If sData.Contains(ItemBreak) Then
                WorkingInset = -1
                If sData.Contains(LineBreak) Then
                    ' Each LineBreak-separated record becomes one slot; records beyond
                    ' MaxNoImageWatermarks are dropped, so with a maximum of 10, twelve records
                    ' load only records 0 to 9.
                    Dim s() As String = sData.Split(LineBreak)

                    Dim iLen As Integer = s.Length
                    If iLen > RunVersion.MaxNoImageWatermarks Then _
                        iLen = RunVersion.MaxNoImageWatermarks

                    For i = 0 To iLen - 1
                        AddSavedInset(s(i), i, False)
                    Next
                Else
                    If RunVersion.MaxNoImageWatermarks >= 1 Then _
                               AddSavedInset(sData, 0, False)
                End If
                Dim iL As Integer
                iL = LstBoxInsets.Items.Count
                ' Selects the last loaded name; with an empty list this is -1, which clears the
                ' selection, and WorkingInset is then read back from the list box so both agree.
                LstBoxInsets.SelectedIndex = iL - 1
                WorkingInset = LstBoxInsets.SelectedIndex

                LblDragDrop.Visible = (LstBoxInsets.Items.Count < 1)

                ' Panel2 is enabled only while at least one overlay exists.
                Form1.ScntRightBottom.Panel2.Enabled = (LstBoxInsets.Items.Count >= 1)
                Form1.ScntRightBottom.Refresh()

            End If                  'datastring contains itembreak

        Catch ex As Exception

            Errors.addError(ex)

        End Try
    End Sub 'addSavedInsets

    ''' <summary>
    ''' Builds slot i from one serialised record and lists its file name without the folder; returns
    ''' False if the record lacks ItemBreak or construction throws, in which case nothing is added
    ''' to the list.
    ''' </summary>
    Private Function AddSavedInset(ByVal sData As String,
                                   ByVal i As Integer,
                                   ByVal bSyncToForm1 As Boolean) _
                                   As Boolean

        Try
            If sData.Contains(ItemBreak) Then

                instImg(i) = New InsetImage(sData, PBoriented, LblBusyOrienting, i, bSyncToForm1)
                Dim sFN As String = System.IO.Path.GetFileName(instImg(i).FileName)
                LstBoxInsets.Items.Add(sFN)

                Return True
            End If                  'datastring contains itembreak

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        Return False

    End Function 'addSavedInset

    Public Sub selectMoreInsets()

        Try
            Dim openFileDialog1 As New OpenFileDialog()


            Dim imgtypes As String = "jpg;jpeg;jpe;jif;jfif;jfi;bmp;png;tiff"
            ' Replace turns "jpg;jpeg;..." into "jpg;*.jpeg;...", and the leading "*." completes
            ' it, giving the pattern "*.jpg;*.jpeg;...;*.tiff".
            Dim filters As String = "Image Files |*." + imgtypes.Replace(";", ";*.")

            openFileDialog1.Filter = filters
            openFileDialog1.Title = "Select Image File(s) to be Water-Marked"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.Multiselect = True
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim sFilenames As String() = openFileDialog1.FileNames

                addMoreInsets(sFilenames)
            End If

            ' Runs whether the dialog returned OK or was cancelled, after which the label, button
            ' and panel are refreshed from the list count.
            openFileDialog1.Dispose()

            Dim iL As Integer = LstBoxInsets.Items.Count

            LblDragDrop.Visible = (iL < 1)
            LblDragDrop.Refresh()

            BtnRemoveInset.Visible = (iL >= 1)
            BtnRemoveInset.Refresh()


            Form1.ScntRightBottom.Panel2.Enabled = (LstBoxInsets.Items.Count >= 1)
            Form1.ScntRightBottom.Refresh()

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        ' Outside the Try, so AppBusy is cleared even when an exception was logged.
        AppBusy = False
    End Sub 'selectMoreInsets

    Public Sub dragDropInsets(ByVal e As DragEventArgs)

        Try
            ' FileDrop data is the array of dropped paths; it is Nothing when the drop carried no
            ' files, and then nothing is added.
            Dim files As String() = e.Data.GetData(DataFormats.FileDrop)

            If Not files Is Nothing Then addMoreInsets(files)

        Catch ex As Exception

            Errors.addError(ex)

        End Try
    End Sub 'dragDropInsets

    ''' <summary>
    ''' Appends the given files after the last filled slot. Example: with 3 overlays and a maximum
    ''' of 10, dropping 9 files fills slots 3 to 9 from the first 7 files; at the eighth, iNow is
    ''' 10, so the limit message is shown once and the rest are skipped.
    ''' </summary>
    Private Sub addMoreInsets(ByVal sFilenames As String())

        Try
            If Not sFilenames Is Nothing Then

                Dim iFeed As Integer = sFilenames.Length

                Dim iStart As Integer = getNumberInsetsInitialised()

                For i = 0 To iFeed - 1
                    Dim iNow As Integer = iStart + i
                    If RunVersion.MaxNoImageWatermarks > iNow Then

                        ' Any object left in the target slot is disposed before being replaced.
                        If Not instImg(iNow) Is Nothing Then instImg(iNow).dispose()
                        instImg(iNow) = New InsetImage(sFilenames(i), PBoriented, LblBusyOrienting, iNow, True)

                        ' Keeps the text after the last backslash: for "C:\a\b.png" the length is
                        ' 10 and InStrRev gives 5, so Right returns the last 5 characters,
                        ' "b.png"; a name with no backslash is kept whole.
                        Dim s As String = Right(sFilenames(i), Len(sFilenames(i)) - InStrRev(sFilenames(i), "\"))
                        LstBoxInsets.Items.Add(s)

                    Else
                        Dim sMsg As String
                        sMsg = "Maximum # of Image WaterMarks Reached" & vbNewLine &
                               "Extra Images Selected have been Discarded"

                        ' Form1 is topmost only while the message box is open.
                        Form1.TopMost = True
                        MessageBox.Show(sMsg, "Too Many Images Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Form1.TopMost = False

                        Exit For
                    End If
                Next

                Dim iL As Integer = LstBoxInsets.Items.Count
                ' The newest added file becomes the working overlay and the selected list item.
                WorkingInset = iL - 1
                LstBoxInsets.SelectedIndex = iL - 1

                LblDragDrop.Visible = (LstBoxInsets.Items.Count < 1)

                Form1.ScntRightBottom.Panel2.Enabled = (LstBoxInsets.Items.Count >= 1)
                Form1.ScntRightBottom.Refresh()

            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' After OK confirmation, unticks Form1's include checkbox and sets sUseInset to "FALSE" on
    ''' every slot up to the first empty one; Cancel changes nothing.
    ''' </summary>
    Public Sub UnuseAllImageWMs()

        Try
            Dim sMsg As String = ""
            sMsg &= vbNewLine & "Click 'OK' if you want to Uncheck ALL"
            sMsg &= vbNewLine & "   'Use This WM' Check-Boxes"
            sMsg &= vbNewLine & "No Images will be added to your Pictures"
            sMsg &= vbNewLine & "Click 'Cancel' to Abort"

            Form1.TopMost = True

            Dim result As MsgBoxResult = MsgBox(sMsg,
                                                vbQuestion + vbOKCancel,
                                                "Are You Sure?")

            Form1.TopMost = False

            If result = vbOK Then

                Dim iLen As Integer = instImg.Length

                Form1.CBincludeImageWM.Checked = False

                For i = 0 To iLen - 1
                    If instImg(i) Is Nothing Then Exit For
                    instImg(i).sUseInset = "FALSE"
                Next

            End If

        Catch ex As Exception

            Errors.addError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected overlay and keeps the slots packed. The static bRemoving flag and
    ''' AppBusy make a nested call return at once while a removal is running. Example: with 4
    ''' overlays, removing index 1 rebuilds slots 2 and 3 into slots 1 and 2, then disposes slot 3.
    ''' Removing the last item disposes it and selects the one before, so removing the only item
    ''' leaves WorkingInset at -1.
    ''' </summary>
    Public Sub removeInstImg(ByRef LBox As ListBox)
        Static bRemoving As Boolean = False
        Dim i As Integer
        Dim iL As Integer
        Dim j As Integer
        Dim s As String

        Try
            If bRemoving Or AppBusy Then Exit Sub
            bRemoving = True
            AppBusy = True
            LBox.Enabled = False
            i = LBox.SelectedIndex
            iL = LBox.Items.Count

            If i >= 0 And i < iL Then

                ' Both picture boxes are cleared first, since PBoriented can be showing the
                ' bmOriented bitmap of an overlay that is about to be disposed.
                PBmainImage.Image = Nothing
                PBoriented.Image = Nothing

                LBox.Items.RemoveAt(i)

                If i < iL - 1 Then
                    WorkingInset = i
                    LBox.SelectedIndex = WorkingInset

                    'shuffle all up
                    j = i
                    ' Each later overlay is moved down by serialising it and constructing a new
                    ' InsetImage at index j, so the object is rebuilt with its new slot number
                    ' instead of being moved by reference; the loop ends at the first empty slot.
                    While Not instImg(j + 1) Is Nothing

                        s = instImg(j + 1).getAllInsetValues

                        instImg(j).dispose()
                        instImg(j) = Nothing

                        instImg(j) = New InsetImage(s, PBoriented, LblBusyOrienting, j, False)

                        j += 1
                    End While

                    ' After the shift, the old last slot duplicates the data now held one slot
                    ' lower, so it is disposed to restore the no-gap rule.
                    If Not instImg(iL - 1) Is Nothing Then

                        instImg(iL - 1).dispose()
                        instImg(iL - 1) = Nothing

                    End If

                    LBox.SelectedIndex = WorkingInset

                Else
                    If Not instImg(i) Is Nothing Then
                        instImg(i).dispose()
                        instImg(i) = Nothing
                    End If
                    WorkingInset = i - 1
                    LBox.SelectedIndex = WorkingInset

                End If

                iL = LBox.Items.Count

                ' Shows the new working overlay's oriented bitmap only if the list is not empty
                ' and the bitmap has a valid size.
                If iL >= 1 And
                   WorkingInset >= 0 And
                   WorkingInset < iL Then _
                        If arth.bmValidSize(instImg(WorkingInset).bmOriented) Then _
                            PBoriented.Image = instImg(WorkingInset).bmOriented

                LblDragDrop.Visible = (iL < 1)
                LblDragDrop.Refresh()

                BtnRemoveInset.Visible = (iL >= 1)
                BtnRemoveInset.Refresh()

            End If              'within bounds

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        ' These run even after an exception, so the list box is re-enabled and both busy flags are
        ' cleared; workingInsetChanged is raised even when nothing was removed.
        LBox.Enabled = True
        bRemoving = False
        AppBusy = False

        RaiseEvent workingInsetChanged()

    End Sub

    ''' <summary>
    ''' Indexes at or beyond the filled count, or negative, are ignored; otherwise the overlay is
    ''' told the canvas size via Selected before listeners are notified.
    ''' </summary>
    Public Sub ChangeSelectedInset(ByVal sizeCanvas As Size, ByVal iInsetNumber As Integer)

        Try
            Dim iL As Integer = getNumberInsetsInitialised()

            If iInsetNumber < iL And
               iInsetNumber >= 0 Then
                If Not instImg(iInsetNumber) Is Nothing Then
                    WorkingInset = iInsetNumber
                    instImg(WorkingInset).Selected(sizeCanvas)

                    RaiseEvent workingInsetChanged()

                End If
            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Handles a whole drag through repeated calls. A mouse-down call only records the anchor;
    ''' later calls redraw a preview by copying the prepared canvas into bmWaterMarked and drawing
    ''' the working overlay's sized bitmap at the offset rectangle; the mouse-up call also stores
    ''' the new location. Example: down at (100,80) and now at (130,70) gives diffX 30 and diffY
    ''' -10. The bitmap parameters shadow the private fields of the same names, so those fields are
    ''' not used here.
    ''' </summary>
    Public Sub mouseMoving(ByVal ptMouseNow As Point, ByVal bMouseDown As Boolean, ByVal bMouseUp As Boolean,
                           ByRef bmPreparedCanvas As Bitmap, ByRef bmWaterMarked As Bitmap, ByRef PB As PictureBox)
        Try

            If bMouseDown Then

                ptMouseDown = ptMouseNow
                bMouseMoving = True

            ElseIf bMouseMoving Then

                ' Released from the box before bmWaterMarked is redrawn.
                PB.Image = Nothing

                'find different between new mouse location and mousedown location
                Dim diffX As Integer = ptMouseNow.X - ptMouseDown.X
                Dim diffY As Integer = ptMouseNow.Y - ptMouseDown.Y

                If diffX > 50 Then Form1.LblTestText.Text &= "-"

                'get the rectangle of the inset, moved by the various diffs
                Dim newRect As Rectangle = instImg(WorkingInset).getMouseMovedRectangle(diffX, diffY)

                'copy the canvas into bmMoved
                If bmpFns.copyBM(bmPreparedCanvas, bmWaterMarked) Then

                    If bmpFns.addImageToCanvas(bmWaterMarked,
                                               instImg(WorkingInset).bmInsetSized,
                                               newRect) Then

                        'put the bitmap into the box
                        PB.Image = bmWaterMarked
                        PB.Refresh()

                    End If           'canvast control has correct image

                End If              'copy bm ok

                ' Only a call made after a mouse-down reaches here, so a mouse-up with no drag in
                ' progress changes nothing.
                If bMouseUp Then

                    bMouseMoving = False

                    'save the new rect co-ordinates for the new inset location
                    instImg(WorkingInset).updateMouseMovedLocation(newRect.Location)

                    Form1.Refresh()

                End If
            End If


        Catch ex As Exception

            Errors.addError(ex)

        End Try

        ' Cleared on every call, including the mouse-down call and after an exception.
        AppBusy = False

    End Sub

    ''' <summary>
    ''' Does nothing and returns True unless bAddAll is set. Otherwise it shows the bare canvas,
    ''' then draws each used overlay except the working one (when bWorking is set) and records its
    ''' rectangle for SelectInset. An invalid canvas leaves through Exit Try and returns False.
    ''' </summary>
    Public Function addAllInsetsToCanvas(ByRef bmCanvas As Bitmap, ByRef PB As PictureBox,
                                      Optional ByVal bAddAll As Boolean = False, Optional ByVal bWorking As Boolean = False) As Boolean
        Try

            If bAddAll Then

                Dim iWorking As Integer = -1
                If bWorking Then _
                iWorking = WorkingInset

                If Not arth.bmValidSize(bmCanvas) Then Exit Try

                Dim iL As Integer = getNumberInsetsInitialised()

                PB.Image = bmCanvas
                PB.Refresh()
                PB.Image = Nothing

                For i = 0 To iL - 1

                    Dim bUse As Boolean = instImg(i).UseInset

                    If Not instImg(i) Is Nothing _
                       AndAlso (Not (i = iWorking) _
                       And instImg(i).UseInset) Then

                        AddInsetToCanvas(bmCanvas, PB, i)
                        rectImg(i) = instImg(i).InsetRectangle

                    End If              'within bounds

                Next

                Return True

            End If

            Return True

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        Return False

    End Function 'addAllInsets

    ''' <summary>
    ''' Shows the working overlay alone on a copy of the prepared canvas; nothing happens when
    ''' WorkingInset is outside the filled slots, when the prepared canvas has an invalid size, or
    ''' when the copy fails.
    ''' </summary>
    Public Sub addWorkingInsetToCanvas(ByRef bmPreparedCanvas As Bitmap,
                                            ByRef bmWaterMarked As Bitmap,
                                            ByRef PBoverlay As PictureBox)

        Try
            Dim iL As Integer = getNumberInsetsInitialised()

            If WorkingInset >= 0 And WorkingInset < iL Then

                PBoverlay.Image = Nothing

                If arth.bmValidSize(bmPreparedCanvas) Then

                    'overlay canvas displays anything already in it
                    PBoverlay.Image = Nothing

                    'copy the canvas into bmMoved
                    If bmpFns.copyBM(bmPreparedCanvas, bmWaterMarked) Then

                        instImg(WorkingInset).AddInsetToCanvas(bmWaterMarked)

                        'put the bitmap into the box
                        PBoverlay.Image = bmWaterMarked
                        PBoverlay.Refresh()

                    End If              'copy bm ok

                End If              'bmprepared is iinitalised

            End If              'within bounds

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Draws every used overlay straight onto bmCanvas, refreshing PB after each one. The working
    ''' overlay is skipped only while tab index 2 is selected. A failed draw sets the result to
    ''' False, but the remaining overlays are still drawn.
    ''' </summary>
    Public Function addAllInsetsToCanvas(ByRef bmCanvas As Bitmap, ByRef PB As PictureBox) As Boolean

        addAllInsetsToCanvas = True

        Try

            Dim iWorking As Integer = -1

            If Form1.TabControl1.SelectedIndex = 2 Then _
               iWorking = WorkingInset

            Dim iL As Integer = getNumberInsetsInitialised()

            If iL > 0 Then

                For i = 0 To iL - 1

                    If i <> iWorking AndAlso
                            instImg(i).UseInset Then

                        If AddInsetToCanvas(bmCanvas, PB, i) Then

                            PB.Image = bmCanvas
                            PB.Refresh()

                        Else
                            addAllInsetsToCanvas = False
                        End If
                    End If              'not working one and use
                Next                'each inset
            End If              'exists

        Catch ex As Exception

            Errors.addError(ex)
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Draws one overlay onto the given bitmap; the default index of -1, or any index outside the
    ''' filled slots, returns False without drawing, and the box shows the result only when
    ''' bDisplayInPB is set.
    ''' </summary>
    Public Function AddInsetToCanvas(ByRef bmCanvas As Bitmap, ByRef PB As PictureBox,
                                     Optional ByVal iInsetNumber As Integer = -1,
                                     Optional ByVal bDisplayInPB As Boolean = False) As Boolean
        Try

            Dim iL As Integer = getNumberInsetsInitialised()

            If iInsetNumber < iL And iInsetNumber >= 0 Then

                'clears any prepared canvas image out of the way
                PB.Image = Nothing

                instImg(iInsetNumber).AddInsetToCanvas(bmCanvas)

                If bDisplayInPB Then
                    PB.Image = bmCanvas 'copy to display box
                    PB.Refresh()
                End If

                Return True
            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Counts slots up to the first empty one and returns, as text, either how many have UseInset
    ''' set (the default) or how many are filled; the "0" set first is returned if an exception is
    ''' logged.
    ''' </summary>
    Public Function getNumberOfInsets(Optional ByVal bNumberToShowOnly As Boolean = True) As String

        getNumberOfInsets = "0"
        Dim iTemp As Integer = 0

        Try

            Dim iShow As Integer = iTemp
            Dim iInits As Integer = iTemp

            For i = 0 To RunVersion.MaxNoImageWatermarks

                If instImg(i) Is Nothing Then
                    Exit For
                Else

                    iInits = iInits + 1

                    If instImg(i).UseInset Then _
                       iShow = iShow + 1

                End If
            Next
            If bNumberToShowOnly Then
                Return iShow.ToString

            Else
                Return iInits.ToString

            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns the index of the first empty slot, which is the overlay count because slots are
    ''' packed: three filled slots give 3, and an empty slot 0 gives 0.
    ''' </summary>
    Private Function getNumberInsetsInitialised() As Integer

        Dim iTemp As Integer = 0

        Try

            If Not instImg Is Nothing Then
                Dim [iN] As Integer = instImg.Length

                If [iN] > 0 Then

                    While Not instImg(iTemp) Is Nothing

                        iTemp += 1
                        If iTemp > [iN] Then Exit While

                    End While
                End If                  'iN > 0

            End If                      'instImg is not nothing

        Catch ex As Exception

            Errors.addError(ex)

        End Try

        Return iTemp

    End Function

    ''' <summary>
    ''' No range check is made here; callers compare it against the filled count before indexing
    ''' instImg.
    ''' </summary>
    Public Property WorkingInset() As Integer
        Get
            Return iWorkingInset
        End Get
        Set(ByVal cm As Integer)
            iWorkingInset = cm
        End Set
    End Property

    ''' <summary>
    ''' Writes diagnostics for the working overlay into Form1's test label; the text finally shown
    ''' holds sUseInset and the include checkbox state.
    ''' </summary>
    Public Sub getDebugData()

        Try

            If WorkingInset >= 0 Then

                Dim s As String = "WorkingInset = " & WorkingInset.ToString & " "
                s &= "Left: " & instImg(WorkingInset).sLeft & "; Right: " & instImg(WorkingInset).sRight
                s &= "; Down: " & instImg(WorkingInset).sDown & "; Up: " & instImg(WorkingInset).sUp

                s = "sUseInset = " & instImg(WorkingInset).sUseInset

                s &= vbCrLf & "Form1.CBincludeImageWM.checked = " & Form1.CBincludeImageWM.Checked.ToString

                Form1.LblTestText.Text = s
                Form1.LblTestText.Visible = True
                Form1.LblTestText.Refresh()

            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub 'getDebugData

    ''' <summary>
    ''' Disposes one slot per entry in LstBxImageFileNames, clears both Form1 lists and resets the
    ''' selection, so the drag-drop hint shows again.
    ''' </summary>
    Public Sub DeleteAllInsetWMs()
        'clears out all arrays and lists

        Try
            AppBusy = True
            Dim i As Integer

            For i = 0 To Form1.LstBxImageFileNames.Items.Count - 1
                If Not instImg(i) Is Nothing Then
                    instImg(i).dispose()
                    instImg(i) = Nothing
                End If
            Next

            Form1.ListBoxInsets.Items.Clear()
            Form1.LstBxImageFileNames.Items.Clear()
            WorkingInset = -1
            LblDragDrop.Visible = True

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Maps a click to canvas coordinates and selects the first overlay whose last drawn rectangle
    ''' contains it. The canvas is centred in PBmainImage, so half the spare width and height is
    ''' taken off. Example: a box of 800x600 at (10,20) with a 600x400 canvas gives padding 100 and
    ''' 100, and a click at (250,200) maps to (140,80).
    ''' </summary>
    Public Sub SelectInset(ByVal pt As Point, ByVal szCanvas As Size)

        Try

            'get new canvas position, size
            Dim ptCanvas As Point = Form1.PBmainImage.Location

            Dim iPaddingW As Integer = (Form1.PBmainImage.Width - szCanvas.Width) \ 2
            Dim iPaddingH As Integer = (Form1.PBmainImage.Height - szCanvas.Height) \ 2
            Dim ptNewPoint As New Point(pt.X - iPaddingW - ptCanvas.X,
                                        pt.Y - iPaddingH - ptCanvas.Y)
            Form1.LblTestText.Text = ptNewPoint.X & ", " & ptNewPoint.Y

            Dim iL As Integer = Form1.LstBxImageFileNames.Items.Count

            For i = 0 To iMaxInsetImages - 1

                If Not instImg(i) Is Nothing Then

                    ' A point outside this overlay's rectangle jumps straight to the next slot.
                    If Not arth.PointWithinRectangle(ptNewPoint, rectImg(i)) Then GoTo Nextimg

                    ' Only indexes that also exist in LstBxImageFileNames are selected, and the
                    ' search stops at the first match.
                    If i < iL Then
                        Form1.LstBxImageFileNames.SelectedIndex = i
                        Exit For
                    End If

                End If

Nextimg:
            Next

            ' The double-click hint is shown only when the show-all checkbox is ticked and more
            ' than one file is listed.
            If Form1.CBshowAllCheckedImageWMs.Checked And iL > 1 Then

                Form1.LblImageDrag.Text = "Drag Mouse to Move Selected Image. Double-Click to Select Image."

            Else

                Form1.LblImageDrag.Text = "Drag Mouse to Move Selected Image."

            End If

        Catch ex As Exception

            Errors.addError(ex)

        End Try

    End Sub

End Class
