Partial Public Class Form1

    Inherits Form

#Region "Private Variables"

    ''' <summary>
    ''' Built in InitialiseData from PBmainImage, optns and cnvsCtrl, so it can only be created
    ''' after cnvsCtrl exists.
    ''' </summary>
    Private WithEvents cmpltCtrl As CompletedControl

    ''' <summary>
    ''' Created first in Form1_Shown because setVersionGlobals, initialiseForm1Panels,
    ''' SetCanvasControlState and timerTick all run on it; its DisplayChangedTab event is handled by
    ''' ResizeBlankCanvas.
    ''' </summary>
    Private WithEvents ctrlInit As ControlInitialisation

    ''' <summary>
    ''' Its InsetChanged event is handled by DisplayInset; on closing it is disposed but the field
    ''' is not set to Nothing.
    ''' </summary>
    Public WithEvents instCtrl As InsetControl

    ''' <summary>
    ''' Holds the text watermark entries in txtElmt, indexed by WorkingText; its SelectionUpdate
    ''' event is handled by TextAppDataUpdate.
    ''' </summary>
    Public WithEvents txtCtrl As TextControl

    ''' <summary>
    ''' Reads the saved settings in InitialiseData and writes them back in Form1_FormClosing, where
    ''' a failed write cancels the close.
    ''' </summary>
    Private WithEvents AppDta As AppData
    ''' <summary>
    ''' Holds the photo list and the blank canvas, which is rebuilt to PnlPictureBox's size by
    ''' getBlankCanvas at start-up and on every resize.
    ''' </summary>
    Public WithEvents cnvsCtrl As CanvasControl

#End Region

#Region "Form Initialisation"
    ''' <summary>
    ''' Keeps the form hidden while loading and sets the caption; the rest of the set-up waits for
    ''' Form1_Shown so the version dialog can run first.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Visible = False
        Text = "Magic WaterMark"
    End Sub

    ''' <summary>
    ''' Runs start-up in a fixed order, because each step uses state that earlier steps set up.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown comes again each time Visible turns True below (Mono); start-up runs once.
        If ctrlInit IsNot Nothing Then Exit Sub
        Try

            Visible = False
            ctrlInit = New ControlInitialisation
            Visible = True
            Refresh()

            SelectVersion.Visible = False
            ' Any result other than OK closes the form before any controllers are created,
            ' so FormClosing finds instCtrl and txtCtrl still Nothing and skips saving.
            If SelectVersion.ShowDialog <> DialogResult.OK Then

                Me.Close()
                Exit Sub

            End If

            ' Version globals are set before InitialiseInstances and InitialiseData, so both run
            ' with them already in place.
            ctrlInit.setVersionGlobals()
            InitialiseInstances()

            ' Draws the title rainbow into bmTitleRainbow at the panel's current width and 50
            ' high; ResizeBlankCanvas redraws it when the size changes.
            createRainbow(SCntRight.Panel1, bmTitleRainbow, New Size(SCntRight.Panel1.Width, 50), 70)
            Visible = True
            Refresh()
            ' Creates AppDta, optns and the controllers; every later step and every handler
            ' depends on them.
            InitialiseData()

            ctrlInit.initialiseForm1Panels()

            ctrlInit.SetCanvasControlState()

            SettingsBusyLevel = 0

            ' Each tick is passed on to ctrlInit.timerTick.
            Timer1.Interval = 667
            Timer1.Start()

            wmTips = New WaterMarkToolTips
            wmTips.updateTips(ShowTipsToolStripMenuItem.Checked)

            ' Set last: almost every handler here checks bFormShown, so control events raised
            ' while the form is being filled do no work. If an exception reaches the Catch first,
            ' it stays False and those handlers stay inert.
            bFormShown = True

        Catch ex As Exception
            ' Errors are collected rather than shown, and Errors.writeErrorLog writes them out
            ' when the form closes.
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves first; if writeAppData returns False the close is cancelled before anything is
    ''' disposed, so the user can go on working with all state intact.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If instCtrl IsNot Nothing And optns IsNot Nothing And txtCtrl IsNot Nothing Then

            If Not AppDta.writeAppData(instCtrl, optns, txtCtrl) Then
                e.Cancel = True
                Exit Sub
            End If

        End If

        ' Controllers and shared bitmaps are disposed and cleared only after a successful save,
        ' because writeAppData reads instCtrl and txtCtrl.
        If cnvsCtrl IsNot Nothing Then
            cnvsCtrl.dispose()
            cnvsCtrl = Nothing
        End If

        If instCtrl IsNot Nothing Then instCtrl.dispose()

        If bmTitleRainbow IsNot Nothing Then
            bmTitleRainbow.Dispose()
            bmTitleRainbow = Nothing
        End If

        If bmPreparedCanvas IsNot Nothing Then
            bmPreparedCanvas.Dispose()
            bmPreparedCanvas = Nothing
        End If

        If bmWaterMarked IsNot Nothing Then
            bmWaterMarked.Dispose()
            bmWaterMarked = Nothing
        End If

        If fontSample IsNot Nothing Then
            fontSample.Dispose()
            fontSample = Nothing
        End If
        ' Reached on every close that gets past the save check, including when the version dialog
        ' was declined.
        Errors.writeErrorLog()
        DialogResult = DialogResult.OK

    End Sub

    Private Sub InitialiseInstances()
        arth = New Arithmetic
        bmpFns = New BMfunctions
        txtClr = New TextColor
    End Sub

    ''' <summary>
    ''' Builds everything in dependency order. AppDta comes before the objects that take its data,
    ''' cnvsCtrl before cmpltCtrl, and the blank canvas before CompletedControl is built.
    ''' </summary>
    Private Sub InitialiseData()

        Try
            Dim sCanvasColor = ""
            Dim sOptionsPosition = ""
            Dim sOptionsColor = ""

            AppDta = New AppData
            AppDta.readAppData(sOptionsColor, sCanvasColor, sOptionsPosition)

            optns = New OptionSettings(AppDta.getOptionData)
            trlElmt = New TrialElement

            txtCtrl = New TextControl(AppDta.getTextData, PBmainImage, TBwaterMarkText, TBtextWMname, CmbBxSavedTextWaterMarks, LblTextFontSample)
            ' bmPreparedCanvas is handed to the inset controller here, before getBlankCanvas is
            ' called below.
            instCtrl = New InsetControl(AppDta.getInsetData, bmPreparedCanvas, PBwmImage, LstBxImageFileNames, LblBusyOrienting, LblWMimageDragDrop, BtnRemoveImageWM, PBmainImage)

            ' The image size limits and clamp setting are passed as values read now, so later
            ' edits to those controls do not reach this instance through these arguments.
            cnvsCtrl = New CanvasControl(ListBoxWaterMarkImages, LstBxFileNames, PBwaterMarked, PBmainImage, NUDimageWidthLimit.Value, NUDimageHeightLimit.Value, CBclampImageSize.Checked)

            cnvsCtrl.getBlankCanvas(PnlPictureBox.Size)
            cmpltCtrl = New CompletedControl(PBmainImage, optns, cnvsCtrl)

            ' Both start at -1, before any saved entry is chosen.
            txtCtrl.WorkingText = -1
            instCtrl.WorkingInset = -1

        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' With at least one file listed, the list fills the Originals tab, the guide labels hide and
    ''' the tabs enable. With none, the list is the Originals size, placed at 10, 40 in the form, with the guides shown and TabControl1 disabled.
    ''' </summary>
    Private Sub sizeLocateLstBxFileNames()
        Try
            If LstBxFileNames.Items.Count >= 1 Then
                LstBxFileNames.Parent = Originals
                LstBxFileNames.Dock = DockStyle.Fill
                LblGuide1.Visible = False
                LblImageDrag.Visible = False
                TabControl1.Enabled = True
            Else
                LstBxFileNames.Parent = Me
                LstBxFileNames.Dock = DockStyle.None
                LstBxFileNames.Size = Originals.Size
                LstBxFileNames.Location = New Point(10, 40)
                LblGuide1.Visible = True
                LblImageDrag.Visible = True
                TabControl1.Enabled = False
                LstBxFileNames.BringToFront()
            End If
            ' LblGuide1 is reparented in both branches, so it always sits at 15,5 inside the list.
            LblGuide1.Parent = LstBxFileNames
            LblGuide1.Location = New Point(15, 5)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

#End Region

#Region "Form Public Methods"

    ''' <summary>
    ''' Handles both the end of a drag-resize and every SizeChanged, so a maximise also rebuilds the
    ''' canvas.
    ''' </summary>
    Private Sub Form1_ResizeEnd_1(sender As Object, e As EventArgs) Handles Me.ResizeEnd, Me.SizeChanged
        ResizeBlankCanvas()
    End Sub

    ''' <summary>
    ''' Also runs on ctrlInit.DisplayChangedTab and does nothing until the form has been shown.
    ''' While tab index 3 is selected the blank canvas is left as it is, but the rainbow is redrawn
    ''' on every tab.
    ''' </summary>
    Private Sub ResizeBlankCanvas() Handles ctrlInit.DisplayChangedTab
        If bFormShown Then
            If TabControl1.SelectedIndex <> 3 Then
                cnvsCtrl.getBlankCanvas(PnlPictureBox.Size)
                CanvasChange()
            End If
            createRainbow(SCntRight.Panel1, bmTitleRainbow, New Size(SCntRight.Panel1.Width, 50), 70)
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ctrlInit.timerTick(e)
    End Sub
    Private Sub RestartToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim msg = "" & vbNewLine &
               "'Yes' Will Restart" & vbNewLine &
               "'No' Will Cancel for continued working" & vbNewLine &
               "Selecting Yes will Allow you to decide whether" & vbNewLine &
               "or not to save any changes you have made but will" & vbNewLine &
               "NOT give you another chance to continue working"

        ' TopMost keeps the question above other windows. On Yes, bApplicationRestart is set, the
        ' application restarts, and Environment.Exit(0) ends this process at once, so TopMost is
        ' reset separately on each path.
        TopMost = True
        If MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Are You Sure You Want To Restart?") = vbYes Then
            bApplicationRestart = True
            TopMost = False
            Application.Restart()
            Environment.Exit(0)

        End If
        TopMost = False

    End Sub
    ''' <summary>
    ''' After more photos are chosen, CanvasChange rebuilds the preview.
    ''' </summary>
    Private Sub BtnBrowseTextOriginals_Click(sender As Object, e As EventArgs) Handles BtnBrowseTextOriginals.Click
        cnvsCtrl.selectMoreImages()
        CanvasChange()
    End Sub


    ''' <summary>
    ''' Switches the working text watermark to the chosen saved entry and redraws; it is ignored
    ''' while the combo box is filled during start-up.
    ''' </summary>
    Private Sub CmbBxSavedTextWaterMarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBxSavedTextWaterMarks.SelectedIndexChanged
        If bFormShown Then
            txtCtrl.ChangeWorkingIndex(CmbBxSavedTextWaterMarks.SelectedIndex)
            CanvasChange()
        End If
    End Sub

    ''' <summary>
    ''' AppBusy blocks this while setForm1ColorValues loads values into these controls, so loading
    ''' never writes half-set values back into the element.
    ''' </summary>
    Private Sub TextColorSetting_Changed(sender As Object, e As EventArgs) Handles PnlFixedTextColor.BackColorChanged, NUDTextOutlineCorners.ValueChanged, NUDtextBlackWhiteThreshold.ValueChanged
        If bFormShown And Not AppBusy Then setForm1ColorControls()
    End Sub

    ''' <summary>
    ''' Passes bUpdateTxtElmt on and always passes False for bChangeCanvas, so the control states
    ''' and stored colours update without a redraw.
    ''' </summary>
    Private Sub TextAppDataUpdate(Optional bUpdateTxtElmt As Boolean = True, Optional bChangeCanvas As Boolean = True) Handles txtCtrl.SelectionUpdate
        setForm1ColorControls(bUpdateTxtElmt, False)
    End Sub

    ''' <summary>
    ''' Keeps the colour radio buttons exclusive by hand, with fixed taking priority over contrast.
    ''' Fixed shows the colour panel, black-and-white shows the threshold panel, and contrast shows
    ''' neither; for example, with fixed and contrast both checked, contrast is unchecked and the
    ''' colour panel shows.
    ''' </summary>
    Private Sub setForm1ColorControls(Optional bUpdateTxtElmt As Boolean = True, Optional bChangeCanvas As Boolean = True)
        Try
            If RBfixedTextColor.Checked Then
                RBblackWhiteTextColor.Checked = False
                RBcontrastTextColor.Checked = False
                PnlFixedTextColor.Visible = True
                PnlTextThreshold.Visible = False
            ElseIf RBcontrastTextColor.Checked Then
                RBblackWhiteTextColor.Checked = False
                PnlFixedTextColor.Visible = False
                PnlTextThreshold.Visible = False
            Else
                PnlFixedTextColor.Visible = False
                PnlTextThreshold.Visible = True
            End If
            PnlTextOutlineColor.Visible = CBtextOutlineColor.Checked

            ' When the element is updated, setTxtElmtColorValues decides whether to redraw;
            ' otherwise the redraw happens here if asked for.
            If bUpdateTxtElmt Then
                setTxtElmtColorValues(bChangeCanvas)
            ElseIf bChangeCanvas Then
                CanvasChange()
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Stores values only while tab index 1 is selected; on other tabs nothing is stored and no
    ''' redraw happens, even if bChangeCanvas is True. WorkingText must already name a valid entry
    ''' in txtElmt.
    ''' </summary>
    Private Sub setTxtElmtColorValues(Optional bChangeCanvas As Boolean = True)
        Try
            If TabControl1.SelectedIndex = 1 Then
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBTextOutlineColor = CBtextOutlineColor.Checked
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextBlackWhiteThreshold = NUDtextBlackWhiteThreshold.Value
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.PnlFixedTextColor = PnlFixedTextColor.BackColor
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.PnlTextOutlineColor = PnlTextOutlineColor.BackColor
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBblackWhiteTextColor = RBblackWhiteTextColor.Checked
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBcontrastTextColor = RBcontrastTextColor.Checked
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBfixedTextColor = RBfixedTextColor.Checked

                If bChangeCanvas Then CanvasChange()
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' NUDTextOutlineCorners is also handled by the colour handler above, so one change to it runs
    ''' both handlers.
    ''' </summary>
    Private Sub OutlineTextSetting_Changed(sender As Object, e As EventArgs) Handles NUDtextFillLineSpacing.ValueChanged, NUDTextFillRepeatLines.ValueChanged, NUDTextOutlineCorners.ValueChanged
        If bFormShown And Not AppBusy Then setForm1outlineTextControls()
    End Sub
    ''' <summary>
    ''' Keeps outline and fill exclusive. Checking outline unchecks and disables fill; fill alone
    ''' disables outline; with neither checked, both are re-enabled and the fill panel hides.
    ''' </summary>
    Public Sub setForm1outlineTextControls(Optional bUpdateTxtElmt As Boolean = True, Optional bChangeCanvas As Boolean = True)
        Try

            txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBoutlineText = CBoutlineText.Checked
            If CBoutlineText.Checked Then

                CBTextFillWaterMark.Checked = False
                CBTextFillWaterMark.Enabled = False
                PnlOutlineText.Visible = True
                PnlOutlineText.BringToFront()

            ElseIf CBTextFillWaterMark.Checked Then

                CBTextFillWaterMark.Enabled = True
                CBoutlineText.Checked = False
                CBoutlineText.Enabled = False
                PnlOutlineText.Visible = False

            End If

            ' Stored after the exclusivity logic, so a fill flag forced off by outline is saved as
            ' off. CBoutlineText was stored before that logic ran.
            txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBTextFillWaterMark = CBTextFillWaterMark.Checked

            If CBoutlineText.Checked Or CBTextFillWaterMark.Checked Then
                PnlFillWithText.Visible = True

            Else
                PnlFillWithText.Visible = False
                CBTextFillWaterMark.Enabled = True
                CBoutlineText.Enabled = True

            End If

            If bUpdateTxtElmt Then
                setTxtElmtOutlineTextValues(bChangeCanvas)
            ElseIf bChangeCanvas Then
                CanvasChange()
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Like setTxtElmtColorValues, it stores values and redraws only while tab index 1 is selected.
    ''' </summary>
    Private Sub setTxtElmtOutlineTextValues(Optional bChangeCanvas As Boolean = True)
        Try
            If TabControl1.SelectedIndex = 1 Then
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBTextFillWaterMark = CBTextFillWaterMark.Checked
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.CBoutlineText = CBoutlineText.Checked
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextFillLineSpacing = NUDtextFillLineSpacing.Value
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDTextOutlineCorners = NUDTextOutlineCorners.Value
                txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextFillRepeatLines = NUDTextFillRepeatLines.Value

                If bChangeCanvas Then CanvasChange()

            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the working element into the controls with AppBusy True, so their change handlers do
    ''' not write back. AppBusy is cleared before the redraw and again after the Catch, so an
    ''' exception cannot leave it set.
    ''' </summary>
    Private Sub setForm1ColorValues(Optional bChangeCanvas As Boolean = True)
        Try
            AppBusy = True
            RBfixedTextColor.Checked = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBfixedTextColor
            PnlFixedTextColor.BackColor = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.PnlFixedTextColor
            PnlFixedTextColor.Visible = RBfixedTextColor.Checked

            RBcontrastTextColor.Checked = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBcontrastTextColor
            RBblackWhiteTextColor.Checked = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.RBblackWhiteTextColor
            NUDtextBlackWhiteThreshold.Value = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextBlackWhiteThreshold

            NUDTextFillRepeatLines.Value = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextFillRepeatLines
            NUDtextFillLineSpacing.Value = txtCtrl.txtElmt(txtCtrl.WorkingText).TE.NUDtextFillLineSpacing

            PnlTextThreshold.Visible = RBblackWhiteTextColor.Checked
            AppBusy = False

            If bChangeCanvas Then CanvasChange()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False

    End Sub
    Private Sub PnlTextCanvasColor_Click(sender As Object, e As EventArgs) Handles PnlTextCanvasColor.Click
        If bFormShown And Not AppBusy Then editColor(ColorUsage.TextCanvasColor, True)
    End Sub

    Private Sub PnlImageCanvasColor_Click(sender As Object, e As EventArgs) Handles PnlImageCanvasColor.Click
        If bFormShown And Not AppBusy Then editColor(ColorUsage.ImageCanvasColor, True)

    End Sub
    Private Sub PnlOutlineTextColor_Click(sender As Object, e As EventArgs) Handles PnlTextOutlineColor.Click
        If bFormShown And Not AppBusy Then editColor(ColorUsage.TextOutlineColor, True)

    End Sub
    ''' <summary>
    ''' Unlike the other colour panels, this one is not gated by AppBusy.
    ''' </summary>
    Private Sub PnlFixedTextColor_Click(sender As Object, e As EventArgs) Handles PnlFixedTextColor.Click
        If bFormShown Then editColor(ColorUsage.TextColor, True)

    End Sub

    ''' <summary>
    ''' Each edit re-measures the text against the prepared canvas size and draws it straight into
    ''' PBmainImage, without going through CanvasChange.
    ''' </summary>
    Private Sub TBwaterMarkText_TextChanged(sender As Object, e As EventArgs) Handles TBwaterMarkText.TextChanged
        If bFormShown And Not AppBusy Then
            txtCtrl.StringChanged(bmPreparedCanvas.Size)
            txtCtrl.AddWorkingTextToCanvas(bmPreparedCanvas, bmWaterMarked, PBmainImage)

        End If
    End Sub

    Private Sub BtnTest1_Click(sender As Object, e As EventArgs) Handles BtnTest1.Click
        ' Passes this relative path with True to RelativeProcessStart.
        RelativeProcessStart("\RegisterMWM\RegisterMagicWaterMark.exe", True)

    End Sub

    ''' <summary>
    ''' The three inset handlers differ only in which flag they pass to Form1InsetValueChanged:
    ''' orientation (round corners, degrees), size (size mode, percent, transparency, clamp) or
    ''' location.
    ''' </summary>
    Private Sub InsetOrientationChanged(sender As Object, e As EventArgs) Handles NUDinsetRoundCorners.ValueChanged, NUDimageDegrees.ValueChanged
        If bFormShown And Not AppBusy Then
            instCtrl.Form1InsetValueChanged(CBincludeImageWM.Checked, bmPreparedCanvas.Size, True, False, False)
            CanvasChange()
        End If
    End Sub

    Private Sub InsetSizeChanged(sender As Object, e As EventArgs) Handles CmbBxImageHeightWidth.SelectedIndexChanged, NUDimageSizePercent.ValueChanged, NUDimageTransparency.ValueChanged, CBclampImageSize.CheckedChanged
        If bFormShown And Not AppBusy Then
            instCtrl.Form1InsetValueChanged(CBincludeImageWM.Checked, bmPreparedCanvas.Size, False, True, False)
            CanvasChange()
        End If
    End Sub

    ''' <summary>
    ''' CBincludeImageWM is grouped with the location controls, and its state is passed on every
    ''' inset update.
    ''' </summary>
    Private Sub InsetLocationChanged(sender As Object, e As EventArgs) Handles CBincludeImageWM.CheckedChanged, RBimageRight.CheckedChanged, NUDimageLeft.ValueChanged, RBimageCentreAcross.CheckedChanged, RBimageLeft.CheckedChanged, RBimageBottomUp.CheckedChanged, RBimageCentreDown.CheckedChanged, NUDimageBottomUp.ValueChanged, RBimageTopDown.CheckedChanged, NUDimageTopDown.ValueChanged, NUDimageRight.ValueChanged
        If bFormShown And Not AppBusy Then
            instCtrl.Form1InsetValueChanged(CBincludeImageWM.Checked, bmPreparedCanvas.Size, False, False, True)
            CanvasChange()
        End If
    End Sub

    ''' <summary>
    ''' Any of the four show-all check boxes reselects both the inset and the text, using
    ''' CBshowAllCheckedImageWMs.Location and the blank canvas size, and then rebuilds the complete
    ''' canvas.
    ''' </summary>
    Private Sub CBshowAllCheckedImageWMs_CheckedChanged(sender As Object, e As EventArgs) Handles CBShowAllCheckedTextWMs.CheckedChanged, CBshowAllCheckedImageWMs.CheckedChanged, CBshowAllTextWMs.CheckedChanged, CBshowAllImageWMs.CheckedChanged
        If bFormShown And Not AppBusy Then
            instCtrl.SelectInset(CBshowAllCheckedImageWMs.Location, cnvsCtrl.BlankCanvasSize)
            txtCtrl.SelectText(CBshowAllCheckedImageWMs.Location, cnvsCtrl.BlankCanvasSize)
            cnvsCtrl.editCompleteCanvas()
        End If
    End Sub
    Private Sub LstBxImageFileNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstBxImageFileNames.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing in the list is selected.
        If bFormShown And Not AppBusy Then instCtrl.ChangeSelectedInset(cnvsCtrl.BlankCanvasSize, LstBxImageFileNames.SelectedIndex)

    End Sub

    Private Sub DisplayInset() Handles instCtrl.InsetChanged
        ' Draws the current inset onto bmPreparedCanvas in PBmainImage, passing -1 and False.
        If bFormShown And Not AppBusy Then instCtrl.AddInsetToCanvas(bmPreparedCanvas, PBmainImage, -1, False)

    End Sub

    Private Sub BtnRemoveImageWM_Click(sender As Object, e As EventArgs) Handles BtnRemoveImageWM.Click
        ' Gated only by AppBusy, not by bFormShown.
        If Not AppBusy Then
            instCtrl.removeInstImg(LstBxImageFileNames)
            CanvasChange()
        End If
    End Sub

    Private Sub BtnBrowseWMimage_Click(sender As Object, e As EventArgs) Handles BtnBrowseImageWaterMark.Click
        ' Unlike removal, adding insets runs no CanvasChange here.
        instCtrl.selectMoreInsets()
    End Sub

#End Region

End Class
