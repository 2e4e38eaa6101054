Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        BtnBrowseTextOriginals.ForeColor = System.Drawing.Color.Blue
        BtnBrowseTextOriginals.Location = New System.Drawing.Point(6, 8)
        BtnBrowseTextOriginals.Name = "BtnBrowseTextOriginals"
        BtnBrowseTextOriginals.Size = New System.Drawing.Size(95, 40)
        BtnBrowseTextOriginals.TabIndex = 0
        BtnBrowseTextOriginals.Text = "Browse Images" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To Water-Mark"
        BtnBrowseTextOriginals.UseVisualStyleBackColor = False
        '
        'SCntRight
        '
        SCntRight.Dock = DockStyle.Fill
        SCntRight.FixedPanel = FixedPanel.Panel1
        SCntRight.IsSplitterFixed = True
        SCntRight.Location = New System.Drawing.Point(0, 0)
        SCntRight.Name = "SCntRight"
        SCntRight.Orientation = Orientation.Horizontal
        '
        'SCntRight.Panel1
        '
        SCntRight.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        SCntRight.Panel1.Controls.Add(LblTestText)
        SCntRight.Panel1.Controls.Add(PB7)
        SCntRight.Panel1.Controls.Add(PB6)
        SCntRight.Panel1.Controls.Add(PB5)
        SCntRight.Panel1.Controls.Add(PB4)
        SCntRight.Panel1.Controls.Add(PB3)
        SCntRight.Panel1.Controls.Add(PB2)
        SCntRight.Panel1.Controls.Add(PB1)
        '
        'SCntRight.Panel2
        '
        SCntRight.Panel2.Controls.Add(ScntRightBottom)
        SCntRight.Size = New System.Drawing.Size(493, 445)
        SCntRight.TabIndex = 0
        '
        'LblTestText
        '
        LblTestText.AutoSize = True
        LblTestText.FlatStyle = FlatStyle.Flat
        LblTestText.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        LblTestText.ForeColor = System.Drawing.Color.Blue
        LblTestText.Location = New System.Drawing.Point(3, 0)
        LblTestText.Name = "LblTestText"
        LblTestText.Size = New System.Drawing.Size(61, 17)
        LblTestText.TabIndex = 60
        LblTestText.Text = "Test Text"
        LblTestText.Visible = False
        '
        'PB7
        '
        PB7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB7.BackColor = System.Drawing.Color.Transparent
        PB7.Image = CType(resources.GetObject("PB7.Image"), System.Drawing.Image)
        PB7.Location = New System.Drawing.Point(435, 5)
        PB7.Margin = New System.Windows.Forms.Padding(0)
        PB7.MaximumSize = New System.Drawing.Size(40, 40)
        PB7.MinimumSize = New System.Drawing.Size(40, 40)
        PB7.Name = "PB7"
        PB7.Size = New System.Drawing.Size(40, 40)
        PB7.TabIndex = 24
        PB7.TabStop = False
        '
        'PB6
        '
        PB6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB6.BackColor = System.Drawing.Color.Transparent
        PB6.Image = CType(resources.GetObject("PB6.Image"), System.Drawing.Image)
        PB6.Location = New System.Drawing.Point(365, 5)
        PB6.Margin = New System.Windows.Forms.Padding(0)
        PB6.MaximumSize = New System.Drawing.Size(40, 40)
        PB6.MinimumSize = New System.Drawing.Size(40, 40)
        PB6.Name = "PB6"
        PB6.Size = New System.Drawing.Size(40, 40)
        PB6.TabIndex = 23
        PB6.TabStop = False
        '
        'PB5
        '
        PB5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB5.BackColor = System.Drawing.Color.Transparent
        PB5.Image = CType(resources.GetObject("PB5.Image"), System.Drawing.Image)
        PB5.Location = New System.Drawing.Point(295, 5)
        PB5.Margin = New System.Windows.Forms.Padding(0)
        PB5.MaximumSize = New System.Drawing.Size(40, 40)
        PB5.MinimumSize = New System.Drawing.Size(40, 40)
        PB5.Name = "PB5"
        PB5.Size = New System.Drawing.Size(40, 40)
        PB5.TabIndex = 22
        PB5.TabStop = False
        '
        'PB4
        '
        PB4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB4.BackColor = System.Drawing.Color.Transparent
        PB4.Image = My.Resources.Resources.colourmagic_40x40
        PB4.Location = New System.Drawing.Point(225, 5)
        PB4.Margin = New System.Windows.Forms.Padding(0)
        PB4.MaximumSize = New System.Drawing.Size(40, 40)
        PB4.MinimumSize = New System.Drawing.Size(40, 40)
        PB4.Name = "PB4"
        PB4.Size = New System.Drawing.Size(40, 40)
        PB4.TabIndex = 21
        PB4.TabStop = False
        '
        'PB3
        '
        PB3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB3.BackColor = System.Drawing.Color.Transparent
        PB3.Image = CType(resources.GetObject("PB3.Image"), System.Drawing.Image)
        PB3.Location = New System.Drawing.Point(155, 5)
        PB3.Margin = New System.Windows.Forms.Padding(0)
        PB3.MaximumSize = New System.Drawing.Size(40, 40)
        PB3.MinimumSize = New System.Drawing.Size(40, 40)
        PB3.Name = "PB3"
        PB3.Size = New System.Drawing.Size(40, 40)
        PB3.TabIndex = 20
        PB3.TabStop = False
        '
        'PB2
        '
        PB2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PB2.BackColor = System.Drawing.Color.Transparent
        PB2.Image = CType(resources.GetObject("PB2.Image"), System.Drawing.Image)
        PB2.Location = New System.Drawing.Point(85, 5)
        PB2.Margin = New System.Windows.Forms.Padding(0)
        PB2.MaximumSize = New System.Drawing.Size(40, 40)
        PB2.MinimumSize = New System.Drawing.Size(40, 40)
        PB2.Name = "PB2"
        PB2.Size = New System.Drawing.Size(40, 40)
        PB2.TabIndex = 19
        PB2.TabStop = False
        '
        'PB1
        '
        PB1.BackColor = System.Drawing.Color.Transparent
        PB1.Image = My.Resources.Resources.MagicWaterMark
        PB1.Location = New System.Drawing.Point(15, 5)
        PB1.Margin = New System.Windows.Forms.Padding(0)
        PB1.Name = "PB1"
        PB1.Size = New System.Drawing.Size(40, 40)
        PB1.SizeMode = PictureBoxSizeMode.Zoom
        PB1.TabIndex = 18
        PB1.TabStop = False
        '
        'ScntRightBottom
        '
        ScntRightBottom.Dock = DockStyle.Fill
        ScntRightBottom.FixedPanel = FixedPanel.Panel2
        ScntRightBottom.IsSplitterFixed = True
        ScntRightBottom.Location = New System.Drawing.Point(0, 0)
        ScntRightBottom.Margin = New System.Windows.Forms.Padding(0)
        ScntRightBottom.Name = "ScntRightBottom"
        ScntRightBottom.Orientation = Orientation.Horizontal
        '
        'ScntRightBottom.Panel1
        '
        ScntRightBottom.Panel1.Controls.Add(SCrightCentre)
        '
        'ScntRightBottom.Panel2
        '
        ScntRightBottom.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ScntRightBottom.Panel2.Controls.Add(PnlCanvasFooterRight)
        ScntRightBottom.Size = New System.Drawing.Size(493, 391)
        ScntRightBottom.SplitterDistance = 331
        ScntRightBottom.TabIndex = 2
        '
        'SCrightCentre
        '
        SCrightCentre.Dock = DockStyle.Fill
        SCrightCentre.FixedPanel = FixedPanel.Panel2
        SCrightCentre.IsSplitterFixed = True
        SCrightCentre.Location = New System.Drawing.Point(0, 0)
        SCrightCentre.Margin = New System.Windows.Forms.Padding(0)
        SCrightCentre.Name = "SCrightCentre"
        '
        'SCrightCentre.Panel1
        '
        SCrightCentre.Panel1.Controls.Add(SCpictureBox)
        '
        'SCrightCentre.Panel2
        '
        SCrightCentre.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        SCrightCentre.Panel2.Controls.Add(PnlTextYpos)
        SCrightCentre.Size = New System.Drawing.Size(493, 331)
        SCrightCentre.SplitterDistance = 412
        SCrightCentre.TabIndex = 1
        '
        'SCpictureBox
        '
        SCpictureBox.Dock = DockStyle.Fill
        SCpictureBox.FixedPanel = FixedPanel.Panel1
        SCpictureBox.IsSplitterFixed = True
        SCpictureBox.Location = New System.Drawing.Point(0, 0)
        SCpictureBox.Margin = New System.Windows.Forms.Padding(0)
        SCpictureBox.Name = "SCpictureBox"
        SCpictureBox.Orientation = Orientation.Horizontal
        '
        'SCpictureBox.Panel1
        '
        SCpictureBox.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        SCpictureBox.Panel1.Controls.Add(PnlTextXpos)
        '
        'SCpictureBox.Panel2
        '
        SCpictureBox.Panel2.Controls.Add(PnlPictureBox)
        SCpictureBox.Size = New System.Drawing.Size(412, 331)
        SCpictureBox.TabIndex = 1
        '
        'PnlTextXpos
        '
        PnlTextXpos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PnlTextXpos.Controls.Add(NUDtextRight)
        PnlTextXpos.Controls.Add(LblTextDrag)
        PnlTextXpos.Controls.Add(RBtextRight)
        PnlTextXpos.Controls.Add(NUDTextLeft)
        PnlTextXpos.Controls.Add(RBtextCentreAcross)
        PnlTextXpos.Controls.Add(RBtextLeft)
        PnlTextXpos.Dock = DockStyle.Fill
        PnlTextXpos.Location = New System.Drawing.Point(0, 0)
        PnlTextXpos.Margin = New System.Windows.Forms.Padding(0)
        PnlTextXpos.Name = "PnlTextXpos"
        PnlTextXpos.Size = New System.Drawing.Size(412, 50)
        PnlTextXpos.TabIndex = 71
        '
        'NUDtextRight
        '
        NUDtextRight.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        NUDtextRight.Location = New System.Drawing.Point(369, 5)
        NUDtextRight.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDtextRight.Name = "NUDtextRight"
        NUDtextRight.Size = New System.Drawing.Size(40, 23)
        NUDtextRight.TabIndex = 60
        NUDtextRight.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LblTextDrag
        '
        LblTextDrag.AutoSize = True
        LblTextDrag.FlatStyle = FlatStyle.Flat
        LblTextDrag.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        LblTextDrag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LblTextDrag.Location = New System.Drawing.Point(11, 31)
        LblTextDrag.Name = "LblTextDrag"
        LblTextDrag.Size = New System.Drawing.Size(223, 17)
        LblTextDrag.TabIndex = 59
        LblTextDrag.Text = "Drag Mouse to Move Selected Text."
        '
        'RBtextRight
        '
        RBtextRight.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        RBtextRight.ForeColor = System.Drawing.Color.Blue
        RBtextRight.Location = New System.Drawing.Point(292, 0)
        RBtextRight.Name = "RBtextRight"
        RBtextRight.Size = New System.Drawing.Size(74, 34)
        RBtextRight.TabIndex = 12
        RBtextRight.Text = " % from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<-- Right"
        RBtextRight.UseVisualStyleBackColor = True
        '
        'NUDTextLeft
        '
        NUDTextLeft.Location = New System.Drawing.Point(3, 5)
        NUDTextLeft.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDTextLeft.Name = "NUDTextLeft"
        NUDTextLeft.Size = New System.Drawing.Size(40, 23)
        NUDTextLeft.TabIndex = 11
        '
        'RBtextCentreAcross
        '
        RBtextCentreAcross.Anchor = AnchorStyles.Top
        RBtextCentreAcross.AutoSize = True
        RBtextCentreAcross.ForeColor = System.Drawing.Color.Blue
        RBtextCentreAcross.Location = New System.Drawing.Point(176, 8)
        RBtextCentreAcross.Name = "RBtextCentreAcross"
        RBtextCentreAcross.Size = New System.Drawing.Size(98, 19)
        RBtextCentreAcross.TabIndex = 15
        RBtextCentreAcross.Text = "Centre Across"
        RBtextCentreAcross.UseVisualStyleBackColor = True
        '
        'RBtextLeft
        '
        RBtextLeft.AutoSize = True
        RBtextLeft.CheckAlign = ContentAlignment.MiddleRight
        RBtextLeft.Checked = True
        RBtextLeft.ForeColor = System.Drawing.Color.Blue
        RBtextLeft.Location = New System.Drawing.Point(45, 0)
        RBtextLeft.Name = "RBtextLeft"
        RBtextLeft.Size = New System.Drawing.Size(66, 34)
        RBtextLeft.TabIndex = 13
        RBtextLeft.TabStop = True
        RBtextLeft.Text = "% from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Left -->"
        RBtextLeft.UseVisualStyleBackColor = True
        '
        'PnlPictureBox
        '
        PnlPictureBox.AutoScroll = True
        PnlPictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PnlPictureBox.Controls.Add(PnlTabControlOriginal)
        PnlPictureBox.Controls.Add(PBmainImage)
        PnlPictureBox.Dock = DockStyle.Fill
        PnlPictureBox.Location = New System.Drawing.Point(0, 0)
        PnlPictureBox.Name = "PnlPictureBox"
        PnlPictureBox.Size = New System.Drawing.Size(412, 277)
        PnlPictureBox.TabIndex = 0
        '
        'PnlTabControlOriginal
        '
        PnlTabControlOriginal.BackColor = System.Drawing.Color.Aqua
        PnlTabControlOriginal.Controls.Add(LblDragDrop)
        PnlTabControlOriginal.Controls.Add(LblGuide1)
        PnlTabControlOriginal.Controls.Add(LstBxFileNames)
        PnlTabControlOriginal.Location = New System.Drawing.Point(15, 18)
        PnlTabControlOriginal.Name = "PnlTabControlOriginal"
        PnlTabControlOriginal.Size = New System.Drawing.Size(280, 250)
        PnlTabControlOriginal.TabIndex = 54
        PnlTabControlOriginal.Visible = False
        '
        'LblDragDrop
        '
        LblDragDrop.AutoSize = True
        LblDragDrop.BackColor = System.Drawing.Color.Aquamarine
        LblDragDrop.Font = New System.Drawing.Font("Segoe UI", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        LblDragDrop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LblDragDrop.Location = New System.Drawing.Point(30, 4)
        LblDragDrop.Name = "LblDragDrop"
        LblDragDrop.Size = New System.Drawing.Size(200, 63)
        LblDragDrop.TabIndex = 2
        LblDragDrop.Text = "Click the Browse button" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or Drag && drop Image(s) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be Watermarked here"
        LblDragDrop.TextAlign = ContentAlignment.TopCenter
        LblDragDrop.Visible = False
        '
        'LblGuide1
        '
        LblGuide1.AutoSize = True
        LblGuide1.BackColor = System.Drawing.Color.Aquamarine
        LblGuide1.Dock = DockStyle.Bottom
        LblGuide1.Font = New System.Drawing.Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        LblGuide1.ForeColor = System.Drawing.Color.Blue
        LblGuide1.Location = New System.Drawing.Point(0, 130)
        LblGuide1.Name = "LblGuide1"
        LblGuide1.Size = New System.Drawing.Size(275, 120)
        LblGuide1.TabIndex = 3
        LblGuide1.Text = resources.GetString("LblGuide1.Text")
        LblGuide1.Visible = False
        '
        'LstBxFileNames
        '
        LstBxFileNames.AllowDrop = True
        LstBxFileNames.BackColor = System.Drawing.Color.Aquamarine
        LstBxFileNames.Dock = DockStyle.Fill
        LstBxFileNames.FormattingEnabled = True
        LstBxFileNames.HorizontalScrollbar = True
        LstBxFileNames.ItemHeight = 15
        LstBxFileNames.Location = New System.Drawing.Point(0, 0)
        LstBxFileNames.Name = "LstBxFileNames"
        LstBxFileNames.Size = New System.Drawing.Size(280, 250)
        LstBxFileNames.TabIndex = 1
        LstBxFileNames.Visible = False
        '
        'PBmainImage
        '
        PBmainImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        PBmainImage.Location = New System.Drawing.Point(363, 9)
        PBmainImage.Name = "PBmainImage"
        PBmainImage.Size = New System.Drawing.Size(40, 89)
        PBmainImage.SizeMode = PictureBoxSizeMode.Zoom
        PBmainImage.TabIndex = 4
        PBmainImage.TabStop = False
        '
        'PnlTextYpos
        '
        PnlTextYpos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PnlTextYpos.Controls.Add(RBtextUp)
        PnlTextYpos.Controls.Add(RBtextCentreDown)
        PnlTextYpos.Controls.Add(NUDtextUP)
        PnlTextYpos.Controls.Add(RBtextDown)
        PnlTextYpos.Controls.Add(NUDtextDown)
        PnlTextYpos.Dock = DockStyle.Fill
        PnlTextYpos.Location = New System.Drawing.Point(0, 0)
        PnlTextYpos.Margin = New System.Windows.Forms.Padding(0)
        PnlTextYpos.Name = "PnlTextYpos"
        PnlTextYpos.Size = New System.Drawing.Size(77, 331)
        PnlTextYpos.TabIndex = 73
        '
        'RBtextUp
        '
        RBtextUp.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        RBtextUp.AutoSize = True
        RBtextUp.CheckAlign = ContentAlignment.TopCenter
        RBtextUp.ForeColor = System.Drawing.Color.Blue
        RBtextUp.Location = New System.Drawing.Point(15, 275)
        RBtextUp.Name = "RBtextUp"
        RBtextUp.Size = New System.Drawing.Size(51, 47)
        RBtextUp.TabIndex = 17
        RBtextUp.Text = "Bottom" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " % Up"
        RBtextUp.UseVisualStyleBackColor = True
        '
        'RBtextCentreDown
        '
        RBtextCentreDown.Anchor = AnchorStyles.Left
        RBtextCentreDown.AutoSize = True
        RBtextCentreDown.CheckAlign = ContentAlignment.BottomCenter
        RBtextCentreDown.ForeColor = System.Drawing.Color.Blue
        RBtextCentreDown.Location = New System.Drawing.Point(15, 153)
        RBtextCentreDown.Name = "RBtextCentreDown"
        RBtextCentreDown.Size = New System.Drawing.Size(46, 47)
        RBtextCentreDown.TabIndex = 18
        RBtextCentreDown.Text = "Centre" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Down"
        RBtextCentreDown.UseVisualStyleBackColor = True
        '
        'NUDtextUP
        '
        NUDtextUP.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NUDtextUP.Location = New System.Drawing.Point(18, 246)
        NUDtextUP.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDtextUP.Name = "NUDtextUP"
        NUDtextUP.Size = New System.Drawing.Size(40, 23)
        NUDtextUP.TabIndex = 15
        NUDtextUP.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'RBtextDown
        '
        RBtextDown.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        RBtextDown.AutoSize = True
        RBtextDown.CheckAlign = ContentAlignment.BottomCenter
        RBtextDown.Checked = True
        RBtextDown.ForeColor = System.Drawing.Color.Blue
        RBtextDown.Location = New System.Drawing.Point(14, 50)
        RBtextDown.Name = "RBtextDown"
        RBtextDown.Size = New System.Drawing.Size(44, 47)
        RBtextDown.TabIndex = 16
        RBtextDown.TabStop = True
        RBtextDown.Text = "% Top" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Down"
        RBtextDown.UseVisualStyleBackColor = True
        '
        'NUDtextDown
        '
        NUDtextDown.Location = New System.Drawing.Point(18, 103)
        NUDtextDown.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDtextDown.Name = "NUDtextDown"
        NUDtextDown.Size = New System.Drawing.Size(40, 23)
        NUDtextDown.TabIndex = 9
        '
        'PnlCanvasFooterRight
        '
        PnlCanvasFooterRight.BackColor = System.Drawing.Color.Aquamarine
        PnlCanvasFooterRight.Controls.Add(LabelNoListBoxImages)
        PnlCanvasFooterRight.Controls.Add(CBclampImageSize)
        PnlCanvasFooterRight.Controls.Add(PnlClampFinalImageSize)
        PnlCanvasFooterRight.Location = New System.Drawing.Point(0, 0)
        PnlCanvasFooterRight.Margin = New System.Windows.Forms.Padding(0)
        PnlCanvasFooterRight.Name = "PnlCanvasFooterRight"
        PnlCanvasFooterRight.Size = New System.Drawing.Size(493, 56)
        PnlCanvasFooterRight.TabIndex = 39
        '
        'LabelNoListBoxImages
        '
        LabelNoListBoxImages.AutoSize = True
        LabelNoListBoxImages.Font = New System.Drawing.Font("Segoe UI", 9.75!, FontStyle.Bold)
        LabelNoListBoxImages.ForeColor = System.Drawing.Color.Blue
        LabelNoListBoxImages.Location = New System.Drawing.Point(10, 10)
        LabelNoListBoxImages.Name = "LabelNoListBoxImages"
        LabelNoListBoxImages.Size = New System.Drawing.Size(126, 34)
        LabelNoListBoxImages.TabIndex = 57
        LabelNoListBoxImages.Text = "No Image Selected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be WaterMarked"
        '
        'CBclampImageSize
        '
        CBclampImageSize.AutoSize = True
        CBclampImageSize.CheckAlign = ContentAlignment.BottomCenter
        CBclampImageSize.ForeColor = System.Drawing.Color.Red
        CBclampImageSize.Location = New System.Drawing.Point(165, 4)
        CBclampImageSize.Name = "CBclampImageSize"
        CBclampImageSize.Size = New System.Drawing.Size(67, 48)
        CBclampImageSize.TabIndex = 56
        CBclampImageSize.Text = "Limit Final" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Image Size"
        CBclampImageSize.UseVisualStyleBackColor = True
        '
        'PnlClampFinalImageSize
        '
        PnlClampFinalImageSize.BorderStyle = BorderStyle.Fixed3D
        PnlClampFinalImageSize.Controls.Add(Label2)
        PnlClampFinalImageSize.Controls.Add(NUDimageHeightLimit)
        PnlClampFinalImageSize.Controls.Add(LblMaxImageWidth)
        PnlClampFinalImageSize.Controls.Add(NUDimageWidthLimit)
        PnlClampFinalImageSize.Location = New System.Drawing.Point(233, 0)
        PnlClampFinalImageSize.Name = "PnlClampFinalImageSize"
        PnlClampFinalImageSize.Size = New System.Drawing.Size(260, 56)
        PnlClampFinalImageSize.TabIndex = 54
        PnlClampFinalImageSize.Visible = False
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.FlatStyle = FlatStyle.Flat
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(130, 3)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(61, 45)
        Label2.TabIndex = 57
        Label2.Text = "Maximum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Image" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Height"
        '
        'NUDimageHeightLimit
        '
        NUDimageHeightLimit.Location = New System.Drawing.Point(195, 15)
        NUDimageHeightLimit.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        NUDimageHeightLimit.Minimum = New Decimal(New Integer() {64, 0, 0, 0})
        NUDimageHeightLimit.Name = "NUDimageHeightLimit"
        NUDimageHeightLimit.Size = New System.Drawing.Size(60, 23)
        NUDimageHeightLimit.TabIndex = 56
        NUDimageHeightLimit.Value = New Decimal(New Integer() {1080, 0, 0, 0})
        '
        'LblMaxImageWidth
        '
        LblMaxImageWidth.AutoSize = True
        LblMaxImageWidth.FlatStyle = FlatStyle.Flat
        LblMaxImageWidth.ForeColor = System.Drawing.Color.Blue
        LblMaxImageWidth.Location = New System.Drawing.Point(3, 3)
        LblMaxImageWidth.Name = "LblMaxImageWidth"
        LblMaxImageWidth.Size = New System.Drawing.Size(61, 45)
        LblMaxImageWidth.TabIndex = 55
        LblMaxImageWidth.Text = "Maximum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Image" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Width"
        '
        'NUDimageWidthLimit
        '
        NUDimageWidthLimit.Location = New System.Drawing.Point(68, 15)
        NUDimageWidthLimit.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        NUDimageWidthLimit.Minimum = New Decimal(New Integer() {64, 0, 0, 0})
        NUDimageWidthLimit.Name = "NUDimageWidthLimit"
        NUDimageWidthLimit.Size = New System.Drawing.Size(60, 23)
        NUDimageWidthLimit.TabIndex = 54
        NUDimageWidthLimit.Value = New Decimal(New Integer() {1920, 0, 0, 0})
        '
        'LblTxtWMname
        '
        LblTxtWMname.AutoSize = True
        LblTxtWMname.FlatStyle = FlatStyle.Flat
        LblTxtWMname.ForeColor = System.Drawing.Color.Blue
        LblTxtWMname.Location = New System.Drawing.Point(1127, 438)
        LblTxtWMname.Name = "LblTxtWMname"
        LblTxtWMname.Size = New System.Drawing.Size(100, 15)
        LblTxtWMname.TabIndex = 56
        LblTxtWMname.Text = "WaterMark Name"
        LblTxtWMname.Visible = False
        '
        'TBtextWMname
        '
        TBtextWMname.Location = New System.Drawing.Point(1234, 434)
        TBtextWMname.Margin = New System.Windows.Forms.Padding(0)
        TBtextWMname.Name = "TBtextWMname"
        TBtextWMname.Size = New System.Drawing.Size(169, 23)
        TBtextWMname.TabIndex = 4
        TBtextWMname.Text = "A WM Name to Remember"
        TBtextWMname.Visible = False
        '
        'CBincludeImageWM
        '
        CBincludeImageWM.AutoSize = True
        CBincludeImageWM.CheckAlign = ContentAlignment.BottomCenter
        CBincludeImageWM.Checked = True
        CBincludeImageWM.CheckState = CheckState.Checked
        CBincludeImageWM.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        CBincludeImageWM.ForeColor = System.Drawing.Color.Red
        CBincludeImageWM.ImageAlign = ContentAlignment.BottomCenter
        CBincludeImageWM.Location = New System.Drawing.Point(169, 6)
        CBincludeImageWM.Name = "CBincludeImageWM"
        CBincludeImageWM.Size = New System.Drawing.Size(55, 44)
        CBincludeImageWM.TabIndex = 39
        CBincludeImageWM.Text = "   Use" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This WM"
        CBincludeImageWM.UseVisualStyleBackColor = True
        '
        'PnlImageXpos
        '
        PnlImageXpos.BackColor = System.Drawing.Color.PapayaWhip
        PnlImageXpos.Controls.Add(NUDimageRight)
        PnlImageXpos.Controls.Add(LblImageDrag)
        PnlImageXpos.Controls.Add(RBimageRight)
        PnlImageXpos.Controls.Add(NUDimageLeft)
        PnlImageXpos.Controls.Add(RBimageCentreAcross)
        PnlImageXpos.Controls.Add(RBimageLeft)
        PnlImageXpos.Location = New System.Drawing.Point(644, 588)
        PnlImageXpos.Margin = New System.Windows.Forms.Padding(0)
        PnlImageXpos.Name = "PnlImageXpos"
        PnlImageXpos.Size = New System.Drawing.Size(412, 50)
        PnlImageXpos.TabIndex = 73
        '
        'NUDimageRight
        '
        NUDimageRight.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        NUDimageRight.Location = New System.Drawing.Point(369, 5)
        NUDimageRight.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDimageRight.Name = "NUDimageRight"
        NUDimageRight.Size = New System.Drawing.Size(40, 23)
        NUDimageRight.TabIndex = 60
        NUDimageRight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'LblImageDrag
        '
        LblImageDrag.AutoSize = True
        LblImageDrag.FlatStyle = FlatStyle.Flat
        LblImageDrag.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        LblImageDrag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LblImageDrag.Location = New System.Drawing.Point(22, 31)
        LblImageDrag.Name = "LblImageDrag"
        LblImageDrag.Size = New System.Drawing.Size(207, 15)
        LblImageDrag.TabIndex = 59
        LblImageDrag.Text = "Drag Mouse to Move Selected Image."
        '
        'RBimageRight
        '
        RBimageRight.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        RBimageRight.ForeColor = System.Drawing.Color.Blue
        RBimageRight.Location = New System.Drawing.Point(292, 0)
        RBimageRight.Name = "RBimageRight"
        RBimageRight.Size = New System.Drawing.Size(74, 34)
        RBimageRight.TabIndex = 12
        RBimageRight.Text = " % from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<-- Right"
        RBimageRight.UseVisualStyleBackColor = True
        '
        'NUDimageLeft
        '
        NUDimageLeft.Location = New System.Drawing.Point(3, 5)
        NUDimageLeft.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDimageLeft.Name = "NUDimageLeft"
        NUDimageLeft.Size = New System.Drawing.Size(40, 23)
        NUDimageLeft.TabIndex = 11
        NUDimageLeft.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'RBimageCentreAcross
        '
        RBimageCentreAcross.Anchor = AnchorStyles.Top
        RBimageCentreAcross.AutoSize = True
        RBimageCentreAcross.ForeColor = System.Drawing.Color.Blue
        RBimageCentreAcross.Location = New System.Drawing.Point(176, 8)
        RBimageCentreAcross.Name = "RBimageCentreAcross"
        RBimageCentreAcross.Size = New System.Drawing.Size(98, 19)
        RBimageCentreAcross.TabIndex = 15
        RBimageCentreAcross.Text = "Centre Across"
        RBimageCentreAcross.UseVisualStyleBackColor = True
        '
        'RBimageLeft
        '
        RBimageLeft.AutoSize = True
        RBimageLeft.CheckAlign = ContentAlignment.MiddleRight
        RBimageLeft.Checked = True
        RBimageLeft.ForeColor = System.Drawing.Color.Blue
        RBimageLeft.Location = New System.Drawing.Point(45, 0)
        RBimageLeft.Name = "RBimageLeft"
        RBimageLeft.Size = New System.Drawing.Size(66, 34)
        RBimageLeft.TabIndex = 13
        RBimageLeft.TabStop = True
        RBimageLeft.Text = "% from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Left -->"
        RBimageLeft.UseVisualStyleBackColor = True
        '
        'PnlImageYpos
        '
        PnlImageYpos.BackColor = System.Drawing.Color.PapayaWhip
        PnlImageYpos.Controls.Add(RBimageBottomUp)
        PnlImageYpos.Controls.Add(RBimageCentreDown)
        PnlImageYpos.Controls.Add(NUDimageBottomUp)
        PnlImageYpos.Controls.Add(RBimageTopDown)
        PnlImageYpos.Controls.Add(NUDimageTopDown)
        PnlImageYpos.Location = New System.Drawing.Point(1424, 14)
        PnlImageYpos.Margin = New System.Windows.Forms.Padding(0)
        PnlImageYpos.Name = "PnlImageYpos"
        PnlImageYpos.Size = New System.Drawing.Size(77, 331)
        PnlImageYpos.TabIndex = 74
        '
        'RBimageBottomUp
        '
        RBimageBottomUp.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        RBimageBottomUp.AutoSize = True
        RBimageBottomUp.CheckAlign = ContentAlignment.TopCenter
        RBimageBottomUp.ForeColor = System.Drawing.Color.Blue
        RBimageBottomUp.Location = New System.Drawing.Point(15, 275)
        RBimageBottomUp.Name = "RBimageBottomUp"
        RBimageBottomUp.Size = New System.Drawing.Size(51, 47)
        RBimageBottomUp.TabIndex = 17
        RBimageBottomUp.Text = "Bottom" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " % Up"
        RBimageBottomUp.UseVisualStyleBackColor = True
        '
        'RBimageCentreDown
        '
        RBimageCentreDown.Anchor = AnchorStyles.Left
        RBimageCentreDown.AutoSize = True
        RBimageCentreDown.CheckAlign = ContentAlignment.BottomCenter
        RBimageCentreDown.ForeColor = System.Drawing.Color.Blue
        RBimageCentreDown.Location = New System.Drawing.Point(15, 153)
        RBimageCentreDown.Name = "RBimageCentreDown"
        RBimageCentreDown.Size = New System.Drawing.Size(46, 47)
        RBimageCentreDown.TabIndex = 18
        RBimageCentreDown.Text = "Centre" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Down"
        RBimageCentreDown.UseVisualStyleBackColor = True
        '
        'NUDimageBottomUp
        '
        NUDimageBottomUp.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NUDimageBottomUp.Location = New System.Drawing.Point(18, 246)
        NUDimageBottomUp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDimageBottomUp.Name = "NUDimageBottomUp"
        NUDimageBottomUp.Size = New System.Drawing.Size(40, 23)
        NUDimageBottomUp.TabIndex = 15
        NUDimageBottomUp.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'RBimageTopDown
        '
        RBimageTopDown.AutoSize = True
        RBimageTopDown.CheckAlign = ContentAlignment.BottomCenter
        RBimageTopDown.Checked = True
        RBimageTopDown.ForeColor = System.Drawing.Color.Blue
        RBimageTopDown.Location = New System.Drawing.Point(15, 50)
        RBimageTopDown.Name = "RBimageTopDown"
        RBimageTopDown.Size = New System.Drawing.Size(44, 47)
        RBimageTopDown.TabIndex = 16
        RBimageTopDown.TabStop = True
        RBimageTopDown.Text = "% Top" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Down"
        RBimageTopDown.UseVisualStyleBackColor = True
        '
        'NUDimageTopDown
        '
        NUDimageTopDown.Location = New System.Drawing.Point(18, 103)
        NUDimageTopDown.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDimageTopDown.Name = "NUDimageTopDown"
        NUDimageTopDown.Size = New System.Drawing.Size(40, 23)
        NUDimageTopDown.TabIndex = 9
        NUDimageTopDown.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'LblRoundCorners
        '
        LblRoundCorners.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        LblRoundCorners.AutoSize = True
        LblRoundCorners.FlatStyle = FlatStyle.Flat
        LblRoundCorners.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        LblRoundCorners.ForeColor = System.Drawing.Color.Blue
        LblRoundCorners.Location = New System.Drawing.Point(3, 10)
        LblRoundCorners.Name = "LblRoundCorners"
        LblRoundCorners.Size = New System.Drawing.Size(54, 26)
        LblRoundCorners.TabIndex = 52
        LblRoundCorners.Text = "% Round" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Corners"
        '
        'NUDinsetRoundCorners
        '
        NUDinsetRoundCorners.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NUDinsetRoundCorners.Location = New System.Drawing.Point(60, 13)
        NUDinsetRoundCorners.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDinsetRoundCorners.Name = "NUDinsetRoundCorners"
        NUDinsetRoundCorners.Size = New System.Drawing.Size(43, 23)
        NUDinsetRoundCorners.TabIndex = 19
        '
        'PnlInsetFooterLeft
        '
        PnlInsetFooterLeft.BackColor = System.Drawing.Color.PapayaWhip
        PnlInsetFooterLeft.Controls.Add(BtnRemoveImageWM)
        PnlInsetFooterLeft.Controls.Add(PnlRoundCorners)
        PnlInsetFooterLeft.Controls.Add(CBincludeImageWM)
        PnlInsetFooterLeft.Controls.Add(BtnBrowseImageWaterMark)
        PnlInsetFooterLeft.Location = New System.Drawing.Point(312, 459)
        PnlInsetFooterLeft.Margin = New System.Windows.Forms.Padding(0)
        PnlInsetFooterLeft.Name = "PnlInsetFooterLeft"
        PnlInsetFooterLeft.Size = New System.Drawing.Size(300, 56)
        PnlInsetFooterLeft.TabIndex = 64
        '
        'BtnRemoveImageWM
        '
        BtnRemoveImageWM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        BtnRemoveImageWM.ForeColor = System.Drawing.Color.Blue
        BtnRemoveImageWM.Location = New System.Drawing.Point(227, 9)
        BtnRemoveImageWM.Name = "BtnRemoveImageWM"
        BtnRemoveImageWM.Size = New System.Drawing.Size(69, 39)
        BtnRemoveImageWM.TabIndex = 54
        BtnRemoveImageWM.Text = "Remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Selected"
        BtnRemoveImageWM.UseVisualStyleBackColor = False
        BtnRemoveImageWM.Visible = False
        '
        'PnlRoundCorners
        '
        PnlRoundCorners.Controls.Add(LblRoundCorners)
        PnlRoundCorners.Controls.Add(NUDinsetRoundCorners)
        PnlRoundCorners.Location = New System.Drawing.Point(60, 3)
        PnlRoundCorners.Name = "PnlRoundCorners"
        PnlRoundCorners.Size = New System.Drawing.Size(108, 50)
        PnlRoundCorners.TabIndex = 53
        '
        'BtnBrowseImageWaterMark
        '
        BtnBrowseImageWaterMark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        BtnBrowseImageWaterMark.ForeColor = System.Drawing.Color.Blue
        BtnBrowseImageWaterMark.Location = New System.Drawing.Point(3, 8)
        BtnBrowseImageWaterMark.Name = "BtnBrowseImageWaterMark"
        BtnBrowseImageWaterMark.Size = New System.Drawing.Size(54, 40)
        BtnBrowseImageWaterMark.TabIndex = 43
        BtnBrowseImageWaterMark.Text = "Browse" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Image"
        BtnBrowseImageWaterMark.UseVisualStyleBackColor = False
        '
        'ListBoxWaterMarkImages
        '
        ListBoxWaterMarkImages.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        ListBoxWaterMarkImages.Enabled = False
        ListBoxWaterMarkImages.FormattingEnabled = True
        ListBoxWaterMarkImages.HorizontalScrollbar = True
        ListBoxWaterMarkImages.ItemHeight = 15
        ListBoxWaterMarkImages.Location = New System.Drawing.Point(1313, 376)
        ListBoxWaterMarkImages.Name = "ListBoxWaterMarkImages"
        ListBoxWaterMarkImages.RightToLeft = System.Windows.Forms.RightToLeft.No
        ListBoxWaterMarkImages.Size = New System.Drawing.Size(89, 49)
        ListBoxWaterMarkImages.TabIndex = 75
        ListBoxWaterMarkImages.Visible = False
        '
        'LblLoadWaitMessage
        '
        LblLoadWaitMessage.AutoSize = True
        LblLoadWaitMessage.BackColor = System.Drawing.Color.Aquamarine
        LblLoadWaitMessage.Font = New System.Drawing.Font("Segoe UI", 21.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        LblLoadWaitMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LblLoadWaitMessage.Location = New System.Drawing.Point(6, 522)
        LblLoadWaitMessage.Name = "LblLoadWaitMessage"
        LblLoadWaitMessage.Size = New System.Drawing.Size(207, 80)
        LblLoadWaitMessage.TabIndex = 76
        LblLoadWaitMessage.Text = "Initialising" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please Wait ..."
        LblLoadWaitMessage.TextAlign = ContentAlignment.MiddleCenter
        LblLoadWaitMessage.Visible = False
        '
        'PnlOutlineText
        '
        PnlOutlineText.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PnlOutlineText.Controls.Add(PnlTextOutlineColor)
        PnlOutlineText.Controls.Add(LblRoundOutlineCorners)
        PnlOutlineText.Controls.Add(CBtextOutlineColor)
        PnlOutlineText.Controls.Add(NUDTextOutlineCorners)
        PnlOutlineText.Location = New System.Drawing.Point(529, 525)
        PnlOutlineText.Margin = New System.Windows.Forms.Padding(0)
        PnlOutlineText.Name = "PnlOutlineText"
        PnlOutlineText.Size = New System.Drawing.Size(100, 55)
        PnlOutlineText.TabIndex = 77
        '
        'PnlTextOutlineColor
        '
        PnlTextOutlineColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        PnlTextOutlineColor.BorderStyle = BorderStyle.Fixed3D
        PnlTextOutlineColor.Location = New System.Drawing.Point(60, 0)
        PnlTextOutlineColor.Name = "PnlTextOutlineColor"
        PnlTextOutlineColor.Size = New System.Drawing.Size(40, 25)
        PnlTextOutlineColor.TabIndex = 78
        PnlTextOutlineColor.Visible = False
        '
        'LblRoundOutlineCorners
        '
        LblRoundOutlineCorners.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        LblRoundOutlineCorners.AutoSize = True
        LblRoundOutlineCorners.FlatStyle = FlatStyle.Flat
        LblRoundOutlineCorners.Font = New System.Drawing.Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        LblRoundOutlineCorners.ForeColor = System.Drawing.Color.Blue
        LblRoundOutlineCorners.Location = New System.Drawing.Point(2, 27)
        LblRoundOutlineCorners.Name = "LblRoundOutlineCorners"
        LblRoundOutlineCorners.Size = New System.Drawing.Size(54, 26)
        LblRoundOutlineCorners.TabIndex = 62
        LblRoundOutlineCorners.Text = "% Round" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Corners"
        '
        'CBtextOutlineColor
        '
        CBtextOutlineColor.AutoSize = True
        CBtextOutlineColor.CheckAlign = ContentAlignment.MiddleRight
        CBtextOutlineColor.ForeColor = System.Drawing.Color.Blue
        CBtextOutlineColor.ImageAlign = ContentAlignment.BottomCenter
        CBtextOutlineColor.Location = New System.Drawing.Point(0, 5)
        CBtextOutlineColor.Name = "CBtextOutlineColor"
        CBtextOutlineColor.Size = New System.Drawing.Size(55, 19)
        CBtextOutlineColor.TabIndex = 61
        CBtextOutlineColor.Text = "Color"
        CBtextOutlineColor.UseVisualStyleBackColor = True
        '
        'NUDTextOutlineCorners
        '
        NUDTextOutlineCorners.Location = New System.Drawing.Point(60, 29)
        NUDTextOutlineCorners.Margin = New System.Windows.Forms.Padding(0)
        NUDTextOutlineCorners.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        NUDTextOutlineCorners.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NUDTextOutlineCorners.Name = "NUDTextOutlineCorners"
        NUDTextOutlineCorners.Size = New System.Drawing.Size(38, 23)
        NUDTextOutlineCorners.TabIndex = 48
        NUDTextOutlineCorners.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Button3
        '
        Button3.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Button3.ForeColor = System.Drawing.Color.Blue
        Button3.Location = New System.Drawing.Point(1290, 18)
        Button3.Name = "Button3"
        Button3.Size = New System.Drawing.Size(71, 23)
        Button3.TabIndex = 42
        Button3.Text = "Refresh"
        Button3.UseVisualStyleBackColor = False
        '
        'PnlInsetFooterRight
        '
        PnlInsetFooterRight.BackColor = System.Drawing.Color.PapayaWhip
        PnlInsetFooterRight.Controls.Add(Button3)
    End Sub
End Class
