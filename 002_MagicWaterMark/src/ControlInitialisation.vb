Public Class ControlInitialisation

    ''' <summary>
    ''' Raised with False by TabSelectionChanged at the start of every tab switch, before the new
    ''' tab's panels are shown, so subscribers reset the next/previous buttons for the new tab.
    ''' </summary>
    Public Delegate Sub InitialiseNextPreviousButtonsEventHandler(bEnableChange As Boolean) 'This means ControlChanged can be called with ControlChanged(bTrueOrFalse) which raises the event.
    Public Event InitialiseNextPreviousButtons As InitialiseNextPreviousButtonsEventHandler 'This can now be used in other classes

    ''' <summary>
    ''' Takes no arguments; subscribers must read what they need from Form1 themselves.
    ''' </summary>
    Public Delegate Sub DisplayChangedTabEventHandler() 'This means Form1.updateWMsDisplay can be called from changeTab in this class
    ''' <summary>
    ''' Raised once at the end of TabSelectionChanged, after the chosen tab's panels and working
    ''' indexes are set, so handlers see the final layout.
    ''' </summary>
    Public Event DisplayChangedTab As DisplayChangedTabEventHandler 'This means Form1.updateWMsDisplay can be called from changeTab in Form1

    ''' <summary>
    ''' Building an instance lays out the main window at once, so create it only after Form1's
    ''' controls exist; any error is logged rather than thrown.
    ''' </summary>
    Public Sub New() 'Default Constructor
        Try
         initialiseControls()
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Lays out the fixed panel structure: the footers for all four tabs are stacked in the same
    ''' two parents, so the tab code later picks one by visibility and BringToFront. Every step goes
    ''' through the default Form1 instance.
    ''' </summary>
    Public Sub initialiseControls() 'Form1.initialiseControls
        Try
            ' This must run before the cancel button is placed below, because its Y position is
            ' computed from Form1.Height.
            Form1.Size = New Size(820, 490)
            Form1.SCntMain.Dock = DockStyle.Fill
            ' The four right-hand footers (canvas, text, inset, complete) all fill
            ' ScntRightBottom.Panel2; only the one made visible by the tab code is seen.
            initFooters(Form1.ScntRightBottom.Panel2, Form1.PnlCanvasFooterRight, Form1.PnlTextFooterRight, Form1.PnlInsetFooterRight, Form1.PnlCompleteFooterRight)
            initFooters(Form1.SCntLeftBottom.Panel2, Form1.PnlCanvasFooterLeft, Form1.PnlTextFooter, Form1.PnlInsetFooterLeft, Form1.PnlCompleteFooterLeft)
            ' The image position panels fill the collapsible areas of SCpictureBox and
            ' SCrightCentre; those areas stay collapsed until the Text or Inset tab opens them.
            initLocation(Form1.SCpictureBox.Panel1, Form1.PnlImageXpos, Form1.SCrightCentre.Panel2, Form1.PnlImageYpos)

            'Set Inset Panel First
            Form1.PnlRightFooterInset.Parent = Form1.ScntRightBottom.Panel2
            Form1.PnlRightFooterInset.Location = New Point(0, 0)
            Form1.PnlRightFooterInset.Dock = DockStyle.Fill

            Form1.PBwmImage.AllowDrop = True 'This helps When loading installation image.
            ' Index 2 selects the third combo entry for both image and text sizing, so that
            ' entry's order in the combo list must not change.
            Form1.CmbBxImageHeightWidth.SelectedIndex = 2 'Fill With Image
            Form1.CmbBxTextHeightWidth.SelectedIndex = 2  'Fill With Text
            ' Starts with no saved text watermark chosen, so the Text tab passes -1 to
            ' ChangeWorkingIndex until the user picks one.
            Form1.CmbBxSavedTextWaterMarks.SelectedIndex = -1 'Needs to be done so that it sets properly.
            Form1.PBmainImage.Dock = DockStyle.Fill
            Form1.RBtextCentreAcross.Anchor = AnchorStyles.Top
            Form1.LblTextDrag.Anchor = AnchorStyles.Top
            Form1.SCpictureBox.Panel1Collapsed = True
            Form1.SCrightCentre.Panel2Collapsed = True   'The installation image never shows, it is just a guide that disappears when loaded.
            Form1.SCoptions.Location = New Point(0, 0)

            'Set the Panels for the OutlineText & FillWithText Panels
            Form1.PnlOutlineText.Parent = Form1.PnlFillWithText
            Form1.PnlOutlineText.Dock = DockStyle.Fill

            'Set BtnCancelWaterMarking
            Form1.BtnCancelWaterMarking.Parent = Form1
            ' With the height fixed at 490 above, the button lands at Y = 490 - 85 = 405. It is
            ' parented to Form1 itself, so it stays visible whatever tab is shown.
            Form1.BtnCancelWaterMarking.Location = New Point(380, Form1.Height - 85)

            Form1.SCfileSizes.Panel2Collapsed = True
            Form1.LblLoadWaitMessage.Location = New Point(30, 90)

            ' Keeps the clamp panel in step with the checkbox's starting state;
            ' SetCanvasControlState applies the same rule again later.
            Form1.PnlClampFinalImageSize.Visible = Form1.CBclampImageSize.Checked

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Every tab switch hides all footers and position panels first, so each display routine only
    ''' has to show its own set. The working text and inset indexes are cleared to -1 before the
    ''' Text and Inset branches set them again from the current list selections.
    ''' </summary>
    Public Sub TabSelectionChanged() 'Form1.ChangeTab

        Try
            HideAllFooters()
            Form1.wmTips.updateTips(Form1.ShowTipsToolStripMenuItem.Checked)
            Form1.txtCtrl.WorkingText = -1
            Form1.instCtrl.WorkingInset = -1

            RaiseEvent InitialiseNextPreviousButtons(False)
            ' Index 0 to 3 maps to Canvas, Text, Inset and Complete. Any other index leaves
            ' everything hidden but still raises DisplayChangedTab.
            Select Case Form1.TabControl1.SelectedIndex
                Case 0  'Canvas Tab
                    displayCanvasFeatures() 'The TextItemSelected is not relevant to the Canvas tab.
                Case 1  'Text Tab
                    displayTextFeatures()
                    ' Passes the combo's current index, which may be -1 when nothing is selected.
                    Form1.txtCtrl.ChangeWorkingIndex(Form1.CmbBxSavedTextWaterMarks.SelectedIndex) 'For the Listboxes should have same order as ArrayList.
                Case 2  'Inset Tab
                    displayInsetFeatures()
                    ' Gives the inset control the blank canvas size together with the selected
                    ' image watermark; the index is -1 when the list is empty or has no selection.
                    Form1.instCtrl.ChangeSelectedInset(Form1.cnvsCtrl.BlankCanvasSize, Form1.LstBxImageFileNames.SelectedIndex)  'For the Listboxes should have same order as ArrayList.
                Case 3  'Complete Tab
                    displayCompleteFeatures()
            End Select

            RaiseEvent DisplayChangedTab() 'This updates the WMs Display. Basically sets location, size & transparency. Scaling not needed as WMs stay the same size.

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Sets the watermark limits for the licensed edition and then runs the four tab feature
    ''' setters in order. Where two setters write the same control, the later call wins.
    ''' </summary>
    Public Sub setVersionGlobals() 'Form1.SetVersionGlobals()
        Try

            'Set Global Variables that restrict the program features.
            Select Case RunVersion.VersionToUse
                ' Worked limits: Starter allows 1 text and 0 image watermarks, Basic 3 and 1,
                ' Standard 10 and 3, Premium 30 and 10. An edition not listed here leaves both
                ' limits unchanged.
                Case RunVersion.versions.StarterTrial, RunVersion.versions.Starter
                    RunVersion.MaxNoTextWatermarks = 1 : RunVersion.MaxNoImageWatermarks = 0
                Case RunVersion.versions.BasicTrial, RunVersion.versions.Basic
                    RunVersion.MaxNoTextWatermarks = 3 : RunVersion.MaxNoImageWatermarks = 1
                Case RunVersion.versions.StandardTrial, RunVersion.versions.Standard
                    RunVersion.MaxNoTextWatermarks = 10 : RunVersion.MaxNoImageWatermarks = 3
                Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                    RunVersion.MaxNoTextWatermarks = 30 : RunVersion.MaxNoImageWatermarks = 10
                    ' Only Premium makes the separate quality folders option visible; no branch
                    ' here hides it again.
                    Form1.CBseparateQualitySaveFolders.Visible = True
            End Select

            ' Both setTextVersionFeatures and setCompleteVersionFeatures set SCimageWaterMarkMain
            ' visible. setInsetVersionFeatures runs between them, so whatever it sets for that
            ' control is overwritten afterwards.
            setCanvasVersionFeatures()
            setTextVersionFeatures()
            setInsetVersionFeatures()
            setCompleteVersionFeatures()

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Shows the originals list and the canvas footers, then lets SetCanvasControlState decide
    ''' whether the window is in its empty state or its working state.
    ''' </summary>
    Public Sub displayCanvasFeatures() 'Form1.DisplayCanvasFeatures
        Try

            '****** NOTE LISTBOX ORDER IS REVERSE OF ARRAY LIST ORDER 
            Form1.LstBxFileNames.Visible = True : Form1.LstBxFileNames.BringToFront()
            Form1.PnlCanvasFooterLeft.Visible = True : Form1.PnlCanvasFooterLeft.BringToFront()
            Form1.PnlCanvasFooterRight.Visible = True : Form1.PnlCanvasFooterRight.BringToFront()

            'OK turn off when this blank image is created.
            Form1.cnvsCtrl.DisplayCompleted = False
            Dim imageCount As Integer = Form1.LstBxFileNames.Items.Count
            ' With one original only Remove Selected appears; with two or more Remove All appears
            ' as well; with none both are hidden.
            Form1.BtnRemoveSelectedCanvas.Visible = (imageCount >= 1)
            Form1.BtnRemoveAllCanvases.Visible = (imageCount > 1)

            SetCanvasControlState()

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Opens both collapsible position areas so the text X and Y panels, docked into them by
    ''' initialiseForm1Panels, can be seen.
    ''' </summary>
    Private Sub displayTextFeatures()
        Try

            Form1.LstBxFileNames.Visible = False
            Form1.PnlTextFooterLeft.Visible = True : Form1.PnlTextFooterLeft.BringToFront()
            Form1.PnlTextFooterRight.Visible = True : Form1.PnlTextFooterRight.BringToFront()
            Form1.PnlTextXpos.Visible = True : Form1.PnlTextXpos.BringToFront()
            Form1.PnlTextYpos.Visible = True : Form1.PnlTextYpos.BringToFront()
            'PnlTextFooterRight location & size adjust is done in FontSetup.ChangeMainImageText

            Form1.SCpictureBox.Panel1Collapsed = False
            Form1.SCrightCentre.Panel2Collapsed = False

            'OK turn off when this blank image is created.
            Form1.cnvsCtrl.DisplayCompleted = False
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' The enabled state of the right inset footer depends only on whether any image watermark is
    ''' loaded. The edition branch below then decides whether that footer is shown at all.
    ''' </summary>
    Public Sub displayInsetFeatures() 'Form1.DisplayInsetFeatures
        Try

            Form1.PnlInsetFooterLeft.Visible = True : Form1.PnlInsetFooterLeft.BringToFront()
            Form1.PnlInsetFooterRight.Visible = True : Form1.PnlInsetFooterRight.BringToFront()
            Form1.PnlRightFooterInset.Enabled = (Form1.LstBxImageFileNames.Items.Count >= 1)
            Form1.CBincludeImageWM.Visible = (Form1.LstBxImageFileNames.Items.Count >= 1)

            ' Starter editions allow no image watermarks, so the position areas stay collapsed,
            ' the inset settings footer is hidden and the preview image is cleared.
            If RunVersion.VersionToUse = RunVersion.versions.Starter Or RunVersion.VersionToUse = RunVersion.versions.StarterTrial Then
                Form1.SCpictureBox.Panel1Collapsed = True
                Form1.SCrightCentre.Panel2Collapsed = True
                Form1.PnlRightFooterInset.Visible = False
                Form1.PnlInsetFooterRight.Visible = True : Form1.PnlInsetFooterRight.BringToFront()
                Form1.PBmainImage.Image = Nothing
            Else 'Includes all Special versions (Free, Demo etc) except Starter & StarterTrial.
                Form1.PnlImageXpos.Visible = True : Form1.PnlImageXpos.BringToFront()
                Form1.PnlImageYpos.Visible = True : Form1.PnlImageYpos.BringToFront()

                Form1.SCpictureBox.Panel1Collapsed = False
                Form1.SCrightCentre.Panel2Collapsed = False
                Form1.PnlRightFooterInset.Visible = True : Form1.PnlRightFooterInset.BringToFront()

                Dim imageCount As Integer = Form1.LstBxImageFileNames.Items.Count
                ' The browse button shows only below the edition limit. For example, Standard has
                ' a limit of 3: with 2 images loaded the button shows, and with 3 it is hidden.
                Form1.BtnBrowseImageWaterMark.Visible = imageCount < RunVersion.MaxNoImageWatermarks 'Should never get to Max as button should not be visible
                Form1.BtnRemoveImageWM.Visible = imageCount > 0             'Should never get to Zero
                Form1.PnlImageXpos.Enabled = imageCount > 0                 'Should never be zero
                Form1.PnlImageYpos.Enabled = imageCount > 0                 'Should never be zero
                ' This repeats the check made before the edition branch, using the same count, so
                ' both paths end with the same enabled state.
                Form1.PnlRightFooterInset.Enabled = imageCount > 0          'Should never be zero
            End If


            'OK turn off when this blank image is created.
            Form1.cnvsCtrl.DisplayCompleted = False

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' The order matters: the blank canvas at the maximum size is built first, then
    ''' DisplayCompleted is set, then the selected original is scaled onto that canvas, so the
    ''' preview reflects the finished output.
    ''' </summary>
    Private Sub displayCompleteFeatures()
        Try
            'This is now just for the Functionality of adding Inset WMs to the image and then testing for calling for compiling a List of WMs.
            'If there are 8 images to waterwark and 3 versions, then 24 WMs need to be created.

            Form1.PnlCompleteFooterLeft.Visible = True : Form1.PnlCompleteFooterLeft.BringToFront()
            Form1.PnlCompleteFooterRight.Visible = True : Form1.PnlCompleteFooterRight.BringToFront()
            Form1.cnvsCtrl.getBlankCanvas(Form1.optns.getMaximumSize()) 'This Create the Base Image we use to Apply the WMs to the Original Images.
            Form1.cnvsCtrl.DisplayCompleted = True  'This is so that the WMs apply to the New Bitmap.
            Form1.cnvsCtrl.openCanvasListBoxImage(Form1.PnlPictureBox.Size) 'This gets the selected original image from the listbox and scales it to fit the blank max size canvas.
            ' Both counts are called with True. For example, 2 text and 1 image watermark give "2
            ' Text + 1 Image(s) WMs are being Used".
            Dim tmp As String = Form1.txtCtrl.getNumberOfTextWMs(True) & " Text + " 'This is getting WMs from the Text & Image Tabs
            tmp &= Form1.instCtrl.getNumberOfInsets(True) & " Image(s) WMs are being Used" 'This is getting WMs from the Inset Tab
            Form1.LblItemsToWaterMark.Text = tmp

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try

    End Sub
    ''' <summary>
    ''' Puts four panels into one parent at the origin, each filling it completely. They overlap
    ''' exactly, so visibility and z-order alone choose which one shows.
    ''' </summary>
    Private Sub initFooters(ByRef parnt As Panel, ByRef pnl1 As Panel, ByRef pnl2 As Panel, ByRef pnl3 As Panel, ByRef pnl4 As Panel)
        Try

            pnl1.Parent = parnt
            pnl2.Parent = parnt
            pnl3.Parent = parnt
            pnl4.Parent = parnt
            Dim tmp As Point = New Point(0, 0)
            pnl1.Location = tmp
            pnl2.Location = tmp
            pnl3.Location = tmp
            pnl4.Location = tmp
            pnl1.Dock = DockStyle.Fill
            pnl2.Dock = DockStyle.Fill
            pnl3.Dock = DockStyle.Fill
            pnl4.Dock = DockStyle.Fill

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Fills one split panel with the across position panel and another with the down position
    ''' panel, so each follows its parent's size.
    ''' </summary>
    Private Sub initLocation(ByRef parentAcross As Panel, ByRef pnlImageAcross As Panel, ByRef parentDown As Panel, ByRef pnlImageDown As Panel)
        Try

            pnlImageAcross.Parent = parentAcross
            pnlImageDown.Parent = parentDown
            Dim tmp As Point = New Point(0, 0)
            pnlImageAcross.Location = tmp
            pnlImageDown.Location = tmp
            pnlImageAcross.Dock = DockStyle.Fill
            pnlImageDown.Dock = DockStyle.Fill

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Called with no argument it enables the controls; pass False to lock the tabs, menu and both
    ''' footer areas during long work. Each Refresh repaints straight away instead of waiting for
    ''' the message loop.
    ''' </summary>
    Public Sub inhibitControls(Optional ByVal bEnable As Boolean = True)
        Try

            Form1.TabControl1.Enabled = bEnable
            Form1.TabControl1.Refresh()
            Form1.MenuStrip1.Enabled = bEnable
            Form1.MenuStrip1.Refresh()
            Form1.SCntLeftBottom.Enabled = bEnable
            Form1.SCntLeftBottom.Refresh()
            Form1.ScntRightBottom.Enabled = bEnable
            Form1.ScntRightBottom.Refresh()
            Form1.Refresh()

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Reparents the drag-and-drop and guide labels onto Originals and docks the text, inset and
    ''' complete footers into their shared footer areas. Per the comments below, it should run
    ''' before settings are applied.
    ''' </summary>
    Public Sub initialiseForm1Panels()
        Try

            'Need to set drag & drop stuff for each region on Form1
            'These touch Form1 as appear in all Tabs and ScntAllMain.Panel3
            Form1.LblDragDrop.Parent = Form1.Originals
            Form1.LblDragDrop.Location = New Point(35, 10)
            Form1.LblDragDrop.BringToFront()

            Form1.LblGuide1.Parent = Form1.Originals
            ' Docked to the top of Originals here; SetCanvasControlState later moves it onto the
            ' file list whenever no originals are loaded.
            Form1.LblGuide1.Dock = DockStyle.Top

            Form1.LblGuide1.BringToFront()
            'These are only on the Form1 Tab temp panel, plus other tabs handle differently.
            'These should be called before settings
            Form1.PnlTextFooterLeft.Parent = Form1.SCntLeftBottom.Panel2
            Form1.PnlTextFooterLeft.Dock = DockStyle.Fill

            Form1.PnlTextFooterRight.Parent = Form1.ScntRightBottom.Panel2
            Form1.PnlTextFooterRight.Dock = DockStyle.Fill

            ' The text position panels are only reparented here; they are not docked.
            Form1.PnlTextXpos.Parent = Form1.SCpictureBox.Panel1
            Form1.PnlTextYpos.Parent = Form1.SCrightCentre.Panel2

            Form1.PnlInsetFooterLeft.Parent = Form1.SCntLeftBottom.Panel2 ' PnlInsetFooterLeft
            Form1.PnlInsetFooterLeft.Dock = DockStyle.Fill

            Form1.PnlRightFooterInset.Parent = Form1.ScntRightBottom.Panel2 ' PnlRightFooterInset
            Form1.PnlRightFooterInset.Dock = DockStyle.Fill

            Form1.PnlImageXpos.Parent = Form1.SCpictureBox.Panel1
            Form1.PnlImageYpos.Parent = Form1.SCrightCentre.Panel2

            Form1.PnlCompleteFooterLeft.Parent = Form1.SCntLeftBottom.Panel2 ' PnlCompleteFooterLeft
            Form1.PnlCompleteFooterLeft.Dock = DockStyle.Fill

            Form1.PnlCompleteFooterRight.Parent = Form1.ScntRightBottom.Panel2 'PnlCompleteFooterRight
            Form1.PnlCompleteFooterRight.Dock = DockStyle.Fill

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    Private Sub ControlUpdateLstBxFileNames() 'Have Moved to Autoaddition based no EventSelectedTabChange.
        Try

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Makes the browse-originals button flash while no originals are loaded. Each tick stops the
    ''' timer, and it is restarted only when the list is empty, so the flashing ends by itself once
    ''' a file is added.
    ''' </summary>
    Public Sub timerTick(ByVal e As System.EventArgs)
        'Form1.timerClick is now timerTick
        Static bDefaultButtonBack As Boolean = False
        Form1.Timer1.Stop()
        If (Form1.LstBxFileNames.Items.Count > 0) Then
            ' Once originals exist the button is left pale green and the flag is reset, so any
            ' later flashing starts from the darker shade.
            Form1.BtnBrowseTextOriginals.BackColor = Color.FromArgb(192, 255, 192)
            bDefaultButtonBack = False
        Else
            Form1.Timer1.Start()
            If bDefaultButtonBack = True Then
                Form1.BtnBrowseTextOriginals.BackColor = Color.FromArgb(192, 255, 192)
            Else : Form1.BtnBrowseTextOriginals.BackColor = Color.FromArgb(0, 192, 0)
                Form1.BtnBrowseTextOriginals.BackColor = Color.FromArgb(128, 228, 128)
            End If
            ' With an empty list, ticks alternate: flag False gives the darker (128,228,128) and
            ' sets the flag True; the next tick gives the pale (192,255,192) and sets it back to
            ' False.
            bDefaultButtonBack = Not bDefaultButtonBack
        End If
        Form1.BtnBrowseTextOriginals.Refresh()
    End Sub

    ''' <summary>
    ''' Spaces six picture boxes evenly across the panel, starting 15 pixels from its left edge. For
    ''' example, a width of 1000 gives an increment of CInt(141.98...) = 142, so PB2 sits at X 157
    ''' and PB7 at X 867, all at Y 5.
    ''' </summary>
    Public Sub setURLlinkLocations(iPanelWidth As Integer) 'Form1.setURLlinkLocations()
        Dim ctrlIncrement As Integer = CInt(iPanelWidth * 0.14198782961460446)
        Form1.PB2.Location = New Point(15 + ctrlIncrement, 5)
        Form1.PB3.Location = New Point(15 + 2 * ctrlIncrement, 5)
        Form1.PB4.Location = New Point(15 + 3 * ctrlIncrement, 5)
        Form1.PB5.Location = New Point(15 + 4 * ctrlIncrement, 5)
        Form1.PB6.Location = New Point(15 + 5 * ctrlIncrement, 5)
        Form1.PB7.Location = New Point(15 + 6 * ctrlIncrement, 5)
    End Sub
    ''' <summary>
    ''' Starts the target only when the network reports available. Otherwise it shows an offline
    ''' message, or stays silent when bShowMsg is False.
    ''' </summary>
    Public Sub OpenURL(sProcessString As String, Optional bAdmin As Boolean = False, Optional bShowMsg As Boolean = True)
        If My.Computer.Network.IsAvailable Then
            ProcessStart(sProcessString, bAdmin)
        Else
            If bShowMsg Then MsgBox("PC Offline" & vbNewLine & "Try again when Online", MsgBoxStyle.Information, "Offline")
        End If
    End Sub
    ''' <summary>
    ''' UseShellExecute lets the shell open a file, folder or URL with its associated program. The
    ''' "runas" verb asks Windows for elevation. Any failure to start, including a refused elevation
    ''' prompt, is logged instead of thrown.
    ''' </summary>
    Public Sub ProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Dim startInfo As New ProcessStartInfo()
        Try
            startInfo.UseShellExecute = True
            If bAdmin Then startInfo.Verb = "runas"
            startInfo.FileName = sProcessString
            Dim process As New Process()
            process.StartInfo = startInfo
            process.Start()
            process.Dispose()
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    Public Sub RelativeProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Try
            ' The path is joined to the working directory with no separator, so sProcessString
            ' must begin with a backslash, for example "\help.pdf". It is resolved against the
            ' working directory at the moment of the call.
            Dim tmp As String = System.Environment.CurrentDirectory & sProcessString
            ProcessStart(tmp, bAdmin)
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Hides every tab-specific footer and position panel and collapses both position areas. The
    ''' display routines rely on this clean state to show only their own panels.
    ''' </summary>
    Private Sub HideAllFooters()
        Try
            Form1.PnlCanvasFooterLeft.Visible = False
            Form1.PnlCanvasFooterRight.Visible = False

            Form1.PnlTextFooterLeft.Visible = False
            Form1.PnlTextFooterRight.Visible = False
            Form1.PnlTextXpos.Visible = False
            Form1.PnlTextYpos.Visible = False

            Form1.PnlInsetFooterLeft.Visible = False
            Form1.PnlRightFooterInset.Visible = False
            Form1.PnlImageXpos.Visible = False
            Form1.PnlImageYpos.Visible = False

            Form1.PnlCompleteFooterLeft.Visible = False
            Form1.PnlCompleteFooterRight.Visible = False

            Form1.SCpictureBox.Panel1Collapsed = True
            Form1.SCrightCentre.Panel2Collapsed = True

            Form1.LstBxFileNames.Visible = False

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Always unchecks and hides the clamp option first, so a change of edition cannot leave
    ''' clamping on. Only Premium editions show the checkbox again, and its panel stays hidden until
    ''' the box is checked.
    ''' </summary>
    Private Sub setCanvasVersionFeatures()
        Try

            Form1.CBclampImageSize.Checked = False
            Form1.CBclampImageSize.Visible = False
            Form1.PnlClampFinalImageSize.Visible = False

            Select Case RunVersion.VersionToUse
                Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                    Form1.CBclampImageSize.Visible = True
                Case RunVersion.versions.StarterTrial
                Case RunVersion.versions.BasicTrial
                Case RunVersion.versions.StandardTrial
            End Select

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    ''' <summary>
    ''' Controls not set in an edition's branch keep their previous or designer state. Standard
    ''' editions fall into Case Else, together with any other edition value.
    ''' </summary>
    Private Sub setTextVersionFeatures()
        Try
            Form1.SCimageWaterMarkMain.Visible = True : Form1.ScntRightBottom.Visible = True
            Select Case RunVersion.VersionToUse
                ' Starter keeps a single text watermark, so the saved list selector, new and
                ' delete buttons, fill, outline and show-all options are hidden and their
                ' checkboxes cleared.
                Case RunVersion.versions.StarterTrial, RunVersion.versions.Starter
                    Form1.PnlTextWMsettings.Enabled = True
                    Form1.LblSelectTxtWM.Visible = False
                    Form1.CmbBxSavedTextWaterMarks.Visible = False
                    Form1.LblTextThreshold.Visible = False
                    Form1.NUDtextBlackWhiteThreshold.Visible = False
                    Form1.CBshowTextWM.Visible = True
                    Form1.BtnNewTextWM.Visible = False
                    Form1.BtnNewTextWM.Visible = False
                    Form1.BtnDeleteTextWMfromList.Visible = False
                    Form1.CBTextFillWaterMark.Checked = False
                    Form1.CBTextFillWaterMark.Visible = False
                    Form1.CBoutlineText.Checked = False
                    Form1.CBoutlineText.Visible = False
                    Form1.CBShowAllCheckedTextWMs.Checked = False
                    Form1.CBShowAllCheckedTextWMs.Visible = False
                    Form1.CBshowAllImageWMs.Checked = False
                    Form1.CBshowAllImageWMs.Visible = False
                    Form1.LblTextShowAll.Visible = False
                Case RunVersion.versions.BasicTrial, RunVersion.versions.Basic
                    Form1.CBTextFillWaterMark.Checked = False
                    Form1.CBTextFillWaterMark.Visible = False
                    ' Round corners are hidden for Basic and the value is forced to 0, so no
                    ' rounding is carried over from an earlier setting.
                    Form1.PnlRoundCorners.Visible = False : Form1.NUDinsetRoundCorners.Value = 0
                Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                    Form1.LblTextThreshold.Visible = True
                    Form1.NUDtextBlackWhiteThreshold.Visible = True
                Case Else
                    Form1.CBshowTextWM.Visible = True
                    Form1.LblSelectTxtWM.Visible = True
                    Form1.CmbBxSavedTextWaterMarks.Visible = True
                    Form1.LblTextThreshold.Visible = False
                    Form1.NUDtextBlackWhiteThreshold.Visible = False
            End Select
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    Private Sub setInsetVersionFeatures()
        Try
            Select Case RunVersion.VersionToUse
                ' Starter editions have no image watermarks, so the image controls are hidden and
                ' the no-image notice is shown. The drag-drop label is emptied and is visible only
                ' while the image list is empty.
                Case RunVersion.versions.StarterTrial, RunVersion.versions.Starter
                    Form1.SCimageWaterMarkMain.Visible = False
                    Form1.BtnBrowseImageWaterMark.Visible = False
                    Form1.PnlRoundCorners.Visible = False
                    Form1.LstBxImageFileNames.Visible = False : Form1.CBincludeImageWM.Visible = False
                    Form1.LblWMimageDragDrop.Text = ""
                    Form1.PnlRightFooterInset.Visible = False
                    Form1.PnlInsetFooterRight.Visible = True
                    Form1.LblStarterNoImageWM.Visible = True
                    Form1.BtnRemoveImageWM.Visible = (Form1.LstBxImageFileNames.Items.Count >= 1)
                    Form1.LblWMimageDragDrop.BringToFront()
                    Form1.LblWMimageDragDrop.Visible = (Form1.LstBxImageFileNames.Items.Count < 1)

                Case RunVersion.versions.BasicTrial, RunVersion.versions.Basic
                    Form1.CBshowAllCheckedImageWMs.Checked = False
                    Form1.CBshowAllCheckedImageWMs.Visible = False
                ' Standard shows transparency but hides rotation; Premium, below, shows both.
                Case RunVersion.versions.StandardTrial, RunVersion.versions.Standard
                    Form1.LblWMimageTransparency.Visible = True
                    Form1.NUDimageTransparency.Visible = True : Form1.LblImageDegrees.Visible = False
                    Form1.NUDimageDegrees.Visible = False
                    Form1.CBshowAllCheckedImageWMs.Visible = True
                    Form1.PnlRoundCorners.Visible = True
                Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                    Form1.LblWMimageTransparency.Visible = True
                    Form1.NUDimageTransparency.Visible = True
                    Form1.LblImageDegrees.Visible = True : Form1.NUDimageDegrees.Visible = True
                    Form1.CBshowAllCheckedImageWMs.Visible = True
                    Form1.PnlRoundCorners.Visible = True
            End Select

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
    Private Sub setCompleteVersionFeatures()
        Try
            Form1.SCimageWaterMarkMain.Visible = True : Form1.ScntRightBottom.Visible = True
            Select Case RunVersion.VersionToUse
                Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                    Form1.PnlImageQuality.Visible = True
                    Form1.SCfileSizes.Panel2Collapsed = False
                    Form1.CBsetJPGquality.Visible = True
                    Form1.PnlImageQuality.Visible = Form1.CBsetJPGquality.Checked
                Case Else
                    Form1.PnlImageQuality.Visible = False
                    Form1.SCfileSizes.Panel2Collapsed = True
                    Form1.CBsetJPGquality.Visible = False
                    Form1.PnlImageQuality.Visible = False
                    AppBusy = True
                    Form1.CBclampImageSize.Checked = False
            End Select
        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
        AppBusy = False
    End Sub
    ''' <summary>
    ''' Switches the window between its empty state and its working state, based only on whether any
    ''' originals are loaded.
    ''' </summary>
    Public Sub SetCanvasControlState() 'Form1.SetCanvasControlState()
        Try

            ' With no originals, the panel is lifted onto Form1 and laid over the tab control at
            ' the combined TabControl1 and Originals position. The tabs are disabled and the guide
            ' labels move onto the file list, so the user's only action is to add images.
            If Form1.LstBxFileNames.Items.Count < 1 Then
                Form1.PnlTabControlOriginal.Dock = DockStyle.None
                Form1.PnlTabControlOriginal.Parent = Form1
                Form1.PnlTabControlOriginal.Size = Form1.TabControl1.Size
                Form1.PnlTabControlOriginal.Location = arth.AddLocations(Form1.TabControl1.Location, Form1.Originals.Location) 'sets panel on top of original location
                Form1.PnlTabControlOriginal.Visible = True
                Form1.PnlTabControlOriginal.BringToFront()
                Form1.LstBxFileNames.Visible = True
                Form1.TabControl1.Enabled = False
                Form1.SCntLeft.Panel1.Enabled = False
                Form1.PBmainImage.Image = Nothing
                Form1.LblDragDrop.Parent = Form1.LstBxFileNames
                Form1.LblDragDrop.Visible = True : Form1.LblDragDrop.BringToFront()

                Form1.LblGuide1.Visible = True
                Form1.LblGuide1.Dock = DockStyle.None
                Form1.LblGuide1.Parent = Form1.LstBxFileNames
                Form1.LblGuide1.Dock = DockStyle.Top : Form1.LblGuide1.BringToFront()

            Else
                ' Once originals exist, the panel docks back into Originals and the left panel is
                ' enabled. The guide stays visible while fewer than 10 files are listed: 9 files
                ' show it, 10 hide it.
                Form1.PnlTabControlOriginal.Parent = Form1.Originals
                Form1.PnlTabControlOriginal.Dock = DockStyle.Fill
                Form1.SCntLeft.Panel1.Enabled = True
                Form1.LblGuide1.Visible = Form1.LstBxFileNames.Items.Count < 10
                Form1.LblDragDrop.Visible = False
            End If
            Form1.PnlClampFinalImageSize.Visible = Form1.CBclampImageSize.Checked

        Catch ex As Exception
            Globals.Errors.addError(ex) : End Try
    End Sub
End Class
