''' <summary>
''' Saves watermarked bitmaps through OptionSettings, shows per-image and running file-size figures
''' on Form1, and drives the batch save with its progress bar and cancel button. It also clears the
''' watermark from the fully transparent margins of PNG canvases.
''' </summary>
Public Class CompletedControl
    Private canvasCtrl As CanvasControl
    Private optionStgs As OptionSettings
    Private PBmain As PictureBox
    ''' <summary>
    ''' The single-image sizes are overwritten on each save, while the plural fields are running
    ''' totals that keep growing across saves until RBresetSavedFileTotals zeroes them.
    ''' </summary>
    Public lngOriginalFileSize As Long = 0
    Public lngOriginalFileSizes As Long = 0
    Private lngWaterMarkedFileSize As Long = 0
    Public lngWaterMarkedFileSizes As Long = 0
    ''' <summary>
    ''' Raised with (-1, True) before a batch starts, then with each earlier index during a
    ''' multi-image batch when entries are not being removed.
    ''' </summary>
    Public Event SelectLastCanvas(iNewCanvasSelection As Integer, bLast As Boolean)

    Public Sub New(ByRef PB As PictureBox, ByRef optns As OptionSettings, ByRef cnvsCtrl As CanvasControl)
        Try
            PBmain = PB
            canvasCtrl = cnvsCtrl
            optionStgs = optns
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub completeTabSelected()
        Try
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Private Sub displayVersionFeatures()
        Try
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the bitmap passes arth.bmValidSize and nothing throws. The original
    ''' size is read before SaveBitmap runs, so it reflects the file as it was before this save. A
    ''' missing file yields size 0.
    ''' </summary>
    Public Function waterMarkSelectedImage(ByRef bmWaterMarked As Bitmap, sFilePath As String, bRemoveAfterWatermarking As Boolean, iCanvasNumber As Integer, Optional bDisplaySavedImage As Boolean = False) As Boolean
        Try
            If arth.bmValidSize(bmWaterMarked) Then
                lngOriginalFileSize = getFileSize(sFilePath)
                Dim sSavedPath As String = optionStgs.SaveBitmap(bmWaterMarked, sFilePath)
                lngWaterMarkedFileSize = getFileSize(sSavedPath)
                updateFileSizes()
                If bRemoveAfterWatermarking Then
                    canvasCtrl.removeLBselected(iCanvasNumber)
                End If
                If bDisplaySavedImage Then
                    ' With shell execute, ProcessStart opens the saved image in the application
                    ' associated with its type.
                    If My.Computer.FileSystem.FileExists(sSavedPath) Then
                        ProcessStart(sSavedPath)
                    End If
                End If
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Sets the busy state and swaps the save button for the cancel button. It then saves each
    ''' canvas file in turn, and FinaliseWMsave always restores the UI afterwards, even after an
    ''' exception.
    ''' </summary>
    Public Sub waterMarkAllSelectedImages(ByRef bmOriginal As Bitmap, ByRef bmWaterMarked As Bitmap, bRemoveAfterWatermarking As Boolean, bDisplayLast As Boolean)
        Try
            ' Leaving here happens before any busy state is set, so skipping FinaliseWMsave leaves
            ' nothing to undo.
            If canvasCtrl.NumberOfCanvases < 1 Then
                Exit Sub
            End If
            Globals.StepSettingsBusyLevel = True
            Form1.BtnSaveAllWaterMarkedImages.Visible = False
            Form1.BtnCancelWaterMarking.Visible = True
            Form1.BtnCancelWaterMarking.BringToFront()
            Form1.BtnCancelWaterMarking.Refresh()
            disableControlsWhilstSaving()
            ' Cleared so that a cancel from an earlier batch cannot stop this one; the loop checks
            ' the flag after every image.
            Globals.CancelWMsave = False
            Form1.BtnCancelWaterMarking.Visible = True
            Dim iImagesToWaterMark As Integer = canvasCtrl.NumberOfCanvases
            If iImagesToWaterMark > 0 Then
                Dim sFilePath As String = canvasCtrl.getCanvasFileNames()
                RaiseEvent SelectLastCanvas(-1, True)
                ' A single file name arrives unsplit, so the whole string is used as the path.
                If iImagesToWaterMark = 1 Then
                    Call waterMarkSelectedImage(bmWaterMarked, sFilePath, bRemoveAfterWatermarking, 0, bDisplayLast)
                Else
                    Dim sSave() As String = sFilePath.Split(Globals.ItemBreak)
                    Form1.PnlProgress.Visible = True
                    Form1.PnlProgress.Refresh()
                    ' Walks from the last index down, so removing an entry leaves the lower
                    ' indices still to be processed unchanged. With 3 images, iImage takes the
                    ' values 2, 1 and 0, and the progress label reads "Image 1 of 3", then "2 of
                    ' 3", then "3 of 3".
                    For iImage As Integer = iImagesToWaterMark - 1 To 0 Step -1
                        showProgress(iImagesToWaterMark, iImage)
                        If iImage < iImagesToWaterMark - 1 And Not bRemoveAfterWatermarking Then
                            RaiseEvent SelectLastCanvas(iImage, False)
                        End If
                        ' Only the final image, index 0, may open its saved file, so a batch opens
                        ' at most one viewer.
                        If iImage = 0 Then
                            Call waterMarkSelectedImage(bmWaterMarked, sSave(iImage), bRemoveAfterWatermarking, 0, bDisplayLast)
                        Else
                            Call waterMarkSelectedImage(bmWaterMarked, sSave(iImage), bRemoveAfterWatermarking, iImage, False)
                        End If
                        ' Pumps pending window messages so the progress bar repaints and a cancel
                        ' click can set CancelWMsave between images.
                        Application.DoEvents()
                        If Globals.CancelWMsave Then
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        FinaliseWMsave()
    End Sub
    ''' <summary>
    ''' Undoes the busy state set at the start of a batch. When no canvases remain, it also shows
    ''' the completion form and starts Timer1.
    ''' </summary>
    Public Sub FinaliseWMsave()
        Try
            Form1.PnlProgress.Visible = False
            Form1.BtnCancelWaterMarking.Visible = False
            Form1.BtnSaveAllWaterMarkedImages.Visible = True
            Form1.BtnSaveAllWaterMarkedImages.Refresh()
            Globals.StepSettingsBusyLevel = False
            disableControlsWhilstSaving(True)
            If canvasCtrl.NumberOfCanvases < 1 Then
                returnToOriginals()
                Form1.Timer1.Start()
            End If
            Form1.PnlProgress.Visible = False
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Called with no argument, it disables the main split container; passing True re-enables it.
    ''' </summary>
    Public Sub disableControlsWhilstSaving(Optional bEnable As Boolean = False)
        Try
            Form1.SCntMain.Enabled = bEnable
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Bar width is the completed fraction of PnlProgressMax. For example, with a maximum width of
    ''' 300, 3 images and iWorkingImage 1, the width is 300*2/3 = 200 and the label reads "Image 2
    ''' of 3".
    ''' </summary>
    Public Sub showProgress(iImagesToWaterMark As Integer, iWorkingImage As Integer)
        Try
            Form1.PnlProgressNow.Width = CInt(Form1.PnlProgressMax.Width * (iImagesToWaterMark - iWorkingImage) / iImagesToWaterMark)
            Form1.LblProgressMsg.Text = "Image " & (iImagesToWaterMark - iWorkingImage).ToString & " of " & iImagesToWaterMark.ToString
            Form1.PnlProgress.Refresh()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Counts of 0 or 1 use the singular wording, for example "1 Image and 0 Text WM will be
    ''' Added".
    ''' </summary>
    Private Sub updateWMsummaryLabel()
        Try
            Dim sSummary As String = ""
            If Globals.ImagesToWaterMark <= 1 Then
                sSummary &= Globals.ImagesToWaterMark.ToString & " Image "
            Else
                sSummary &= Globals.ImagesToWaterMark.ToString & " Images "
            End If
            If Globals.TextsToWaterMark <= 1 Then
                sSummary &= "and " & Globals.TextsToWaterMark.ToString & " Text WM will be Added"
            Else
                sSummary &= "and " & Globals.TextsToWaterMark.ToString & " Text WMs will be Added"
            End If
            Form1.LblItemsToWaterMark.Text = sSummary
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Values above 100,000,000 bytes are shown in MB, and values above 100,000 in kB, both using
    ''' powers of 1000 and rounded by CLng. For example, 2,500,000 becomes "2500 kB" and 150,000,000
    ''' becomes "150 MB". Zero or negative values show "-".
    ''' </summary>
    Private Sub showFileSize(lngFileLength As Long, ByRef lbl As Label)
        Try
            Dim sSize As String = "-"
            If lngFileLength > 0 Then
                If lngFileLength > 100000000 Then
                    lngFileLength = CLng(lngFileLength * 0.000001)
                    sSize = CStr(lngFileLength)
                    lbl.Text = sSize & " MB"
                ElseIf lngFileLength > 100000 Then
                    lngFileLength = CLng(lngFileLength * 0.001)
                    sSize = CStr(lngFileLength)
                    lbl.Text = sSize & " kB"
                Else
                    sSize = CStr(lngFileLength)
                    lbl.Text = sSize & " Bytes"
                End If
            Else
                lbl.Text = sSize
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 when the file is absent or cannot be read; showFileSize then displays "-" and
    ''' addPercentFileSizes skips it.
    ''' </summary>
    Private Function getFileSize(sFileName As String) As Long
        getFileSize = 0
        Try
            If My.Computer.FileSystem.FileExists(sFileName) Then
                getFileSize = New IO.FileInfo(sFileName).Length
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Shows the saved size as a whole percentage of the original. For example, 150,000 saved
    ''' against 200,000 original gives 150000*(100/200000) = 75. If either size is 32 bytes or less,
    ''' the label keeps its previous text.
    ''' </summary>
    Private Sub addPercentFileSizes(lOriginal As Long, lSaved As Long, ByRef lbl As Label)
        Try
            If lSaved > 32 And lOriginal > 32 Then
                Dim iPercentSaved As Integer = CInt(lSaved * (100 / lOriginal))
                lbl.Text = CStr(iPercentSaved)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the latest sizes into the totals, so it must run exactly once per saved image or the
    ''' totals are counted twice.
    ''' </summary>
    Private Sub updateFileSizes()
        Try
            showFileSize(lngOriginalFileSize, Form1.LblOriginalFileSize)
            showFileSize(lngWaterMarkedFileSize, Form1.LblSavedFileSize)
            addPercentFileSizes(lngOriginalFileSize, lngWaterMarkedFileSize, Form1.LblPercentThis)
            lngOriginalFileSizes += lngOriginalFileSize
            showFileSize(lngOriginalFileSizes, Form1.LblOriginalFileSizes)
            lngWaterMarkedFileSizes += lngWaterMarkedFileSize
            showFileSize(lngWaterMarkedFileSizes, Form1.LblSavedFileSizes)
            addPercentFileSizes(lngOriginalFileSizes, lngWaterMarkedFileSizes, Form1.LblPercentAll)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Also unchecks the reset radio button, so the next click on it checks it again.
    ''' </summary>
    Public Sub RBresetSavedFileTotals()
        Try
            lngOriginalFileSize = 0
            lngWaterMarkedFileSize = 0
            lngOriginalFileSizes = 0
            lngWaterMarkedFileSizes = 0
            Form1.LblOriginalFileSize.Text = "-"
            Form1.LblOriginalFileSizes.Text = "-"
            Form1.LblSavedFileSize.Text = "-"
            Form1.LblSavedFileSizes.Text = "-"
            Form1.LblPercentThis.Text = "-"
            Form1.LblPercentAll.Text = "-"
            Form1.RBresetSavedFileTotals.Checked = False
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub checkPNG(bmCnvs As Bitmap, bmWM As Bitmap, PB As PictureBox)

    End Sub
    ''' <summary>
    ''' For each pixel of bmWM, copies full transparency from the matching pixel of bmOriginal. If
    ''' bmOriginal is smaller than bmWM, GetPixel throws partway through; the error is logged and
    ''' False is returned with bmWM partly changed.
    ''' </summary>
    Private Function hidePNGwatermarking(ByRef bmOriginal As Bitmap, ByRef bmWM As Bitmap) As Boolean
        hidePNGwatermarking = False
        Dim png As New Bitmap(1, 1)
        Try
            Dim clrTransparent As Color = Color.Transparent
            For ix As Integer = 0 To bmWM.Width - 1
                For iy As Integer = 0 To bmWM.Height - 1
                    If bmOriginal.GetPixel(ix, iy).A = 0 Then bmWM.SetPixel(ix, iy, clrTransparent)
                Next
            Next
            hidePNGwatermarking = True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        png.Dispose()
    End Function
    ''' <summary>
    ''' Records Form1's size and location, then shows TransparentForm modally; the label is hidden
    ''' and the first tab selected only after that dialog closes.
    ''' </summary>
    Private Sub returnToOriginals()
        Dim frmTrans As New TransparentForm
        Try
            Form1.LblAllWaterMarked.Visible = True
            Form1.LblAllWaterMarked.BringToFront()
            Form1Size = Form1.Size
            Form1Location = Form1.Location
            frmTrans = New TransparentForm
            frmTrans.ShowDialog()
            Form1.LblAllWaterMarked.Visible = False
            Form1.TabControl1.SelectedIndex = 0
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        If frmTrans IsNot Nothing Then
            frmTrans.Dispose()
            frmTrans = Nothing
        End If
    End Sub
    ''' <summary>
    ''' UseShellExecute lets a document path open in its associated application. The "runas" verb
    ''' asks Windows for elevation, and a refusal or a missing association surfaces as an exception
    ''' that gets logged.
    ''' </summary>
    Public Sub ProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Dim sps As New ProcessStartInfo()
        Try
            sps.UseShellExecute = True
            If bAdmin Then
                sps.Verb = "runas"
            End If
            sps.FileName = sProcessString
            Dim p As New Process()
            p.StartInfo = sps
            p.Start()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub RelativeProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Try
            ' No separator is inserted, so sProcessString must begin with one; for example,
            ' "C:\App" and "\help.pdf" give "C:\App\help.pdf".
            Dim sFullName As String = Environment.CurrentDirectory & sProcessString
            ProcessStart(sFullName, bAdmin)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the prepared bitmap into bmWaterMarked and displays it. For PNG files with
    ''' bHideTransparent set, it first tries to clear the watermark over transparent margins.
    ''' </summary>
    Public Sub finaliseWMimage(sFileName As String, ByRef bmBlankCanvas As Bitmap, ByRef bmPrepared As Bitmap, ByRef bmWaterMarked As Bitmap, ByRef PB As PictureBox, bHideTransparent As Boolean)
        Try
            If arth.bmValidSize(bmPrepared) Then
                ' The PictureBox is detached before bmWaterMarked, passed ByRef to copyBM, is
                ' refilled.
                PB.Image = Nothing
                bmpFns.copyBM(bmPrepared, bmWaterMarked)
                If bHideTransparent Then
                    ' Comparison ignores case, since ".PNG" also becomes "png".
                    Dim sExtn As String = IO.Path.GetExtension(sFileName).Replace(".", "").ToLower
                    Select Case sExtn
                        Case "png"
                            ' On success the result is already in bmWaterMarked and the sub
                            ' returns here; on False it falls through and shows the plain copy.
                            If removeWMoverTransparencies(bmBlankCanvas, bmPrepared, bmWaterMarked, PB) Then
                                Exit Sub
                            End If
                    End Select
                End If
                PB.Image = bmWaterMarked
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Requires both bitmaps to be valid and of equal size, and returns True only when copyBM
    ''' succeeds. Each row is cleared inward from both ends until the first pixel of bmOriginal with
    ''' nonzero alpha, so transparent holes inside the shape keep the watermark.
    ''' </summary>
    Public Function removeWMoverTransparencies(ByRef bmOriginal As Bitmap, ByRef bmPrepared As Bitmap, ByRef bmResult As Bitmap, ByRef PB As PictureBox) As Boolean
        Try
            If Not arth.bmValidSize(bmOriginal) Then Return False
            If Not arth.bmValidSize(bmPrepared) Then Return False
            If Not arth.sizesEqual(bmOriginal.Size, bmPrepared.Size) Then Return False
            Dim clrTransparent As Color = Color.Transparent
            Dim iFirstX As Integer = 0
            PB.Image = Nothing
            If bmpFns.copyBM(bmPrepared, bmResult) Then
                For iY As Integer = 0 To bmOriginal.Height - 1
                    ' For example, with width 10 and pixels 0–2 and 7–9 transparent, the left pass
                    ' clears 0–2 and leaves iFirstX at 2, and the right pass then clears 9, 8 and
                    ' 7 before stopping at 6.
                    iFirstX = 0
                    For iX As Integer = 0 To bmOriginal.Width - 1
                        If bmOriginal.GetPixel(iX, iY).A <> 0 Then Exit For
                        bmResult.SetPixel(iX, iY, clrTransparent)
                        iFirstX = iX
                    Next
                    ' A fully transparent row leaves iFirstX at Width-1, so the right pass is
                    ' skipped. With a width of 2 or less, the right pass never runs.
                    If iFirstX < bmOriginal.Width - 2 Then
                        For iX As Integer = bmOriginal.Width - 1 To iFirstX + 1 Step -1
                            If bmOriginal.GetPixel(iX, iY).A <> 0 Then Exit For
                            bmResult.SetPixel(iX, iY, clrTransparent)
                        Next
                    End If
                Next
                PB.Image = bmResult
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

End Class
