Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        MarkImagesToolStripMenuItem.Name = "MarkImagesToolStripMenuItem"
        MarkImagesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        MarkImagesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        MarkImagesToolStripMenuItem.Text = "&Mark Images"
        ErrorLogToolStripMenuItem.Name = "ErrorLogToolStripMenuItem"
        ErrorLogToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        ErrorLogToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        ErrorLogToolStripMenuItem.Text = "&Error Log"
        RestartToolStripMenuItem.Name = "RestartToolStripMenuItem"
        RestartToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        RestartToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        RestartToolStripMenuItem.Text = "&Restart"
        ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        ExitToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        ExitToolStripMenuItem.Text = "E&xit"
        OptionsToolStripMenuItem.Checked = True
        OptionsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ClearAllWMsToolStripMenuItem, OptionSettingsToolStripMenuItem, ShowTipsToolStripMenuItem, UnuseAllImageWMsToolStripMenuItem, UnuseAllTextWMsToolStripMenuItem})
        OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        OptionsToolStripMenuItem.Text = "Options"
        ClearAllWMsToolStripMenuItem.Name = "ClearAllWMsToolStripMenuItem"
        ClearAllWMsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        ClearAllWMsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        ClearAllWMsToolStripMenuItem.Text = "&Clear All WMs"
        OptionSettingsToolStripMenuItem.Name = "OptionSettingsToolStripMenuItem"
        OptionSettingsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        OptionSettingsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        OptionSettingsToolStripMenuItem.Text = "Option &Settings"
        ShowTipsToolStripMenuItem.Checked = True
        ShowTipsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        ShowTipsToolStripMenuItem.Name = "ShowTipsToolStripMenuItem"
        ShowTipsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        ShowTipsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        ShowTipsToolStripMenuItem.Text = "Sho&w Tips"
        UnuseAllImageWMsToolStripMenuItem.Name = "UnuseAllImageWMsToolStripMenuItem"
        UnuseAllImageWMsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        UnuseAllImageWMsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        UnuseAllImageWMsToolStripMenuItem.Text = "Unuse All Image WMs"
        UnuseAllTextWMsToolStripMenuItem.Name = "UnuseAllTextWMsToolStripMenuItem"
        UnuseAllTextWMsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        UnuseAllTextWMsToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        UnuseAllTextWMsToolStripMenuItem.Text = "Unuse All Text WMs"
        AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {AboutToolStripMenuItem1, FAQToolStripMenuItem, HelpToolStripMenuItem, VideoGuideToolStripMenuItem})
        AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        AboutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        AboutToolStripMenuItem.Text = "About"
        AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        AboutToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        AboutToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        AboutToolStripMenuItem1.Text = "&About"
        FAQToolStripMenuItem.Name = "FAQToolStripMenuItem"
        FAQToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        FAQToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        FAQToolStripMenuItem.Text = "FA&Q"
        HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        HelpToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        HelpToolStripMenuItem.Text = "&Help"
        VideoGuideToolStripMenuItem.Name = "VideoGuideToolStripMenuItem"
        VideoGuideToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        VideoGuideToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        VideoGuideToolStripMenuItem.Text = "&Video Guide"
        BtnTest1.BackColor = Color.FromArgb(CByte(255), CByte(128), CByte(128))
        BtnTest1.ForeColor = Color.Blue
        BtnTest1.Location = New Point(6, 25)
        BtnTest1.Name = "BtnTest1"
        BtnTest1.Size = New Size(75, 23)
        BtnTest1.TabIndex = 43
        BtnTest1.Text = "Text Debug"
        BtnTest1.UseVisualStyleBackColor = False
        BtnTest1.Visible = False
        SCntLeftBottom.Dock = DockStyle.Fill
        SCntLeftBottom.FixedPanel = FixedPanel.Panel2
        SCntLeftBottom.IsSplitterFixed = True
        SCntLeftBottom.Location = New Point(0, 0)
        SCntLeftBottom.Margin = New Padding(0)
        SCntLeftBottom.Name = "SCntLeftBottom"
        SCntLeftBottom.Orientation = Orientation.Horizontal
        SCntLeftBottom.Panel1.Controls.Add(TabControl1)
        SCntLeftBottom.Panel2.BackColor = Color.Thistle
        SCntLeftBottom.Panel2.Controls.Add(PnlCanvasFooterLeft)
        SCntLeftBottom.Size = New Size(300, 391)
        SCntLeftBottom.SplitterDistance = 331
        SCntLeftBottom.TabIndex = 1
        TabControl1.Appearance = TabAppearance.Buttons
        TabControl1.Controls.Add(Originals)
        TabControl1.Controls.Add(TextWM)
        TabControl1.Controls.Add(ImageWM)
        TabControl1.Controls.Add(WaterMarked)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Enabled = False
        TabControl1.ItemSize = New Size(72, 23)
        TabControl1.Location = New Point(0, 0)
        TabControl1.Margin = New Padding(0)
        TabControl1.Name = "TabControl1"
        TabControl1.Padding = New Point(0, 0)
        TabControl1.SelectedIndex = 0
        TabControl1.ShowToolTips = True
        TabControl1.Size = New Size(300, 331)
        TabControl1.TabIndex = 3
        Originals.BackColor = Color.Aquamarine
        Originals.BorderStyle = BorderStyle.Fixed3D
        Originals.Location = New Point(4, 27)
        Originals.Name = "Originals"
        Originals.Padding = New Padding(3)
        Originals.Size = New Size(292, 300)
        Originals.TabIndex = 0
        Originals.Text = "Originals"
        TextWM.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        TextWM.BorderStyle = BorderStyle.Fixed3D
        TextWM.Controls.Add(SCtextWMsettings)
        TextWM.Location = New Point(4, 27)
        TextWM.Name = "TextWM"
        TextWM.Padding = New Padding(3)
        TextWM.Size = New Size(292, 300)
        TextWM.TabIndex = 1
        TextWM.Text = "Text WM"
        SCtextWMsettings.Dock = DockStyle.Fill
        SCtextWMsettings.FixedPanel = FixedPanel.Panel1
        SCtextWMsettings.IsSplitterFixed = True
        SCtextWMsettings.Location = New Point(3, 3)
        SCtextWMsettings.Margin = New Padding(0)
        SCtextWMsettings.Name = "SCtextWMsettings"
        SCtextWMsettings.Orientation = Orientation.Horizontal
        SCtextWMsettings.Panel1.Controls.Add(CBshowTextWM)
        SCtextWMsettings.Panel1.Controls.Add(CmbBxSavedTextWaterMarks)
        SCtextWMsettings.Panel1.Controls.Add(LblSelectTxtWM)
        SCtextWMsettings.Panel2.Controls.Add(PnlTextWMsettings)
        SCtextWMsettings.Size = New Size(282, 290)
        SCtextWMsettings.SplitterDistance = 48
        SCtextWMsettings.SplitterWidth = 1
        SCtextWMsettings.TabIndex = 58
        CBshowTextWM.AutoSize = True
        CBshowTextWM.Checked = True
        CBshowTextWM.CheckState = CheckState.Checked
        CBshowTextWM.Font = New Font("Segoe UI", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CBshowTextWM.ForeColor = Color.Red
        CBshowTextWM.Location = New Point(30, 1)
        CBshowTextWM.Name = "CBshowTextWM"
        CBshowTextWM.Size = New Size(199, 21)
        CBshowTextWM.TabIndex = 38
        CBshowTextWM.Text = "Include This WM on Images"
        CBshowTextWM.UseVisualStyleBackColor = True
        CmbBxSavedTextWaterMarks.DropDownStyle = ComboBoxStyle.DropDownList
        CmbBxSavedTextWaterMarks.Enabled = False
        CmbBxSavedTextWaterMarks.FormattingEnabled = True
        CmbBxSavedTextWaterMarks.Location = New Point(106, 22)
        CmbBxSavedTextWaterMarks.Margin = New Padding(0)
        CmbBxSavedTextWaterMarks.MaxLength = 28
        CmbBxSavedTextWaterMarks.Name = "CmbBxSavedTextWaterMarks"
        CmbBxSavedTextWaterMarks.Size = New Size(170, 23)
        CmbBxSavedTextWaterMarks.TabIndex = 55
        LblSelectTxtWM.AutoSize = True
        LblSelectTxtWM.FlatStyle = FlatStyle.Flat
        LblSelectTxtWM.ForeColor = Color.Blue
        LblSelectTxtWM.Location = New Point(3, 25)
        LblSelectTxtWM.Name = "LblSelectTxtWM"
        LblSelectTxtWM.Size = New Size(99, 15)
        LblSelectTxtWM.TabIndex = 57
        LblSelectTxtWM.Text = "Select WaterMark"
        PnlTextWMsettings.Controls.Add(SCtextWM)
        PnlTextWMsettings.Dock = DockStyle.Fill
        PnlTextWMsettings.Location = New Point(0, 0)
        PnlTextWMsettings.Name = "PnlTextWMsettings"
        PnlTextWMsettings.Size = New Size(282, 241)
        PnlTextWMsettings.TabIndex = 59
        SCtextWM.Dock = DockStyle.Fill
        SCtextWM.FixedPanel = FixedPanel.Panel1
        SCtextWM.IsSplitterFixed = True
        SCtextWM.Location = New Point(0, 0)
        SCtextWM.Margin = New Padding(0)
        SCtextWM.Name = "SCtextWM"
        SCtextWM.Orientation = Orientation.Horizontal
        SCtextWM.Panel1.Controls.Add(GpBxTextColor)
        SCtextWM.Panel1.Controls.Add(PnlTextWidth)
        SCtextWM.Panel1.Controls.Add(CBoutlineText)
        SCtextWM.Panel1.Controls.Add(NUDtextTransparency)
        SCtextWM.Panel1.Controls.Add(LblTextDegrees)
        SCtextWM.Panel1.Controls.Add(PnlFillWithText)
        SCtextWM.Panel1.Controls.Add(LblTextTransparency)
        SCtextWM.Panel1.Controls.Add(CBTextFillWaterMark)
        SCtextWM.Panel1.Controls.Add(NUDtextDegrees)
        SCtextWM.Panel2.Controls.Add(TBwaterMarkText)
        SCtextWM.Size = New Size(282, 241)
        SCtextWM.SplitterDistance = 140
        SCtextWM.SplitterWidth = 1
        SCtextWM.TabIndex = 61
        GpBxTextColor.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        GpBxTextColor.Controls.Add(RBblackWhiteTextColor)
        GpBxTextColor.Controls.Add(PnlTextThreshold)
        GpBxTextColor.Controls.Add(RBcontrastTextColor)
        GpBxTextColor.Controls.Add(PnlFixedTextColor)
        GpBxTextColor.Controls.Add(RBfixedTextColor)
        GpBxTextColor.FlatStyle = FlatStyle.Flat
        GpBxTextColor.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GpBxTextColor.ForeColor = Color.Red
        GpBxTextColor.Location = New Point(0, 0)
        GpBxTextColor.Margin = New Padding(0)
        GpBxTextColor.Name = "GpBxTextColor"
        GpBxTextColor.Padding = New Padding(0)
        GpBxTextColor.Size = New Size(280, 58)
        GpBxTextColor.TabIndex = 4
        GpBxTextColor.TabStop = False
        GpBxTextColor.Text = "Text Color"
        RBblackWhiteTextColor.AutoSize = True
        RBblackWhiteTextColor.CheckAlign = ContentAlignment.BottomCenter
        RBblackWhiteTextColor.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RBblackWhiteTextColor.ForeColor = Color.Blue
        RBblackWhiteTextColor.Location = New Point(174, 3)
        RBblackWhiteTextColor.Name = "RBblackWhiteTextColor"
        RBblackWhiteTextColor.Size = New Size(56, 47)
        RBblackWhiteTextColor.TabIndex = 58
        RBblackWhiteTextColor.Text = "Black or " & vbCrLf & "White"
        RBblackWhiteTextColor.TextAlign = ContentAlignment.MiddleCenter
        RBblackWhiteTextColor.UseVisualStyleBackColor = True
        PnlTextThreshold.Controls.Add(LblTextThreshold)
        PnlTextThreshold.Controls.Add(NUDtextBlackWhiteThreshold)
        PnlTextThreshold.Location = New Point(227, 3)
        PnlTextThreshold.Margin = New Padding(0)
        PnlTextThreshold.Name = "PnlTextThreshold"
        PnlTextThreshold.Size = New Size(48, 52)
        PnlTextThreshold.TabIndex = 59
        PnlTextThreshold.Visible = False
        LblTextThreshold.AutoSize = True
        LblTextThreshold.FlatStyle = FlatStyle.Flat
        LblTextThreshold.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LblTextThreshold.ForeColor = Color.Blue
        LblTextThreshold.Location = New Point(2, 0)
        LblTextThreshold.Margin = New Padding(0)
        LblTextThreshold.Name = "LblTextThreshold"
        LblTextThreshold.Size = New Size(41, 30)
        LblTextThreshold.TabIndex = 50
        LblTextThreshold.Text = "Thres-" & vbCrLf & "hold"
        LblTextThreshold.TextAlign = ContentAlignment.MiddleCenter
        NUDtextBlackWhiteThreshold.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NUDtextBlackWhiteThreshold.Location = New Point(3, 30)
        NUDtextBlackWhiteThreshold.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        NUDtextBlackWhiteThreshold.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        NUDtextBlackWhiteThreshold.Name = "NUDtextBlackWhiteThreshold"
        NUDtextBlackWhiteThreshold.RightToLeft = RightToLeft.Yes
        NUDtextBlackWhiteThreshold.Size = New Size(40, 23)
        NUDtextBlackWhiteThreshold.TabIndex = 49
        NUDtextBlackWhiteThreshold.Value = New Decimal(New Integer() {50, 0, 0, 0})
        RBcontrastTextColor.AutoSize = True
        RBcontrastTextColor.CheckAlign = ContentAlignment.BottomCenter
        RBcontrastTextColor.Checked = True
        RBcontrastTextColor.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RBcontrastTextColor.ForeColor = Color.Blue
        RBcontrastTextColor.Location = New Point(114, 3)
        RBcontrastTextColor.Name = "RBcontrastTextColor"
        RBcontrastTextColor.Size = New Size(56, 47)
        RBcontrastTextColor.TabIndex = 52
        RBcontrastTextColor.TabStop = True
        RBcontrastTextColor.Text = "Contrast" & vbCrLf & "Color"
        RBcontrastTextColor.TextAlign = ContentAlignment.MiddleCenter
        RBcontrastTextColor.UseVisualStyleBackColor = True
        PnlFixedTextColor.BackColor = Color.Yellow
        PnlFixedTextColor.BorderStyle = BorderStyle.Fixed3D
        PnlFixedTextColor.Location = New Point(15, 19)
        PnlFixedTextColor.Name = "PnlFixedTextColor"
        PnlFixedTextColor.Size = New Size(45, 32)
        PnlFixedTextColor.TabIndex = 40
        PnlFixedTextColor.Visible = False
        RBfixedTextColor.AutoSize = True
        RBfixedTextColor.CheckAlign = ContentAlignment.BottomCenter
        RBfixedTextColor.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RBfixedTextColor.ForeColor = Color.Blue
        RBfixedTextColor.Location = New Point(70, 3)
        RBfixedTextColor.Name = "RBfixedTextColor"
        RBfixedTextColor.Size = New Size(40, 47)
        RBfixedTextColor.TabIndex = 53
        RBfixedTextColor.Text = "Fixed" & vbCrLf & "Color"
        RBfixedTextColor.UseVisualStyleBackColor = True
        PnlTextWidth.Controls.Add(NUDtextSizePercent)
        PnlTextWidth.Controls.Add(LblTextSizePercent)
        PnlTextWidth.Location = New Point(112, 77)
        PnlTextWidth.Name = "PnlTextWidth"
        PnlTextWidth.Size = New Size(50, 60)
        PnlTextWidth.TabIndex = 51
        NUDtextSizePercent.Location = New Point(3, 34)
        NUDtextSizePercent.Margin = New Padding(0)
        NUDtextSizePercent.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        NUDtextSizePercent.Name = "NUDtextSizePercent"
        NUDtextSizePercent.Size = New Size(40, 23)
        NUDtextSizePercent.TabIndex = 7
        NUDtextSizePercent.Value = New Decimal(New Integer() {30, 0, 0, 0})
        LblTextSizePercent.AutoSize = True
        LblTextSizePercent.ForeColor = Color.Blue
        LblTextSizePercent.Location = New Point(6, 2)
        LblTextSizePercent.Name = "LblTextSizePercent"
        LblTextSizePercent.Size = New Size(38, 30)
        LblTextSizePercent.TabIndex = 8
        LblTextSizePercent.Text = "%Text" & vbCrLf & "  Size"
        CBoutlineText.AutoSize = True
        CBoutlineText.CheckAlign = ContentAlignment.MiddleRight
        CBoutlineText.Font = New Font("Segoe UI Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CBoutlineText.ForeColor = Color.Red
        CBoutlineText.ImageAlign = ContentAlignment.BottomCenter
        CBoutlineText.Location = New Point(8, 58)
        CBoutlineText.Name = "CBoutlineText"
        CBoutlineText.Size = New Size(115, 19)
        CBoutlineText.TabIndex = 60
        CBoutlineText.Text = "Add Text Outline"
        CBoutlineText.UseVisualStyleBackColor = True
        NUDtextTransparency.Location = New Point(230, 111)
        NUDtextTransparency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NUDtextTransparency.Name = "NUDtextTransparency"
        NUDtextTransparency.Size = New Size(40, 23)
        NUDtextTransparency.TabIndex = 47
        NUDtextTransparency.Value = New Decimal(New Integer() {100, 0, 0, 0})
        LblTextDegrees.AutoSize = True
        LblTextDegrees.FlatStyle = FlatStyle.Flat
        LblTextDegrees.ForeColor = Color.Blue
        LblTextDegrees.Location = New Point(171, 79)
        LblTextDegrees.Name = "LblTextDegrees"
        LblTextDegrees.Size = New Size(52, 30)
        LblTextDegrees.TabIndex = 36
        LblTextDegrees.Text = "Rotation" & vbCrLf & "Degrees"
        PnlFillWithText.BorderStyle = BorderStyle.Fixed3D
        PnlFillWithText.Controls.Add(LblNoFillLineSpacing)
        PnlFillWithText.Controls.Add(NUDtextFillLineSpacing)
        PnlFillWithText.Controls.Add(NUDTextFillRepeatLines)
        PnlFillWithText.Controls.Add(LblNoFillLines)
        PnlFillWithText.Location = New Point(4, 77)
        PnlFillWithText.Margin = New Padding(0)
        PnlFillWithText.Name = "PnlFillWithText"
        PnlFillWithText.Size = New Size(105, 60)
        PnlFillWithText.TabIndex = 50
        PnlFillWithText.Visible = False
        LblNoFillLineSpacing.AutoSize = True
        LblNoFillLineSpacing.FlatStyle = FlatStyle.Flat
        LblNoFillLineSpacing.ForeColor = Color.Blue
        LblNoFillLineSpacing.Location = New Point(55, 0)
        LblNoFillLineSpacing.Name = "LblNoFillLineSpacing"
        LblNoFillLineSpacing.Size = New Size(49, 30)
        LblNoFillLineSpacing.TabIndex = 46
        LblNoFillLineSpacing.Text = "  Line " & vbCrLf & "Spacing"
        NUDtextFillLineSpacing.Location = New Point(58, 32)
        NUDtextFillLineSpacing.Margin = New Padding(0)
        NUDtextFillLineSpacing.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        NUDtextFillLineSpacing.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NUDtextFillLineSpacing.Name = "NUDtextFillLineSpacing"
        NUDtextFillLineSpacing.Size = New Size(40, 23)
        NUDtextFillLineSpacing.TabIndex = 43
        NUDtextFillLineSpacing.Value = New Decimal(New Integer() {3, 0, 0, 0})
        NUDTextFillRepeatLines.Location = New Point(5, 32)
        NUDTextFillRepeatLines.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        NUDTextFillRepeatLines.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        NUDTextFillRepeatLines.Name = "NUDTextFillRepeatLines"
        NUDTextFillRepeatLines.Size = New Size(40, 23)
        NUDTextFillRepeatLines.TabIndex = 42
        NUDTextFillRepeatLines.Value = New Decimal(New Integer() {7, 0, 0, 0})
        LblNoFillLines.AutoSize = True
        LblNoFillLines.FlatStyle = FlatStyle.Flat
        LblNoFillLines.ForeColor = Color.Blue
        LblNoFillLines.Location = New Point(8, 0)
        LblNoFillLines.Name = "LblNoFillLines"
        LblNoFillLines.Size = New Size(34, 30)
        LblNoFillLines.TabIndex = 45
        LblNoFillLines.Text = "# Fill" & vbCrLf & "Lines"
        LblTextTransparency.AutoSize = True
        LblTextTransparency.FlatStyle = FlatStyle.Flat
        LblTextTransparency.ForeColor = Color.Blue
        LblTextTransparency.Location = New Point(228, 78)
        LblTextTransparency.Name = "LblTextTransparency"
        LblTextTransparency.Size = New Size(47, 30)
        LblTextTransparency.TabIndex = 48
        LblTextTransparency.Text = "Transp-" & vbCrLf & "arency"
        CBTextFillWaterMark.AutoSize = True
        CBTextFillWaterMark.Font = New Font("Segoe UI Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CBTextFillWaterMark.ForeColor = Color.Red
        CBTextFillWaterMark.ImageAlign = ContentAlignment.BottomCenter
        CBTextFillWaterMark.Location = New Point(138, 58)
        CBTextFillWaterMark.Name = "CBTextFillWaterMark"
        CBTextFillWaterMark.Size = New Size(132, 19)
        CBTextFillWaterMark.TabIndex = 44
        CBTextFillWaterMark.Text = "Fill  Image with Text"
        CBTextFillWaterMark.UseVisualStyleBackColor = True
        NUDtextDegrees.Location = New Point(173, 111)
        NUDtextDegrees.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        NUDtextDegrees.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        NUDtextDegrees.Name = "NUDtextDegrees"
        NUDtextDegrees.Size = New Size(40, 23)
        NUDtextDegrees.TabIndex = 35
        TBwaterMarkText.Dock = DockStyle.Fill
        TBwaterMarkText.Location = New Point(0, 0)
        TBwaterMarkText.Margin = New Padding(0)
        TBwaterMarkText.Multiline = True
        TBwaterMarkText.Name = "TBwaterMarkText"
        TBwaterMarkText.ScrollBars = ScrollBars.Both
        TBwaterMarkText.Size = New Size(282, 100)
        TBwaterMarkText.TabIndex = 3
        TBwaterMarkText.Text = "-Type" & vbCrLf & "Your" & vbCrLf & "Water Mark" & vbCrLf & "Here-"
        TBwaterMarkText.WordWrap = False
        ImageWM.BackColor = Color.PapayaWhip
        ImageWM.BorderStyle = BorderStyle.Fixed3D
        ImageWM.Controls.Add(SCimageWaterMarkMain)
        ImageWM.Location = New Point(4, 27)
        ImageWM.Name = "ImageWM"
        ImageWM.Size = New Size(292, 300)
        ImageWM.TabIndex = 2
        ImageWM.Text = "Image WM"
        SCimageWaterMarkMain.Dock = DockStyle.Fill
        SCimageWaterMarkMain.Location = New Point(0, 0)
        SCimageWaterMarkMain.Name = "SCimageWaterMarkMain"
        SCimageWaterMarkMain.Orientation = Orientation.Horizontal
        SCimageWaterMarkMain.Panel1.Controls.Add(LblBusyOrienting)
        SCimageWaterMarkMain.Panel1.Controls.Add(PBwmImage)
        SCimageWaterMarkMain.Panel2.Controls.Add(SCimageWaterMarkBottom)
        SCimageWaterMarkMain.Size = New Size(288, 296)
        SCimageWaterMarkMain.SplitterDistance = 148
        SCimageWaterMarkMain.TabIndex = 0
        LblBusyOrienting.AutoSize = True
        LblBusyOrienting.FlatStyle = FlatStyle.Flat
        LblBusyOrienting.Font = New Font("Segoe UI", 26.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LblBusyOrienting.ForeColor = Color.FromArgb(CByte(192), CByte(64), CByte(0))
        LblBusyOrienting.Location = New Point(73, 5)
        LblBusyOrienting.Name = "LblBusyOrienting"
        LblBusyOrienting.Size = New Size(134, 141)
        LblBusyOrienting.TabIndex = 60
        LblBusyOrienting.Text = "Busy" & vbCrLf & "Please" & vbCrLf & "Wait ..."
        LblBusyOrienting.Visible = False
        PBwmImage.BackColor = Color.BlanchedAlmond
        PBwmImage.Dock = DockStyle.Fill
        PBwmImage.Location = New Point(0, 0)
        PBwmImage.Name = "PBwmImage"
        PBwmImage.Size = New Size(288, 148)
        PBwmImage.SizeMode = PictureBoxSizeMode.Zoom
        PBwmImage.TabIndex = 1
        PBwmImage.TabStop = False
        SCimageWaterMarkBottom.Dock = DockStyle.Fill
        SCimageWaterMarkBottom.FixedPanel = FixedPanel.Panel2
        SCimageWaterMarkBottom.IsSplitterFixed = True
        SCimageWaterMarkBottom.Location = New Point(0, 0)
        SCimageWaterMarkBottom.Name = "SCimageWaterMarkBottom"
        SCimageWaterMarkBottom.Panel1.Controls.Add(LblWMimageDragDrop)
        SCimageWaterMarkBottom.Panel1.Controls.Add(LstBxImageFileNames)
        SCimageWaterMarkBottom.Panel2Collapsed = True
        SCimageWaterMarkBottom.Size = New Size(288, 144)
        SCimageWaterMarkBottom.SplitterDistance = 244
        SCimageWaterMarkBottom.TabIndex = 0
        LblWMimageDragDrop.AutoSize = True
        LblWMimageDragDrop.BackColor = Color.Aquamarine
        LblWMimageDragDrop.Font = New Font("Segoe UI", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LblWMimageDragDrop.ForeColor = Color.FromArgb(CByte(255), CByte(128), CByte(0))
        LblWMimageDragDrop.Location = New Point(16, 7)
        LblWMimageDragDrop.Name = "LblWMimageDragDrop"
        LblWMimageDragDrop.Size = New Size(213, 60)
        LblWMimageDragDrop.TabIndex = 3
        LblWMimageDragDrop.Text = "  Drag && drop Here" & vbCrLf & "Watermark Image(s)"
        LstBxImageFileNames.AllowDrop = True
        LstBxImageFileNames.BackColor = Color.Aquamarine
        LstBxImageFileNames.Dock = DockStyle.Fill
        LstBxImageFileNames.ForeColor = Color.Blue
        LstBxImageFileNames.FormattingEnabled = True
        LstBxImageFileNames.HorizontalScrollbar = True
        LstBxImageFileNames.ItemHeight = 15
        LstBxImageFileNames.Location = New Point(0, 0)
        LstBxImageFileNames.Name = "LstBxImageFileNames"
        LstBxImageFileNames.Size = New Size(288, 144)
        LstBxImageFileNames.TabIndex = 2
        WaterMarked.BackColor = Color.Thistle
        WaterMarked.BorderStyle = BorderStyle.Fixed3D
        WaterMarked.Controls.Add(SCfileSizes)
        WaterMarked.Location = New Point(4, 27)
        WaterMarked.Name = "WaterMarked"
        WaterMarked.Size = New Size(292, 300)
        WaterMarked.TabIndex = 3
        WaterMarked.Text = "WM Images"
        SCfileSizes.Dock = DockStyle.Fill
        SCfileSizes.Location = New Point(0, 0)
        SCfileSizes.Name = "SCfileSizes"
        SCfileSizes.Orientation = Orientation.Horizontal
        SCfileSizes.Panel1.Controls.Add(LblAllWaterMarked)
        SCfileSizes.Panel1.Controls.Add(PBwaterMarked)
        SCfileSizes.Panel2.Controls.Add(RBresetSavedFileTotals)
        SCfileSizes.Panel2.Controls.Add(LblPercentAll)
        SCfileSizes.Panel2.Controls.Add(LblPercentThis)
        SCfileSizes.Panel2.Controls.Add(LblSavedFileSizes)
        SCfileSizes.Panel2.Controls.Add(LblSavedFileSize)
        SCfileSizes.Panel2.Controls.Add(LblOriginalFileSizes)
        SCfileSizes.Panel2.Controls.Add(LblOriginalFileSize)
        SCfileSizes.Panel2.Controls.Add(LblThisTotalFileSize)
        SCfileSizes.Panel2.Controls.Add(LblThisSavedFileSizes)
        SCfileSizes.Panel2.Controls.Add(LblFileSizesThis)
        SCfileSizes.Size = New Size(288, 296)
        SCfileSizes.SplitterDistance = 204
        SCfileSizes.TabIndex = 1
        LblAllWaterMarked.AllowDrop = True
        LblAllWaterMarked.AutoSize = True
        LblAllWaterMarked.BackColor = SystemColors.InactiveBorder
        LblAllWaterMarked.Font = New Font("Segoe UI", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LblAllWaterMarked.ForeColor = Color.FromArgb(CByte(255), CByte(128), CByte(0))
        LblAllWaterMarked.Location = New Point(1, 1)
        LblAllWaterMarked.Name = "LblAllWaterMarked"
        LblAllWaterMarked.Size = New Size(279, 90)
        LblAllWaterMarked.TabIndex = 77
        LblAllWaterMarked.Text = "All Images have been" & vbCrLf & "WaterMarked" & vbCrLf & "Click Mouse to Continue ..."
        LblAllWaterMarked.TextAlign = ContentAlignment.MiddleCenter
        LblAllWaterMarked.Visible = False
        PBwaterMarked.BackColor = Color.LavenderBlush
        PBwaterMarked.Dock = DockStyle.Fill
        PBwaterMarked.Location = New Point(0, 0)
        PBwaterMarked.Name = "PBwaterMarked"
        PBwaterMarked.Size = New Size(288, 204)
        PBwaterMarked.SizeMode = PictureBoxSizeMode.Zoom
        PBwaterMarked.TabIndex = 0
        PBwaterMarked.TabStop = False
        RBresetSavedFileTotals.AutoSize = True
        RBresetSavedFileTotals.ForeColor = Color.Navy
        RBresetSavedFileTotals.Location = New Point(8, 62)
        RBresetSavedFileTotals.Name = "RBresetSavedFileTotals"
        RBresetSavedFileTotals.Size = New Size(136, 19)
        RBresetSavedFileTotals.TabIndex = 46
        RBresetSavedFileTotals.TabStop = True
        RBresetSavedFileTotals.Text = "Reset Saved File Sizes"
        RBresetSavedFileTotals.UseVisualStyleBackColor = True
        LblPercentAll.AutoSize = True
        LblPercentAll.FlatStyle = FlatStyle.Flat
        LblPercentAll.ForeColor = Color.Red
        LblPercentAll.Location = New Point(250, 40)
        LblPercentAll.Name = "LblPercentAll"
        LblPercentAll.Size = New Size(12, 15)
        LblPercentAll.TabIndex = 45
        LblPercentAll.Text = "-"
        LblPercentThis.AutoSize = True
        LblPercentThis.FlatStyle = FlatStyle.Flat
        LblPercentThis.ForeColor = Color.Red
        LblPercentThis.Location = New Point(250, 23)
        LblPercentThis.Name = "LblPercentThis"
        LblPercentThis.Size = New Size(12, 15)
        LblPercentThis.TabIndex = 44
        LblPercentThis.Text = "-"
        LblSavedFileSizes.AutoSize = True
        LblSavedFileSizes.FlatStyle = FlatStyle.Flat
        LblSavedFileSizes.ForeColor = Color.Blue
        LblSavedFileSizes.Location = New Point(158, 40)
        LblSavedFileSizes.Name = "LblSavedFileSizes"
        LblSavedFileSizes.Size = New Size(12, 15)
        LblSavedFileSizes.TabIndex = 43
        LblSavedFileSizes.Text = "-"
        LblSavedFileSize.AutoSize = True
        LblSavedFileSize.FlatStyle = FlatStyle.Flat
        LblSavedFileSize.ForeColor = Color.Blue
        LblSavedFileSize.Location = New Point(158, 23)
        LblSavedFileSize.Name = "LblSavedFileSize"
        LblSavedFileSize.Size = New Size(12, 15)
        LblSavedFileSize.TabIndex = 42
        LblSavedFileSize.Text = "-"
        LblOriginalFileSizes.AutoSize = True
        LblOriginalFileSizes.FlatStyle = FlatStyle.Flat
        LblOriginalFileSizes.ForeColor = Color.Blue
        LblOriginalFileSizes.Location = New Point(85, 40)
        LblOriginalFileSizes.Name = "LblOriginalFileSizes"
        LblOriginalFileSizes.Size = New Size(12, 15)
        LblOriginalFileSizes.TabIndex = 41
        LblOriginalFileSizes.Text = "-"
        LblOriginalFileSize.AutoSize = True
        LblOriginalFileSize.FlatStyle = FlatStyle.Flat
        LblOriginalFileSize.ForeColor = Color.Blue
        LblOriginalFileSize.Location = New Point(85, 23)
        LblOriginalFileSize.Name = "LblOriginalFileSize"
        LblOriginalFileSize.Size = New Size(12, 15)
        LblOriginalFileSize.TabIndex = 40
        LblOriginalFileSize.Text = "-"
        LblThisTotalFileSize.AutoSize = True
        LblThisTotalFileSize.FlatStyle = FlatStyle.Flat
        LblThisTotalFileSize.ForeColor = Color.Navy
        LblThisTotalFileSize.Location = New Point(5, 25)
        LblThisTotalFileSize.Name = "LblThisTotalFileSize"
        LblThisTotalFileSize.Size = New Size(75, 30)
        LblThisTotalFileSize.TabIndex = 39
        LblThisTotalFileSize.Text = "       This File:" & vbCrLf & "Saved File(s):"
        LblThisSavedFileSizes.AutoSize = True
        LblThisSavedFileSizes.FlatStyle = FlatStyle.Flat
        LblThisSavedFileSizes.ForeColor = Color.Navy
        LblThisSavedFileSizes.Location = New Point(85, 3)
        LblThisSavedFileSizes.Name = "LblThisSavedFileSizes"
        LblThisSavedFileSizes.Size = New Size(181, 15)
        LblThisSavedFileSizes.TabIndex = 38
        LblThisSavedFileSizes.Text = "Original          WaterMarked       %"
        LblFileSizesThis.AutoSize = True
        LblFileSizesThis.Font = New Font("Segoe UI", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LblFileSizesThis.ForeColor = Color.Red
        LblFileSizesThis.Location = New Point(3, 3)
        LblFileSizesThis.Name = "LblFileSizesThis"
        LblFileSizesThis.Size = New Size(64, 17)
        LblFileSizesThis.TabIndex = 27
        LblFileSizesThis.Text = "File Sizes"
        PnlCanvasFooterLeft.BackColor = Color.Aquamarine
        PnlCanvasFooterLeft.Controls.Add(BtnNextCanvas)
        PnlCanvasFooterLeft.Controls.Add(BtnPreviousCanvas)
        PnlCanvasFooterLeft.Controls.Add(BtnRemoveSelectedCanvas)
        PnlCanvasFooterLeft.Controls.Add(BtnRemoveAllCanvases)
        PnlCanvasFooterLeft.Controls.Add(BtnBrowseTextOriginals)
        PnlCanvasFooterLeft.Dock = DockStyle.Fill
        PnlCanvasFooterLeft.Location = New Point(0, 0)
        PnlCanvasFooterLeft.Margin = New Padding(0)
        PnlCanvasFooterLeft.Name = "PnlCanvasFooterLeft"
        PnlCanvasFooterLeft.Size = New Size(300, 56)
        PnlCanvasFooterLeft.TabIndex = 0
        BtnNextCanvas.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        BtnNextCanvas.ForeColor = Color.Blue
        BtnNextCanvas.Image = CType(resources.GetObject("BtnNextCanvas.Image"), Image)
        BtnNextCanvas.Location = New Point(141, 14)
        BtnNextCanvas.Name = "BtnNextCanvas"
        BtnNextCanvas.Size = New Size(28, 28)
        BtnNextCanvas.TabIndex = 56
        BtnNextCanvas.UseVisualStyleBackColor = False
        BtnNextCanvas.Visible = False
        BtnPreviousCanvas.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        BtnPreviousCanvas.BackgroundImage = CType(resources.GetObject("BtnPreviousCanvas.BackgroundImage"), Image)
        BtnPreviousCanvas.ForeColor = Color.Blue
        BtnPreviousCanvas.Location = New Point(107, 14)
        BtnPreviousCanvas.Name = "BtnPreviousCanvas"
        BtnPreviousCanvas.Size = New Size(28, 28)
        BtnPreviousCanvas.TabIndex = 57
        BtnPreviousCanvas.UseVisualStyleBackColor = False
        BtnPreviousCanvas.Visible = False
        BtnRemoveSelectedCanvas.BackColor = Color.FromArgb(CByte(255), CByte(224), CByte(192))
        BtnRemoveSelectedCanvas.ForeColor = Color.Blue
        BtnRemoveSelectedCanvas.Location = New Point(240, 7)
        BtnRemoveSelectedCanvas.Name = "BtnRemoveSelectedCanvas"
        BtnRemoveSelectedCanvas.Size = New Size(59, 39)
        BtnRemoveSelectedCanvas.TabIndex = 2
        BtnRemoveSelectedCanvas.Text = "Remove" & vbCrLf & "Selected"
        BtnRemoveSelectedCanvas.UseVisualStyleBackColor = False
        BtnRemoveSelectedCanvas.Visible = False
        BtnRemoveAllCanvases.BackColor = Color.FromArgb(CByte(255), CByte(128), CByte(128))
        BtnRemoveAllCanvases.ForeColor = Color.Blue
        BtnRemoveAllCanvases.Location = New Point(175, 7)
        BtnRemoveAllCanvases.Name = "BtnRemoveAllCanvases"
        BtnRemoveAllCanvases.Size = New Size(58, 40)
        BtnRemoveAllCanvases.TabIndex = 1
        BtnRemoveAllCanvases.Text = "Remove" & vbCrLf & "All"
        BtnRemoveAllCanvases.UseVisualStyleBackColor = False
        BtnRemoveAllCanvases.Visible = False
        BtnBrowseTextOriginals.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
    End Sub

End Class
