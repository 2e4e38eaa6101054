Imports MagicWaterMark.Globals
Imports MagicWaterMark.InsetControl
Imports MagicWaterMark.TextControl
Imports System.Windows.Forms.ListBox
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel


Partial Public Class Form1
    Inherits Form

    'canvas and general popup menu options
    Private Sub BtnNextImageCanvas_Click(sender As Object, e As EventArgs) Handles BtnNextImageCanvas.Click
        ' Moves the image-watermark tab's canvas selection forward; every next and previous button
        ' passes -1 and True, while InitialiseNextPreviousButtons passes the list box's selected
        ' index instead.
        cnvsCtrl.NextPreviousCanvas(True, BtnNextImageCanvas, BtnPreviousImageCanvas, -1, True)
    End Sub

    Private Sub BtnPreviousImageCanvas_Click(sender As Object, e As EventArgs) Handles BtnPreviousImageCanvas.Click
        cnvsCtrl.NextPreviousCanvas(False, BtnNextImageCanvas, BtnPreviousImageCanvas, -1, True)
    End Sub

    Private Sub LstBxImageFileNames_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles LstBxImageFileNames.DragEnter
        ' Accepts any dragged data as a copy; whether the drop does anything depends on the active
        ' tab in dragDropSelect.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub LstBxImageFileNames_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles LstBxImageFileNames.DragDrop
        dragDropSelect(e)
    End Sub

    Private Sub CBclampImageSize_CheckedChanged(sender As Object, e As EventArgs) Handles NUDimageHeightLimit.ValueChanged, NUDimageWidthLimit.ValueChanged, CBclampImageSize.CheckedChanged
        ' Runs only once the form is shown and no bulk operation has set AppBusy, so that changing
        ' the numeric limits or the check box while loading or deleting does not trigger a redraw.
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        PnlClampFinalImageSize.Visible = CBclampImageSize.Checked
        ' Copies all three clamp settings into optns on every change, whichever control fired, so
        ' the options always match the visible controls before the canvas is rebuilt.
        optns.ClampWMoriginal = CBclampImageSize.Checked
        optns.ClampWMwidth = NUDimageWidthLimit.Value
        optns.ClampWMheight = NUDimageHeightLimit.Value
        CanvasChange()
    End Sub

    Private Sub ClearAllWMsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllWMsToolStripMenuItem.Click
        Try
            Dim s As String = "Please Confirm You Wish to Delete Your WaterMarks" & vbCrLf
            s &= "Clicking 'Yes' will Delete Your Saved WaterMarks" & vbCrLf
            s &= "Otherwise Click 'No' to Ignore the Delete Request" & vbCrLf
            s &= "You can still keep Old or New WaterMarks on Exit" & vbCrLf
            s &= "The first Text WaterMark will be kept"
            ' Keeps the form on top while the confirmation box is shown; it is set back to False
            ' after the box closes.
            TopMost = True
            If MsgBox(s, vbYesNo + vbQuestion, "Do You Really Want to Delete ALL your Text and Image WaterMarks?") = vbYes Then
                ' Setting AppBusy makes every handler guarded by it, including CanvasChange, exit
                ' at once while the images are cleared and the watermark lists emptied, so no
                ' redraw runs against half-deleted state.
                AppBusy = True
                PBmainImage.Image = Nothing
                txtCtrl.DeleteAllTextWMs()
                PBwmImage.Image = Nothing
                instCtrl.DeleteAllInsetWMs()
                AppBusy = False
                ' Returns to the first tab (images), which also raises
                ' TabControl1_SelectedIndexChanged_1 and redraws now that AppBusy is False again.
                TabControl1.SelectedIndex = 0 'start with first page
            End If
            TopMost = False
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Clears AppBusy again after the Try block, so a failure logged during deletion does not
        ' leave the guarded handlers blocked.
        AppBusy = False
    End Sub

    Private Sub BtnCancelWaterMarking_Click(sender As Object, e As EventArgs)
        ' Only sets the shared CancelWMsave flag; this handler has no Handles clause, so the
        ' button's click reaches BtnCancelWaterMarking_Click_1 instead.
        CancelWMsave = True
    End Sub
    Private Sub createRainbow(ByRef pnl As Panel, ByRef bm As Bitmap, ByVal sz As Size, ByVal dblColourStart As Double)
        Try
            Dim clr As New ColorControl
            ' Clears the background first so that, if rainbowBM reports failure, the panel shows
            ' no image rather than an old one.
            pnl.BackgroundImage = Nothing
            If Not clr.rainbowBM(bm, sz, dblColourStart) Then Exit Sub
            ' Assigns the shared bmTitleRainbow bitmap as the panel background.
            pnl.BackgroundImage = bmTitleRainbow
            ' The link pictures are spread across the strip.
            ctrlInit.setURLlinkLocations(pnl.Width)
        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub

    Friend Sub editColor(ByVal colorUse As ColorUsage, Optional ByVal bShowDialog As Boolean = True)
        Try
            ' With bShowDialog False the call does nothing, so callers can pass a flag instead of
            ' branching themselves.
            If Not bShowDialog Then Exit Sub
            Dim cdLocal As New ColorDialog
            cdLocal.AnyColor = True
            cdLocal.AllowFullOpen = True
            ' Each colour use keeps its own custom colour set, so the dialog shows the custom
            ' colours belonging to that use.
            cdLocal.CustomColors = arrayCustomColors(colorUse)
            ' On Cancel nothing is changed and no redraw occurs; on OK the new colour is stored,
            ' the matching swatch panel is repainted, the colour controls are refreshed and the
            ' canvas is rebuilt.
            If cdLocal.ShowDialog = DialogResult.OK Then
                Call setNewColor(cdLocal.Color, colorUse)
                Select Case colorUse
                    Case ColorUsage.TextColor
                        PnlFixedTextColor.BackColor = cdLocal.Color
                        PnlFixedTextColor.Refresh()
                    Case ColorUsage.TextCanvasColor
                        PnlTextCanvasColor.BackColor = cdLocal.Color
                        PnlTextCanvasColor.Refresh()
                    Case ColorUsage.ImageCanvasColor
                        PnlImageCanvasColor.BackColor = cdLocal.Color
                        PnlImageCanvasColor.Refresh()
                    Case ColorUsage.TextOutlineColor
                        PnlTextOutlineColor.BackColor = cdLocal.Color
                        PnlTextOutlineColor.Refresh()
                End Select
                Call setForm1ColorControls(True, True)
                CanvasChange()
            End If
            ' The dialog is disposed only on the success path; an exception skips to the error
            ' log.
            cdLocal.Dispose()
        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub

    'options tab
    Private Sub CBsetJPGquality_CheckedChanged(sender As Object, e As EventArgs) Handles CBsetJPGquality.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        ' Only shows or hides the quality panel; the quality value itself is stored by
        ' NUDimageQuality_ValueChanged.
        PnlImageQuality.Visible = CBsetJPGquality.Checked
    End Sub

    'canvas & common buttons
    Private Sub LstBxFileNames_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles LstBxFileNames.SelectedIndexChanged
        ' Loads the newly selected image scaled to the picture panel's current size, then rebuilds
        ' the layers for the active tab.
        cnvsCtrl.openCanvasListBoxImage(PnlPictureBox.Size)
        CanvasChange()
    End Sub

    Private Sub BtnRemoveAllCanvases_Click(sender As Object, e As EventArgs) Handles BtnRemoveAllCanvases.Click
        cnvsCtrl.clearListBoxes(-1)
        CanvasChange()
    End Sub

    Private Sub BtnRemoveSelectedCanvas_Click(sender As Object, e As EventArgs) Handles BtnRemoveSelectedCanvas.Click
        cnvsCtrl.removeLBselected(-1)
        CanvasChange()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If Not bFormShown Then Exit Sub
        ' Lets ctrlInit adjust the controls for the newly selected tab before CanvasChange draws
        ' that tab's layers.
        ctrlInit.TabSelectionChanged()
        CanvasChange()
    End Sub

    Private Sub OptionSettingsToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles OptionSettingsToolStripMenuItem.Click
        optns.showOptions()
    End Sub

    Private Sub TBsaveFolder_TextChanged(sender As Object, e As EventArgs) Handles LblChangeSaveFolder.Click, TBsaveFolder.MouseClick
        ' Both the label click and a mouse click in the folder text box open the same save-folder
        ' editor.
        If bFormShown Then optns.editSaveFolder()
    End Sub
    Private Sub BtnCancelOptions_Click(sender As Object, e As EventArgs) Handles BtnCancelOptions.Click
        ' Differs from the save button only by passing False to closeOptions.
        optns.closeOptions(False)
    End Sub

    Private Sub BtnSaveOptions_Click(sender As Object, e As EventArgs) Handles BtnSaveOptions.Click
        optns.closeOptions(True)
    End Sub
    Private Sub RBcustomName_CheckedChanged(sender As Object, e As EventArgs) Handles RBcustomName.CheckedChanged
        ' The custom name box is shown only while the custom naming option is selected.
        TBcustomName.Visible = RBcustomName.Checked
    End Sub

    Private Sub OpenImagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenImagesToolStripMenuItem.Click
        If Not bFormShown Then Exit Sub
        ' The menu items map to tab indices 0 to 3: images, text watermarks, image watermarks and
        ' marking; the Select Case blocks below rely on the same order.
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub TextWMsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TextWMsToolStripMenuItem.Click
        If Not bFormShown Then Exit Sub
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub WMImagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WMImagesToolStripMenuItem.Click
        If Not bFormShown Then Exit Sub
        TabControl1.SelectedIndex = 2
    End Sub

    Private Sub MarkImagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarkImagesToolStripMenuItem.Click
        If Not bFormShown Then Exit Sub
        TabControl1.SelectedIndex = 3
    End Sub

    Private Sub ShowTipsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowTipsToolStripMenuItem.Click
        If Not bFormShown Then Exit Sub
        ' The menu item's check state is toggled here rather than automatically, and the new state
        ' is passed to wmTips.
        ShowTipsToolStripMenuItem.Checked = Not ShowTipsToolStripMenuItem.Checked
        wmTips.updateTips(ShowTipsToolStripMenuItem.Checked)
    End Sub

    Private Sub ErrorLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ErrorLogToolStripMenuItem.Click
        Errors.ShowErrorLog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes the form through the normal close path rather than ending the process.
        Me.Close()
    End Sub

    Private Sub BtnPreviousCanvas_Click(sender As Object, e As EventArgs) Handles BtnPreviousCanvas.Click
        ' The four pairs of next and previous buttons, one pair per tab, all call
        ' NextPreviousCanvas; only the direction and the button pair differ.
        cnvsCtrl.NextPreviousCanvas(False, BtnNextCanvas, BtnPreviousCanvas, -1, True)
    End Sub

    Private Sub BtnNextCanvas_Click(sender As Object, e As EventArgs) Handles BtnNextCanvas.Click
        cnvsCtrl.NextPreviousCanvas(True, BtnNextCanvas, BtnPreviousCanvas, -1, True)
    End Sub
    Private Sub BtnNextTextCanvas_Click(sender As Object, e As EventArgs) Handles BtnNextTextCanvas.Click
        cnvsCtrl.NextPreviousCanvas(True, BtnNextTextCanvas, BtnPreviousTextCanvas, -1, True)
    End Sub

    Private Sub BtnPreviousTextCanvas_Click(sender As Object, e As EventArgs) Handles BtnPreviousTextCanvas.Click
        cnvsCtrl.NextPreviousCanvas(False, BtnNextTextCanvas, BtnPreviousTextCanvas, -1, True)
    End Sub

    Private Sub LstBxFileNames_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles LstBxFileNames.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub LstBxFileNames_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles LstBxFileNames.DragDrop
        dragDropSelect(e)
    End Sub
    Private Sub BtnNextCompleteCanvas_Click(sender As Object, e As EventArgs) Handles BtnNextCompleteCanvas.Click
        cnvsCtrl.NextPreviousCanvas(True, BtnNextCompleteCanvas, BtnPreviousCompleteCanvas, -1, True)
    End Sub

    Private Sub BtnPreviousCompleteCanvas_Click(sender As Object, e As EventArgs) Handles BtnPreviousCompleteCanvas.Click
        cnvsCtrl.NextPreviousCanvas(False, BtnNextCompleteCanvas, BtnPreviousCompleteCanvas, -1, True)
    End Sub
    ''' <summary>
    ''' Also handles the ctrlInit and cnvsCtrl events, which call it without arguments, so
    ''' bEnableChange defaults to True; it refreshes the button pair belonging to the current tab
    ''' using the list box's real selection instead of -1.
    ''' </summary>
    Private Sub InitialiseNextPreviousButtons(Optional ByVal bEnableChange As Boolean = True) Handles ctrlInit.InitialiseNextPreviousButtons, cnvsCtrl.updateLstBxFileNames
        Dim iSelected As Integer = LstBxFileNames.SelectedIndex
        Select Case TabControl1.SelectedIndex
            Case 0 : cnvsCtrl.NextPreviousCanvas(True, BtnNextCanvas, BtnPreviousCanvas, iSelected, bEnableChange)
            Case 1 : cnvsCtrl.NextPreviousCanvas(True, BtnNextTextCanvas, BtnPreviousTextCanvas, iSelected, bEnableChange)
            Case 2 : cnvsCtrl.NextPreviousCanvas(True, BtnNextImageCanvas, BtnPreviousImageCanvas, iSelected, bEnableChange)
            Case 3 : cnvsCtrl.NextPreviousCanvas(True, BtnNextCompleteCanvas, BtnPreviousCompleteCanvas, iSelected, bEnableChange)

        End Select
    End Sub
    Private Sub mouseActions(ptMouseNow As Point, Optional ByVal bDown As Boolean = False, Optional ByVal bMouseUp As Boolean = False)
        Select Case TabControl1.SelectedIndex
            Case 1
                ' Mouse input on the main picture is routed only on the text tab (1) and
                ' image-watermark tab (2); on the image and marking tabs it is ignored. Each call
                ' carries down and up flags so one method handles press, drag and release.
                txtCtrl.mouseMoving(ptMouseNow, bDown, bMouseUp, bmPreparedCanvas, bmWaterMarked, PBmainImage)
            Case 2
                instCtrl.mouseMoving(ptMouseNow, bDown, bMouseUp, bmPreparedCanvas, bmWaterMarked, PBmainImage)
        End Select
    End Sub

    Private Sub PBmainImage_MouseDown_1(sender As Object, e As MouseEventArgs) Handles PBmainImage.MouseDown
        ' A press passes bDown True; a move passes both flags False; a release passes bMouseUp
        ' True.
        mouseActions(e.Location, True, False)
    End Sub

    Private Sub PBmainImage_MouseMove_1(sender As Object, e As MouseEventArgs) Handles PBmainImage.MouseMove
        mouseActions(e.Location, False, False)
    End Sub

    Private Sub PBmainImage_MouseUp_1(sender As Object, e As MouseEventArgs) Handles PBmainImage.MouseUp
        mouseActions(e.Location, False, True)
    End Sub
    Private Sub PBmainImage_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PBmainImage.MouseDoubleClick
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        ' Picks the watermark under the mouse, as the "Double-Click to Select" labels promise.
        Select Case TabControl1.SelectedIndex
            Case 1 : txtCtrl.SelectText(e.Location, bmPreparedCanvas.Size)
            Case 2 : instCtrl.SelectInset(e.Location, bmPreparedCanvas.Size)
        End Select
    End Sub

    Private Sub CBshowTextWM_CheckedChanged(sender As Object, e As EventArgs) Handles CBshowTextWM.CheckedChanged
        ' Off the text tab there is no working text watermark (UnuseAllImageWMs clears the box).
        If Not (bFormShown And AppBusy = False) OrElse txtCtrl.WorkingText < 0 Then Exit Sub
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBShowTextWM = CBshowTextWM.Checked
        CanvasChange()
    End Sub

    Private Sub UnuseAllImageWMsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnuseAllImageWMsToolStripMenuItem.Click
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        instCtrl.UnuseAllImageWMs()
        CanvasChange()
    End Sub

    Private Sub UnuseAllTextWMsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnuseAllTextWMsToolStripMenuItem.Click
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        ' TextControl's twin of the image watermarks' UnuseAllImageWMs works on the text watermarks.
        txtCtrl.UnuseAllImageWMs()
        CanvasChange()
    End Sub

    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        e.Cancel = bInhibitTabChange
    End Sub

    Private Sub LinkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FAQToolStripMenuItem.Click, HelpToolStripMenuItem.Click, VideoGuideToolStripMenuItem.Click,
            PB1.Click, PB2.Click, PB3.Click, PB4.Click, PB5.Click, PB6.Click, PB7.Click
        ' Each link opens its page through the link forwarder, keyed by the control's own name.
        If bFormShown Then ctrlInit.OpenURL(sForwarderURL & sender.Name)
    End Sub

    Private Sub dragDropSelect(ByVal e As DragEventArgs)
        ' Drops load canvas images on tab 0 and watermark images on tab 2; on tabs 1 and 3 the
        ' drop is accepted by DragEnter but nothing happens.
        If TabControl1.SelectedIndex = 0 Then
            cnvsCtrl.dragDropCanvases(e)
        ElseIf TabControl1.SelectedIndex = 2 Then
            instCtrl.dragDropInsets(e)
        End If
    End Sub

    'text settings
    'change of text location
    Private Sub RBtextLeft_CheckedChanged(sender As Object, e As EventArgs) Handles RBtextLeft.CheckedChanged, RBtextRight.CheckedChanged, RBtextUp.CheckedChanged, RBtextDown.CheckedChanged, RBtextCentreAcross.CheckedChanged, RBtextCentreDown.CheckedChanged, NUDTextLeft.ValueChanged, NUDtextUP.ValueChanged, NUDtextDown.ValueChanged, NUDtextRight.ValueChanged
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        ' Recomputes the working text position, then redraws only the working text on the current
        ' prepared canvas rather than rebuilding every layer through CanvasChange.
        txtCtrl.LocationChanged()
        txtCtrl.AddWorkingTextToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)
    End Sub

    'text transparency changed
    Private Sub NUDtextTransparency_ValueChanged_1(sender As Object, e As EventArgs) Handles NUDtextTransparency.ValueChanged
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        txtCtrl.ColorChanged()
        txtCtrl.AddWorkingTextToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)
    End Sub

    'text degrees or size changed
    Private Sub NUDtextDegrees_ValueChanged(sender As Object, e As EventArgs) Handles NUDtextDegrees.ValueChanged, NUDtextSizePercent.ValueChanged
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        ' Passes the prepared canvas size so the text's size and rotation are worked out for that
        ' canvas.
        txtCtrl.SizeChanged(bmPreparedCanvas.Size)
        txtCtrl.AddWorkingTextToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)
    End Sub

    ' edit font
    Private Sub BtnEditTextSampleFont_Click(sender As Object, e As EventArgs) Handles BtnEditTextSampleFont.Click
        If Not (bFormShown) Then Exit Sub
        ' Only the bFormShown guard applies here, so font editing can run even while AppBusy is
        ' set, though the following CanvasChange will then do nothing.
        txtCtrl.BtnTextSampleFont_Click(bmPreparedCanvas.Size)
        Call CanvasChange()
    End Sub

    Private Sub BtnNewTextWM_Click(sender As Object, e As EventArgs) Handles BtnNewTextWM.Click
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        ' Starts a new text watermark with empty text, using LblTextFontSample for its font
        ' sample.
        txtCtrl.CreateNewTextElements("", LblTextFontSample)
        CanvasChange()
    End Sub
    Private Sub BtnDeleteTextWMfromList_Click(sender As Object, e As EventArgs) Handles BtnDeleteTextWMfromList.Click
        If Not (bFormShown) Then Exit Sub
        txtCtrl.DeleteSelectedTextWM()
    End Sub

    'preparing and saving water marked images
    Private Sub BtnSaveOneWaterMarkedImage_Click(sender As Object, e As EventArgs) Handles BtnSaveOneWaterMarkedImage.Click
        ' Saves the currently watermarked bitmap for the selected file, passing whether to remove
        ' the original and whether to show the saved result, then finalises the save.
        cmpltCtrl.waterMarkSelectedImage(bmWaterMarked, cnvsCtrl.SelectedFileName, CBremoveOriginalOnceWaterMarked.Checked, LstBxFileNames.SelectedIndex, CBdisplaySaved.Checked)
        cmpltCtrl.FinaliseWMsave()
    End Sub
    Private Sub BtnCancelWaterMarking_Click_1(sender As Object, e As EventArgs) Handles BtnCancelWaterMarking.Click
        CancelWMsave = True
    End Sub

    Private Sub BtnSaveAllWaterMarkedImages_Click(sender As Object, e As EventArgs) Handles BtnSaveAllWaterMarkedImages.Click
        ' Saving all starts from cnvsCtrl's blank canvas rather than the already prepared bitmap,
        ' so each file in the list is marked from its own image.
        cmpltCtrl.waterMarkAllSelectedImages(cnvsCtrl.bmBlankCanvas, bmWaterMarked, CBremoveOriginalOnceWaterMarked.Checked, CBdisplaySaved.Checked)
    End Sub
    Private Sub RBresetSavedFileTotals_CheckedChanged(sender As Object, e As EventArgs) Handles RBresetSavedFileTotals.CheckedChanged
        cmpltCtrl.RBresetSavedFileTotals()
    End Sub
    Private Sub SelectLastCanvas_Raised(ByVal iNewCanvasSelection As Integer, ByVal bLast As Boolean) Handles cmpltCtrl.SelectLastCanvas
        If bLast Then
            ' When bLast is True the index is -1 with True; otherwise the index given by the event
            ' is opened with False.
            cnvsCtrl.openCanvasListBoxImage(-1, True)
        Else
            cnvsCtrl.openCanvasListBoxImage(iNewCanvasSelection, False)
        End If
    End Sub

    Private Sub NUDimageQuality_ValueChanged(sender As Object, e As EventArgs) Handles NUDimageQuality.ValueChanged
        If Not (bFormShown) Then Exit Sub
        ' Stores the JPEG quality in optns immediately; it is not tied to the quality check box's
        ' state.
        optns.JPGqualityLevel = NUDimageQuality.Value
    End Sub
    ''' <summary>
    ''' Central redraw, raised by the inset, text and canvas controllers as well as the form. It
    ''' always rebuilds bmPreparedCanvas from the canvas and adds the trial text before drawing the
    ''' layers for the current tab, so each tab starts from a clean image.
    ''' </summary>
    Private Sub CanvasChange() Handles instCtrl.workingInsetChanged, txtCtrl.MouseUp, cnvsCtrl.CanvasChanged
        If Not (bFormShown And AppBusy = False) Then Exit Sub
        Call cnvsCtrl.getPreparedCanvas(bmPreparedCanvas, True)
        trlElmt.AddTrialTextToCanvas(bmPreparedCanvas)
        Select Case TabControl1.SelectedIndex
            Case 0 : ctrlInit.displayCanvasFeatures()
            Case 1
                ' On the text tab the saved text marks and image marks are drawn only if their
                ' show boxes are checked, and the working text is drawn last so it sits on top of
                ' them.
                If CBShowAllCheckedTextWMs.Checked Then txtCtrl.AddAllTextsToCanvas(bmPreparedCanvas, PBmainImage)
                If CBshowAllImageWMs.Checked Then instCtrl.addAllInsetsToCanvas(bmPreparedCanvas, PBmainImage)
                txtCtrl.AddWorkingTextToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)
                Call setTextcontrols()
            Case 2
                ctrlInit.displayInsetFeatures()
                If CBshowAllTextWMs.Checked Then txtCtrl.AddAllTextsToCanvas(bmPreparedCanvas, PBmainImage)
                ' On the image-watermark tab every text mark may be shown, then the saved insets,
                ' and finally the working inset on top.
                instCtrl.addAllInsetsToCanvas(bmPreparedCanvas, PBmainImage, CBshowAllCheckedImageWMs.Checked, True)
                instCtrl.addWorkingInsetToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)
            Case 3
                ' The marking tab always draws every text and image mark before finaliseWMimage
                ' builds the output from the blank canvas and the prepared layers.
                txtCtrl.AddAllTextsToCanvas(bmPreparedCanvas, PBmainImage)
                instCtrl.addAllInsetsToCanvas(bmPreparedCanvas, PBmainImage, True, False)
                cmpltCtrl.finaliseWMimage(cnvsCtrl.SelectedFileName, cnvsCtrl.bmBlankCanvas, bmPreparedCanvas, bmWaterMarked, PBmainImage, CBhideTransparent.Checked)
        End Select

    End Sub
    Private Sub RBfixedTextColor_CheckedChanged(sender As Object, e As EventArgs) Handles RBfixedTextColor.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        ' CheckedChanged fires for the option being cleared as well as the one being set; exiting
        ' when unchecked means only the newly selected colour mode writes its flags.
        If Not RBfixedTextColor.Checked Then Exit Sub
        PnlFixedTextColor.Visible = True
        PnlTextThreshold.Visible = False
        ' The three colour-mode flags on the working text are kept mutually exclusive, and
        ' EditColor marks that its colour must be recomputed on the next draw.
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBfixedTextColor = True
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBcontrastTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBblackWhiteTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub RBcontrastTextColor_CheckedChanged(sender As Object, e As EventArgs) Handles RBcontrastTextColor.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        If Not RBcontrastTextColor.Checked Then Exit Sub
        PnlFixedTextColor.Visible = False
        PnlTextThreshold.Visible = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBfixedTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBcontrastTextColor = True
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBblackWhiteTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub RBblackWhiteTextColor_CheckedChanged(sender As Object, e As EventArgs) Handles RBblackWhiteTextColor.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        If Not RBblackWhiteTextColor.Checked Then Exit Sub
        PnlFixedTextColor.Visible = False
        ' Only the black and white mode shows the threshold panel; only the fixed mode shows the
        ' colour swatch.
        PnlTextThreshold.Visible = True
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBfixedTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBcontrastTextColor = False
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBblackWhiteTextColor = True
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub CBoutlineText_CheckedChanged(sender As Object, e As EventArgs) Handles CBoutlineText.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        PnlOutlineText.Visible = CBoutlineText.Checked
        ' Outline and fill are kept apart by disabling the fill box while outline is checked; the
        ' fill panel is shown when either is on.
        CBTextFillWaterMark.Enabled = Not CBoutlineText.Checked
        If CBoutlineText.Checked Then PnlOutlineText.BringToFront()
        PnlFillWithText.Visible = CBoutlineText.Checked Or CBTextFillWaterMark.Checked
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBoutlineText = CBoutlineText.Checked
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub CBTextFillWaterMark_CheckedChanged(sender As Object, e As EventArgs) Handles CBTextFillWaterMark.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        PnlOutlineText.Visible = CBTextFillWaterMark.Checked
        ' Likewise, checking fill disables the outline box.
        CBoutlineText.Enabled = Not CBTextFillWaterMark.Checked
        If CBTextFillWaterMark.Checked Then PnlOutlineText.Visible = False
        PnlFillWithText.Visible = CBoutlineText.Checked Or CBTextFillWaterMark.Checked
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBTextFillWaterMark = CBTextFillWaterMark.Checked
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub CBtextOutlineColor_CheckedChanged(sender As Object, e As EventArgs) Handles CBtextOutlineColor.CheckedChanged
        If Not (bFormShown) Then Exit Sub
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditColor = True
        CanvasChange()
    End Sub

    Private Sub CmbBxTextHeightWidth_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles CmbBxTextHeightWidth.SelectedIndexChanged
        If Not (bFormShown) Then Exit Sub
        ' Stores the height or width choice by index and sets EditSize so the working text is
        ' resized on the next draw.
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CmbBxTextHeightWidth = CmbBxTextHeightWidth.SelectedIndex
        txtCtrl.txtElmt(txtCtrl.WorkingText).TE.EditSize = True
        CanvasChange()
    End Sub
    Private Sub setTextcontrols()
        Try
            PnlFixedTextColor.Visible = RBfixedTextColor.Checked
            PnlTextThreshold.Visible = RBblackWhiteTextColor.Checked
            PnlFillWithText.Visible = CBTextFillWaterMark.Checked Or CBoutlineText.Checked
            ' Because Not binds tighter than Or, the fill box is enabled when outline is off or
            ' fill is already on, so a checked box can always be unchecked.
            CBTextFillWaterMark.Enabled = Not CBoutlineText.Checked Or CBTextFillWaterMark.Checked
            CBtextOutlineColor.Enabled = Not CBTextFillWaterMark.Checked Or CBtextOutlineColor.Checked
            PnlOutlineText.Visible = CBoutlineText.Checked
            If CBoutlineText.Checked Then PnlOutlineText.BringToFront()
            PnlTextOutlineColor.Visible = CBtextOutlineColor.Checked
            ' The count of saved text watermarks controls the buttons: delete and the list need at
            ' least two entries, so one mark always remains, and new marks are allowed only below
            ' RunVersion.MaxNoTextWatermarks; with one entry, delete and the list are disabled.
            Dim i As Integer = CmbBxSavedTextWaterMarks.Items.Count
            BtnDeleteTextWMfromList.Enabled = i >= 2
            BtnNewTextWM.Enabled = i < RunVersion.MaxNoTextWatermarks
            CmbBxSavedTextWaterMarks.Enabled = i > 1
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    Private Sub RestartToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles RestartToolStripMenuItem.Click
        Dim s As String = "" & vbCrLf
        s &= "'Yes' Will Restart" & vbCrLf
        s &= "'No' Will Cancel for continued working" & vbCrLf
        s &= "Selecting Yes will Allow you to decide whether" & vbCrLf
        s &= "or not to save any changes you have made but will" & vbCrLf
        s &= "NOT give you another chance to continue working"
        TopMost = True
        If MsgBox(s, vbYesNo + vbQuestion, "Are You Sure You Want To Restart?") = vbYes Then
            ' Flags the restart before Application.Restart so exit code can tell a restart from a
            ' normal close.
            bApplicationRestart = True
            TopMost = False
            Application.Restart()
            ' Environment.Exit ends this process at once with exit code 0, so nothing else runs in
            ' it after the restart is requested.
            Environment.Exit(0)
        End If
        TopMost = False
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem1.Click
        AboutBox1.ShowDialog()
    End Sub

    Public Sub ProcessStart(sProcessString As String, Optional ByVal bAdmin As Boolean = False)
        Dim procStartInfo As New ProcessStartInfo
        Try
            ' Shell execution lets FileName be a document or link opened by its associated
            ' program, and it is needed for the runas verb, which asks Windows to run the target
            ' with elevation.
            procStartInfo.UseShellExecute = True
            If bAdmin Then procStartInfo.Verb = "runas" 'run as admin mode 
            procStartInfo.FileName = sProcessString
            Dim proc As New Process With {.StartInfo = procStartInfo}
            proc.Start()
        Catch ex As Exception
            ' Failures, including a refused elevation prompt, are logged rather than thrown to the
            ' caller.
            Errors.addError(ex)
        End Try
    End Sub

    Public Sub RelativeProcessStart(sProcessString As String, Optional ByVal bAdmin As Boolean = False)
        ' sProcessString begins with a backslash and is taken from the program's own folder.
        ProcessStart((My.Application.Info.DirectoryPath & sProcessString).Replace("\"c, IO.Path.DirectorySeparatorChar), bAdmin)
    End Sub

End Class
