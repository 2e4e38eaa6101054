Imports System.IO
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports System.ComponentModel

Partial Public Class Form1

    Inherits Form


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.LblProgressMsg.TabIndex = 50
        Me.LblProgressMsg.Text = "Image 1 of 50"
        '
        'LblProgressPnl
        '
        Me.LblProgressPnl.AutoSize = True
        Me.LblProgressPnl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblProgressPnl.ForeColor = System.Drawing.Color.Blue
        Me.LblProgressPnl.Location = New System.Drawing.Point(3, 4)
        Me.LblProgressPnl.Name = "LblProgressPnl"
        Me.LblProgressPnl.Size = New System.Drawing.Size(88, 15)
        Me.LblProgressPnl.TabIndex = 49
        Me.LblProgressPnl.Text = "WaterMarking"
        '
        'PnlProgressMax
        '
        Me.PnlProgressMax.BackColor = System.Drawing.Color.Red
        Me.PnlProgressMax.Controls.Add(Me.PnlProgressNow)
        Me.PnlProgressMax.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlProgressMax.Location = New System.Drawing.Point(0, 24)
        Me.PnlProgressMax.Name = "PnlProgressMax"
        Me.PnlProgressMax.Size = New System.Drawing.Size(230, 10)
        Me.PnlProgressMax.TabIndex = 48
        '
        'PnlProgressNow
        '
        Me.PnlProgressNow.BackColor = System.Drawing.Color.Lime
        Me.PnlProgressNow.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlProgressNow.Location = New System.Drawing.Point(0, 0)
        Me.PnlProgressNow.Name = "PnlProgressNow"
        Me.PnlProgressNow.Size = New System.Drawing.Size(128, 10)
        Me.PnlProgressNow.TabIndex = 49
        '
        'BtnSaveAllWaterMarkedImages
        '
        Me.BtnSaveAllWaterMarkedImages.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnSaveAllWaterMarkedImages.ForeColor = System.Drawing.Color.Blue
        Me.BtnSaveAllWaterMarkedImages.Location = New System.Drawing.Point(100, 8)
        Me.BtnSaveAllWaterMarkedImages.Name = "BtnSaveAllWaterMarkedImages"
        Me.BtnSaveAllWaterMarkedImages.Size = New System.Drawing.Size(76, 40)
        Me.BtnSaveAllWaterMarkedImages.TabIndex = 46
        Me.BtnSaveAllWaterMarkedImages.Text = "WaterMark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "All Images"
        Me.BtnSaveAllWaterMarkedImages.UseVisualStyleBackColor = False
        '
        'BtnSaveOneWaterMarkedImage
        '
        Me.BtnSaveOneWaterMarkedImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnSaveOneWaterMarkedImage.ForeColor = System.Drawing.Color.Blue
        Me.BtnSaveOneWaterMarkedImage.Location = New System.Drawing.Point(415, 8)
        Me.BtnSaveOneWaterMarkedImage.Name = "BtnSaveOneWaterMarkedImage"
        Me.BtnSaveOneWaterMarkedImage.Size = New System.Drawing.Size(75, 40)
        Me.BtnSaveOneWaterMarkedImage.TabIndex = 45
        Me.BtnSaveOneWaterMarkedImage.Text = "WaterMark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This Image"
        Me.BtnSaveOneWaterMarkedImage.UseVisualStyleBackColor = False
        '
        'CBremoveOriginalOnceWaterMarked
        '
        Me.CBremoveOriginalOnceWaterMarked.AutoSize = True
        Me.CBremoveOriginalOnceWaterMarked.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CBremoveOriginalOnceWaterMarked.Checked = True
        Me.CBremoveOriginalOnceWaterMarked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBremoveOriginalOnceWaterMarked.ForeColor = System.Drawing.Color.Red
        Me.CBremoveOriginalOnceWaterMarked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CBremoveOriginalOnceWaterMarked.Location = New System.Drawing.Point(85, 4)
        Me.CBremoveOriginalOnceWaterMarked.Name = "CBremoveOriginalOnceWaterMarked"
        Me.CBremoveOriginalOnceWaterMarked.Size = New System.Drawing.Size(83, 48)
        Me.CBremoveOriginalOnceWaterMarked.TabIndex = 47
        Me.CBremoveOriginalOnceWaterMarked.Text = "Remove WM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Saved Images"
        Me.CBremoveOriginalOnceWaterMarked.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CBremoveOriginalOnceWaterMarked.UseVisualStyleBackColor = True
        '
        'PnlTextFooterRight
        '
        Me.PnlTextFooterRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlTextFooterRight.Controls.Add(Me.PnlTextSize)
        Me.PnlTextFooterRight.Controls.Add(Me.LblTxtComboHeightWidth)
        Me.PnlTextFooterRight.Controls.Add(Me.PnlTextWMbgSelection)
        Me.PnlTextFooterRight.Controls.Add(Me.PnlTextWMfont)
        Me.PnlTextFooterRight.Controls.Add(Me.CmbBxTextHeightWidth)
        Me.PnlTextFooterRight.Location = New System.Drawing.Point(805, 314)
        Me.PnlTextFooterRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlTextFooterRight.Name = "PnlTextFooterRight"
        Me.PnlTextFooterRight.Size = New System.Drawing.Size(493, 56)
        Me.PnlTextFooterRight.TabIndex = 67
        '
        'PnlTextSize
        '
        Me.PnlTextSize.Controls.Add(Me.Label5)
        Me.PnlTextSize.Controls.Add(Me.NumericUpDown4)
        Me.PnlTextSize.Location = New System.Drawing.Point(285, 1)
        Me.PnlTextSize.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlTextSize.Name = "PnlTextSize"
        Me.PnlTextSize.Size = New System.Drawing.Size(47, 55)
        Me.PnlTextSize.TabIndex = 59
        Me.PnlTextSize.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 30)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Size" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pixels"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.DecimalPlaces = 1
        Me.NumericUpDown4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NumericUpDown4.Location = New System.Drawing.Point(0, 32)
        Me.NumericUpDown4.Margin = New System.Windows.Forms.Padding(0)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {199, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {60, 0, 0, 65536})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(47, 23)
        Me.NumericUpDown4.TabIndex = 78
        Me.NumericUpDown4.Value = New Decimal(New Integer() {199, 0, 0, 0})
        '
        'LblTxtComboHeightWidth
        '
        Me.LblTxtComboHeightWidth.AutoSize = True
        Me.LblTxtComboHeightWidth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblTxtComboHeightWidth.ForeColor = System.Drawing.Color.Blue
        Me.LblTxtComboHeightWidth.Location = New System.Drawing.Point(219, 14)
        Me.LblTxtComboHeightWidth.Name = "LblTxtComboHeightWidth"
        Me.LblTxtComboHeightWidth.Size = New System.Drawing.Size(51, 15)
        Me.LblTxtComboHeightWidth.TabIndex = 58
        Me.LblTxtComboHeightWidth.Text = "Text Size"
        '
        'PnlTextWMbgSelection
        '
        Me.PnlTextWMbgSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlTextWMbgSelection.Controls.Add(Me.CBshowAllImageWMs)
        Me.PnlTextWMbgSelection.Controls.Add(Me.LblTextShowAll)
        Me.PnlTextWMbgSelection.Controls.Add(Me.CBShowAllCheckedTextWMs)
        Me.PnlTextWMbgSelection.Controls.Add(Me.PnlTxtBGcolor)
        Me.PnlTextWMbgSelection.Controls.Add(Me.BtnNextTextCanvas)
        Me.PnlTextWMbgSelection.Controls.Add(Me.BtnPreviousTextCanvas)
        Me.PnlTextWMbgSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlTextWMbgSelection.Location = New System.Drawing.Point(0, 0)
        Me.PnlTextWMbgSelection.Name = "PnlTextWMbgSelection"
        Me.PnlTextWMbgSelection.Size = New System.Drawing.Size(206, 56)
        Me.PnlTextWMbgSelection.TabIndex = 56
        '
        'CBshowAllImageWMs
        '
        Me.CBshowAllImageWMs.AutoSize = True
        Me.CBshowAllImageWMs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBshowAllImageWMs.ForeColor = System.Drawing.Color.Blue
        Me.CBshowAllImageWMs.Location = New System.Drawing.Point(25, 35)
        Me.CBshowAllImageWMs.Name = "CBshowAllImageWMs"
        Me.CBshowAllImageWMs.Size = New System.Drawing.Size(64, 19)
        Me.CBshowAllImageWMs.TabIndex = 60
        Me.CBshowAllImageWMs.Text = "Images"
        Me.CBshowAllImageWMs.UseVisualStyleBackColor = True
        '
        'LblTextShowAll
        '
        Me.LblTextShowAll.AutoSize = True
        Me.LblTextShowAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblTextShowAll.ForeColor = System.Drawing.Color.Red
        Me.LblTextShowAll.Location = New System.Drawing.Point(90, 36)
        Me.LblTextShowAll.Name = "LblTextShowAll"
        Me.LblTextShowAll.Size = New System.Drawing.Size(53, 15)
        Me.LblTextShowAll.TabIndex = 59
        Me.LblTextShowAll.Text = "Show All"
        '
        'CBShowAllCheckedTextWMs
        '
        Me.CBShowAllCheckedTextWMs.AutoSize = True
        Me.CBShowAllCheckedTextWMs.ForeColor = System.Drawing.Color.Blue
        Me.CBShowAllCheckedTextWMs.Location = New System.Drawing.Point(145, 35)
        Me.CBShowAllCheckedTextWMs.Name = "CBShowAllCheckedTextWMs"
        Me.CBShowAllCheckedTextWMs.Size = New System.Drawing.Size(52, 19)
        Me.CBShowAllCheckedTextWMs.TabIndex = 58
        Me.CBShowAllCheckedTextWMs.Text = "Texts"
        Me.CBShowAllCheckedTextWMs.UseVisualStyleBackColor = True
        '
        'PnlTxtBGcolor
        '
        Me.PnlTxtBGcolor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlTxtBGcolor.Controls.Add(Me.PnlTextCanvasColor)
        Me.PnlTxtBGcolor.Controls.Add(Me.CBtextCanvasColor)
        Me.PnlTxtBGcolor.Location = New System.Drawing.Point(39, 0)
        Me.PnlTxtBGcolor.Name = "PnlTxtBGcolor"
        Me.PnlTxtBGcolor.Size = New System.Drawing.Size(135, 35)
        Me.PnlTxtBGcolor.TabIndex = 57
        '
        'PnlTextCanvasColor
        '
        Me.PnlTextCanvasColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PnlTextCanvasColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlTextCanvasColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlTextCanvasColor.Location = New System.Drawing.Point(0, 0)
        Me.PnlTextCanvasColor.Name = "PnlTextCanvasColor"
        Me.PnlTextCanvasColor.Size = New System.Drawing.Size(31, 35)
        Me.PnlTextCanvasColor.TabIndex = 56
        Me.PnlTextCanvasColor.Visible = False
        '
        'CBtextCanvasColor
        '
        Me.CBtextCanvasColor.AutoSize = True
        Me.CBtextCanvasColor.ForeColor = System.Drawing.Color.Blue
        Me.CBtextCanvasColor.Location = New System.Drawing.Point(37, 1)
        Me.CBtextCanvasColor.Name = "CBtextCanvasColor"
        Me.CBtextCanvasColor.Size = New System.Drawing.Size(91, 34)
        Me.CBtextCanvasColor.TabIndex = 45
        Me.CBtextCanvasColor.Text = "     Color" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BackGround"
        Me.CBtextCanvasColor.UseVisualStyleBackColor = True
        Me.CBtextCanvasColor.Visible = False
        '
        'BtnNextTextCanvas
        '
        Me.BtnNextTextCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnNextTextCanvas.BackgroundImage = CType(resources.GetObject("BtnNextTextCanvas.BackgroundImage"), System.Drawing.Image)
        Me.BtnNextTextCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnNextTextCanvas.Location = New System.Drawing.Point(178, 3)
        Me.BtnNextTextCanvas.Name = "BtnNextTextCanvas"
        Me.BtnNextTextCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnNextTextCanvas.TabIndex = 54
        Me.BtnNextTextCanvas.UseVisualStyleBackColor = False
        '
        'BtnPreviousTextCanvas
        '
        Me.BtnPreviousTextCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnPreviousTextCanvas.BackgroundImage = CType(resources.GetObject("BtnPreviousTextCanvas.BackgroundImage"), System.Drawing.Image)
        Me.BtnPreviousTextCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnPreviousTextCanvas.Location = New System.Drawing.Point(5, 3)
        Me.BtnPreviousTextCanvas.Name = "BtnPreviousTextCanvas"
        Me.BtnPreviousTextCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnPreviousTextCanvas.TabIndex = 55
        Me.BtnPreviousTextCanvas.UseVisualStyleBackColor = False
        '
        'PnlTextWMfont
        '
        Me.PnlTextWMfont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlTextWMfont.Controls.Add(Me.BtnEditTextSampleFont)
        Me.PnlTextWMfont.Controls.Add(Me.LblTextFontSample)
        Me.PnlTextWMfont.Location = New System.Drawing.Point(330, 2)
        Me.PnlTextWMfont.Name = "PnlTextWMfont"
        Me.PnlTextWMfont.Size = New System.Drawing.Size(160, 52)
        Me.PnlTextWMfont.TabIndex = 39
        '
        'BtnEditTextSampleFont
        '
        Me.BtnEditTextSampleFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnEditTextSampleFont.ForeColor = System.Drawing.Color.Blue
        Me.BtnEditTextSampleFont.Location = New System.Drawing.Point(36, 0)
        Me.BtnEditTextSampleFont.Name = "BtnEditTextSampleFont"
        Me.BtnEditTextSampleFont.Size = New System.Drawing.Size(71, 23)
        Me.BtnEditTextSampleFont.TabIndex = 37
        Me.BtnEditTextSampleFont.Text = "Edit Font"
        Me.BtnEditTextSampleFont.UseVisualStyleBackColor = False
        '
        'LblTextFontSample
        '
        Me.LblTextFontSample.AutoSize = True
        Me.LblTextFontSample.Font = New System.Drawing.Font("Segoe UI", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTextFontSample.ForeColor = System.Drawing.Color.Blue
        Me.LblTextFontSample.Location = New System.Drawing.Point(5, 21)
        Me.LblTextFontSample.Name = "LblTextFontSample"
        Me.LblTextFontSample.Size = New System.Drawing.Size(121, 25)
        Me.LblTextFontSample.TabIndex = 41
        Me.LblTextFontSample.Text = "Sample Font"
        '
        'CmbBxTextHeightWidth
        '
        Me.CmbBxTextHeightWidth.FormattingEnabled = True
        Me.CmbBxTextHeightWidth.Items.AddRange(New Object() {"% Width", "% Height", "% Auto"})
        Me.CmbBxTextHeightWidth.Location = New System.Drawing.Point(208, 32)
        Me.CmbBxTextHeightWidth.Name = "CmbBxTextHeightWidth"
        Me.CmbBxTextHeightWidth.Size = New System.Drawing.Size(76, 23)
        Me.CmbBxTextHeightWidth.TabIndex = 57
        '
        'SCoptions
        '
        Me.SCoptions.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SCoptions.Location = New System.Drawing.Point(805, 14)
        Me.SCoptions.Name = "SCoptions"
        Me.SCoptions.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SCoptions.Panel1
        '
        Me.SCoptions.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SCoptions.Panel1.Controls.Add(Me.CBseparateQualitySaveFolders)
        Me.SCoptions.Panel1.Controls.Add(Me.LblSaveFolderTitle)
        Me.SCoptions.Panel1.Controls.Add(Me.LblChangeSaveFolder)
        Me.SCoptions.Panel1.Controls.Add(Me.TBsaveFolder)
        '
        'SCoptions.Panel2
        '
        Me.SCoptions.Panel2.Controls.Add(Me.Panel3)
        Me.SCoptions.Size = New System.Drawing.Size(591, 293)
        Me.SCoptions.SplitterDistance = 82
        Me.SCoptions.TabIndex = 66
        Me.SCoptions.Visible = False
        '
        'CBseparateQualitySaveFolders
        '
        Me.CBseparateQualitySaveFolders.AutoSize = True
        Me.CBseparateQualitySaveFolders.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CBseparateQualitySaveFolders.Checked = True
        Me.CBseparateQualitySaveFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBseparateQualitySaveFolders.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBseparateQualitySaveFolders.ForeColor = System.Drawing.Color.Blue
        Me.CBseparateQualitySaveFolders.Location = New System.Drawing.Point(495, 15)
        Me.CBseparateQualitySaveFolders.Name = "CBseparateQualitySaveFolders"
        Me.CBseparateQualitySaveFolders.Size = New System.Drawing.Size(84, 52)
        Me.CBseparateQualitySaveFolders.TabIndex = 60
        Me.CBseparateQualitySaveFolders.Text = "Add Quality" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sub-Folders"
        Me.CBseparateQualitySaveFolders.UseVisualStyleBackColor = True
        Me.CBseparateQualitySaveFolders.Visible = False
        '
        'LblSaveFolderTitle
        '
        Me.LblSaveFolderTitle.AutoSize = True
        Me.LblSaveFolderTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblSaveFolderTitle.ForeColor = System.Drawing.Color.Red
        Me.LblSaveFolderTitle.Location = New System.Drawing.Point(12, 11)
        Me.LblSaveFolderTitle.Name = "LblSaveFolderTitle"
        Me.LblSaveFolderTitle.Size = New System.Drawing.Size(290, 21)
        Me.LblSaveFolderTitle.TabIndex = 26
        Me.LblSaveFolderTitle.Text = "Save Folder for WaterMarked Images"
        '
        'LblChangeSaveFolder
        '
        Me.LblChangeSaveFolder.AutoSize = True
        Me.LblChangeSaveFolder.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LblChangeSaveFolder.ForeColor = System.Drawing.Color.Blue
        Me.LblChangeSaveFolder.Location = New System.Drawing.Point(340, 18)
        Me.LblChangeSaveFolder.Name = "LblChangeSaveFolder"
        Me.LblChangeSaveFolder.Size = New System.Drawing.Size(147, 17)
        Me.LblChangeSaveFolder.TabIndex = 28
        Me.LblChangeSaveFolder.Text = "Click to Change Folder"
        '
        'TBsaveFolder
        '
        Me.TBsaveFolder.Location = New System.Drawing.Point(12, 44)
        Me.TBsaveFolder.Name = "TBsaveFolder"
        Me.TBsaveFolder.ReadOnly = True
        Me.TBsaveFolder.Size = New System.Drawing.Size(475, 23)
        Me.TBsaveFolder.TabIndex = 27
        Me.TBsaveFolder.Text = "C:\PelmeNix\MagicWaterMark\"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.SCoptionsPnl2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(591, 207)
        Me.Panel3.TabIndex = 0
        '
        'SCoptionsPnl2
        '
        Me.SCoptionsPnl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SCoptionsPnl2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SCoptionsPnl2.Location = New System.Drawing.Point(0, 0)
        Me.SCoptionsPnl2.Name = "SCoptionsPnl2"
        Me.SCoptionsPnl2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SCoptionsPnl2.Panel1
        '
        Me.SCoptionsPnl2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.LblNewFolderCreation)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.LblFilesNotOverWritten)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.PnlPrefixSuffixStartNo)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.LblFileNamesTitle)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.LblSuffix)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.CBaddPrefixNumber)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.LblPrefix)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.TBprefix)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.RBcustomName)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.CBaddSuffixNumber)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.RBoriginalName)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.TBsuffix)
        Me.SCoptionsPnl2.Panel1.Controls.Add(Me.TBcustomName)
        '
        'SCoptionsPnl2.Panel2
        '
        Me.SCoptionsPnl2.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SCoptionsPnl2.Panel2.Controls.Add(Me.CBhideTransparent)
        Me.SCoptionsPnl2.Panel2.Controls.Add(Me.BtnCancelOptions)
        Me.SCoptionsPnl2.Panel2.Controls.Add(Me.BtnSaveOptions)
        Me.SCoptionsPnl2.Size = New System.Drawing.Size(591, 207)
        Me.SCoptionsPnl2.SplitterDistance = 165
        Me.SCoptionsPnl2.TabIndex = 32
        '
        'LblNewFolderCreation
        '
        Me.LblNewFolderCreation.AutoSize = True
        Me.LblNewFolderCreation.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LblNewFolderCreation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblNewFolderCreation.Location = New System.Drawing.Point(208, 109)
        Me.LblNewFolderCreation.Name = "LblNewFolderCreation"
        Me.LblNewFolderCreation.Size = New System.Drawing.Size(170, 51)
        Me.LblNewFolderCreation.TabIndex = 26
        Me.LblNewFolderCreation.Text = "A new sub-folder will be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "created each time a new" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "batch o" &
    "f images is created"
        Me.LblNewFolderCreation.Visible = False
        '
        'LblFilesNotOverWritten
        '
        Me.LblFilesNotOverWritten.AutoSize = True
        Me.LblFilesNotOverWritten.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LblFilesNotOverWritten.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblFilesNotOverWritten.Location = New System.Drawing.Point(383, 26)
        Me.LblFilesNotOverWritten.Name = "LblFilesNotOverWritten"
        Me.LblFilesNotOverWritten.Size = New System.Drawing.Size(202, 51)
        Me.LblFilesNotOverWritten.TabIndex = 25
        Me.LblFilesNotOverWritten.Text = "Files will never be over-written." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When necessary incremental" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "suffix numbers" &
    " will be added"
        '
        'PnlPrefixSuffixStartNo
        '
        Me.PnlPrefixSuffixStartNo.Controls.Add(Me.LblStartingNumber)
        Me.PnlPrefixSuffixStartNo.Controls.Add(Me.NUDstartNumber)
        Me.PnlPrefixSuffixStartNo.Location = New System.Drawing.Point(30, 102)
        Me.PnlPrefixSuffixStartNo.Name = "PnlPrefixSuffixStartNo"
        Me.PnlPrefixSuffixStartNo.Size = New System.Drawing.Size(168, 41)
        Me.PnlPrefixSuffixStartNo.TabIndex = 24
        Me.PnlPrefixSuffixStartNo.Visible = False
        '
        'LblStartingNumber
        '
        Me.LblStartingNumber.AutoSize = True
        Me.LblStartingNumber.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblStartingNumber.ForeColor = System.Drawing.Color.Blue
        Me.LblStartingNumber.Location = New System.Drawing.Point(3, 9)
        Me.LblStartingNumber.Name = "LblStartingNumber"
        Me.LblStartingNumber.Size = New System.Drawing.Size(101, 30)
        Me.LblStartingNumber.TabIndex = 10
        Me.LblStartingNumber.Text = " Prefix / Suffix" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Starting Number"
        '
        'NUDstartNumber
        '
        Me.NUDstartNumber.Location = New System.Drawing.Point(106, 10)
        Me.NUDstartNumber.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUDstartNumber.Name = "NUDstartNumber"
        Me.NUDstartNumber.Size = New System.Drawing.Size(59, 23)
        Me.NUDstartNumber.TabIndex = 11
        Me.NUDstartNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LblFileNamesTitle
        '
        Me.LblFileNamesTitle.AutoSize = True
        Me.LblFileNamesTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblFileNamesTitle.ForeColor = System.Drawing.Color.Red
        Me.LblFileNamesTitle.Location = New System.Drawing.Point(15, 9)
        Me.LblFileNamesTitle.Name = "LblFileNamesTitle"
        Me.LblFileNamesTitle.Size = New System.Drawing.Size(287, 21)
        Me.LblFileNamesTitle.TabIndex = 15
        Me.LblFileNamesTitle.Text = "Files Names of WaterMarked Images"
        '
        'LblSuffix
        '
        Me.LblSuffix.AutoSize = True
        Me.LblSuffix.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblSuffix.ForeColor = System.Drawing.Color.Blue
        Me.LblSuffix.Location = New System.Drawing.Point(384, 95)
        Me.LblSuffix.Name = "LblSuffix"
        Me.LblSuffix.Size = New System.Drawing.Size(41, 15)
        Me.LblSuffix.TabIndex = 23
        Me.LblSuffix.Text = "Suffix"
        '
        'CBaddPrefixNumber
        '
        Me.CBaddPrefixNumber.AutoSize = True
        Me.CBaddPrefixNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBaddPrefixNumber.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CBaddPrefixNumber.ForeColor = System.Drawing.Color.Blue
        Me.CBaddPrefixNumber.Location = New System.Drawing.Point(17, 47)
        Me.CBaddPrefixNumber.Name = "CBaddPrefixNumber"
        Me.CBaddPrefixNumber.Size = New System.Drawing.Size(119, 34)
        Me.CBaddPrefixNumber.TabIndex = 14
        Me.CBaddPrefixNumber.Text = "Add Incremental" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Prefix Number"
        Me.CBaddPrefixNumber.UseVisualStyleBackColor = True
        Me.CBaddPrefixNumber.Visible = False
        '
        'LblPrefix
        '
        Me.LblPrefix.AutoSize = True
        Me.LblPrefix.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblPrefix.ForeColor = System.Drawing.Color.Blue
        Me.LblPrefix.Location = New System.Drawing.Point(142, 35)
        Me.LblPrefix.Name = "LblPrefix"
        Me.LblPrefix.Size = New System.Drawing.Size(41, 15)
        Me.LblPrefix.TabIndex = 22
        Me.LblPrefix.Text = "Prefix"
        '
        'TBprefix
        '
        Me.TBprefix.Location = New System.Drawing.Point(143, 53)
        Me.TBprefix.Name = "TBprefix"
        Me.TBprefix.Size = New System.Drawing.Size(55, 23)
        Me.TBprefix.TabIndex = 16
        '
        'RBcustomName
        '
        Me.RBcustomName.AutoSize = True
        Me.RBcustomName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBcustomName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RBcustomName.ForeColor = System.Drawing.Color.Blue
        Me.RBcustomName.Location = New System.Drawing.Point(204, 43)
        Me.RBcustomName.Name = "RBcustomName"
        Me.RBcustomName.Size = New System.Drawing.Size(80, 34)
        Me.RBcustomName.TabIndex = 21
        Me.RBcustomName.Text = "Custom " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name"
        Me.RBcustomName.UseVisualStyleBackColor = True
        '
        'CBaddSuffixNumber
        '
        Me.CBaddSuffixNumber.AutoSize = True
        Me.CBaddSuffixNumber.Checked = True
        Me.CBaddSuffixNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBaddSuffixNumber.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CBaddSuffixNumber.ForeColor = System.Drawing.Color.Blue
        Me.CBaddSuffixNumber.Location = New System.Drawing.Point(445, 109)
        Me.CBaddSuffixNumber.Name = "CBaddSuffixNumber"
        Me.CBaddSuffixNumber.Size = New System.Drawing.Size(119, 34)
        Me.CBaddSuffixNumber.TabIndex = 17
        Me.CBaddSuffixNumber.Text = "Add Incremental" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Suffix Number"
        Me.CBaddSuffixNumber.UseVisualStyleBackColor = True
        Me.CBaddSuffixNumber.Visible = False
        '
        'RBoriginalName
        '
        Me.RBoriginalName.AutoSize = True
        Me.RBoriginalName.Checked = True
        Me.RBoriginalName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RBoriginalName.ForeColor = System.Drawing.Color.Blue
        Me.RBoriginalName.Location = New System.Drawing.Point(297, 43)
        Me.RBoriginalName.Name = "RBoriginalName"
        Me.RBoriginalName.Size = New System.Drawing.Size(80, 34)
        Me.RBoriginalName.TabIndex = 20
        Me.RBoriginalName.TabStop = True
        Me.RBoriginalName.Text = "Original" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Name"
        Me.RBoriginalName.UseVisualStyleBackColor = True
        '
        'TBsuffix
        '
        Me.TBsuffix.Location = New System.Drawing.Point(384, 113)
        Me.TBsuffix.Name = "TBsuffix"
        Me.TBsuffix.Size = New System.Drawing.Size(55, 23)
        Me.TBsuffix.TabIndex = 18
        '
        'TBcustomName
        '
        Me.TBcustomName.Location = New System.Drawing.Point(204, 83)
        Me.TBcustomName.Name = "TBcustomName"
        Me.TBcustomName.Size = New System.Drawing.Size(173, 23)
        Me.TBcustomName.TabIndex = 19
        Me.TBcustomName.Text = "CustomName"
        Me.TBcustomName.Visible = False
        '
        'CBhideTransparent
        '
        Me.CBhideTransparent.AutoSize = True
        Me.CBhideTransparent.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBhideTransparent.Checked = True
        Me.CBhideTransparent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBhideTransparent.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBhideTransparent.ForeColor = System.Drawing.Color.Blue
        Me.CBhideTransparent.Location = New System.Drawing.Point(178, 0)
        Me.CBhideTransparent.Margin = New System.Windows.Forms.Padding(0)
        Me.CBhideTransparent.Name = "CBhideTransparent"
        Me.CBhideTransparent.Size = New System.Drawing.Size(240, 38)
        Me.CBhideTransparent.TabIndex = 61
        Me.CBhideTransparent.Text = "Hide Portions of WaterMarks Over " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Transparent Parts of 'PNG' Images"
        Me.CBhideTransparent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CBhideTransparent.UseVisualStyleBackColor = True
        Me.CBhideTransparent.Visible = False
        '
        'BtnCancelOptions
        '
        Me.BtnCancelOptions.BackColor = System.Drawing.Color.Red
        Me.BtnCancelOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BtnCancelOptions.ForeColor = System.Drawing.Color.Blue
        Me.BtnCancelOptions.Location = New System.Drawing.Point(12, 7)
        Me.BtnCancelOptions.Name = "BtnCancelOptions"
        Me.BtnCancelOptions.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancelOptions.TabIndex = 29
        Me.BtnCancelOptions.Text = "Cancel"
        Me.BtnCancelOptions.UseVisualStyleBackColor = False
        '
        'BtnSaveOptions
        '
        Me.BtnSaveOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSaveOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BtnSaveOptions.ForeColor = System.Drawing.Color.Blue
        Me.BtnSaveOptions.Location = New System.Drawing.Point(484, 7)
        Me.BtnSaveOptions.Name = "BtnSaveOptions"
        Me.BtnSaveOptions.Size = New System.Drawing.Size(75, 23)
        Me.BtnSaveOptions.TabIndex = 30
        Me.BtnSaveOptions.Text = "Save"
        Me.BtnSaveOptions.UseVisualStyleBackColor = False
        '
        'PnlImageQuality
        '
        Me.PnlImageQuality.Controls.Add(Me.LblWMquality)
        Me.PnlImageQuality.Controls.Add(Me.NUDimageQuality)
        Me.PnlImageQuality.Location = New System.Drawing.Point(172, 25)
        Me.PnlImageQuality.Name = "PnlImageQuality"
        Me.PnlImageQuality.Size = New System.Drawing.Size(125, 30)
        Me.PnlImageQuality.TabIndex = 46
        Me.PnlImageQuality.Visible = False
        '
        'LblWMquality
        '
        Me.LblWMquality.AutoSize = True
        Me.LblWMquality.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblWMquality.ForeColor = System.Drawing.Color.Blue
        Me.LblWMquality.Location = New System.Drawing.Point(3, 0)
        Me.LblWMquality.Name = "LblWMquality"
        Me.LblWMquality.Size = New System.Drawing.Size(81, 30)
        Me.LblWMquality.TabIndex = 52
        Me.LblWMquality.Text = "WaterMarked" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Image Quality"
        '
        'NUDimageQuality
        '
        Me.NUDimageQuality.Location = New System.Drawing.Point(85, 3)
        Me.NUDimageQuality.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NUDimageQuality.Name = "NUDimageQuality"
        Me.NUDimageQuality.Size = New System.Drawing.Size(38, 23)
        Me.NUDimageQuality.TabIndex = 45
        Me.NUDimageQuality.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'ListBoxInsets
        '
        Me.ListBoxInsets.Enabled = False
        Me.ListBoxInsets.FormattingEnabled = True
        Me.ListBoxInsets.HorizontalScrollbar = True
        Me.ListBoxInsets.ItemHeight = 15
        Me.ListBoxInsets.Location = New System.Drawing.Point(1313, 313)
        Me.ListBoxInsets.Name = "ListBoxInsets"
        Me.ListBoxInsets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBoxInsets.Size = New System.Drawing.Size(89, 49)
        Me.ListBoxInsets.TabIndex = 60
        Me.ListBoxInsets.Visible = False
        '
        'PnlCompleteFooterLeft
        '
        Me.PnlCompleteFooterLeft.BackColor = System.Drawing.Color.Thistle
        Me.PnlCompleteFooterLeft.Controls.Add(Me.CBsetJPGquality)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.LblChangeViewedImage)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.PnlImageQuality)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.BtnPreviousCompleteCanvas)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.CBremoveOriginalOnceWaterMarked)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.BtnNextCompleteCanvas)
        Me.PnlCompleteFooterLeft.Controls.Add(Me.PnlLstBoxFileNames)
        Me.PnlCompleteFooterLeft.Location = New System.Drawing.Point(613, 460)
        Me.PnlCompleteFooterLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlCompleteFooterLeft.Name = "PnlCompleteFooterLeft"
        Me.PnlCompleteFooterLeft.Size = New System.Drawing.Size(300, 56)
        Me.PnlCompleteFooterLeft.TabIndex = 65
        '
        'CBsetJPGquality
        '
        Me.CBsetJPGquality.AutoSize = True
        Me.CBsetJPGquality.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBsetJPGquality.ForeColor = System.Drawing.Color.Blue
        Me.CBsetJPGquality.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CBsetJPGquality.Location = New System.Drawing.Point(185, 3)
        Me.CBsetJPGquality.Margin = New System.Windows.Forms.Padding(0)
        Me.CBsetJPGquality.Name = "CBsetJPGquality"
        Me.CBsetJPGquality.Size = New System.Drawing.Size(105, 19)
        Me.CBsetJPGquality.TabIndex = 62
        Me.CBsetJPGquality.Text = "Set JPG Quality"
        Me.CBsetJPGquality.UseVisualStyleBackColor = True
        Me.CBsetJPGquality.Visible = False
        '
        'LblChangeViewedImage
        '
        Me.LblChangeViewedImage.AutoSize = True
        Me.LblChangeViewedImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblChangeViewedImage.ForeColor = System.Drawing.Color.Blue
        Me.LblChangeViewedImage.Location = New System.Drawing.Point(6, 4)
        Me.LblChangeViewedImage.Name = "LblChangeViewedImage"
        Me.LblChangeViewedImage.Size = New System.Drawing.Size(74, 15)
        Me.LblChangeViewedImage.TabIndex = 55
        Me.LblChangeViewedImage.Text = "Select Image"
        '
        'BtnPreviousCompleteCanvas
        '
        Me.BtnPreviousCompleteCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnPreviousCompleteCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnPreviousCompleteCanvas.Image = CType(resources.GetObject("BtnPreviousCompleteCanvas.Image"), System.Drawing.Image)
        Me.BtnPreviousCompleteCanvas.Location = New System.Drawing.Point(4, 21)
        Me.BtnPreviousCompleteCanvas.Name = "BtnPreviousCompleteCanvas"
        Me.BtnPreviousCompleteCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnPreviousCompleteCanvas.TabIndex = 47
        Me.BtnPreviousCompleteCanvas.UseVisualStyleBackColor = False
        '
        'BtnNextCompleteCanvas
        '
        Me.BtnNextCompleteCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnNextCompleteCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnNextCompleteCanvas.Image = CType(resources.GetObject("BtnNextCompleteCanvas.Image"), System.Drawing.Image)
        Me.BtnNextCompleteCanvas.Location = New System.Drawing.Point(54, 21)
        Me.BtnNextCompleteCanvas.Name = "BtnNextCompleteCanvas"
        Me.BtnNextCompleteCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnNextCompleteCanvas.TabIndex = 44
        Me.BtnNextCompleteCanvas.UseVisualStyleBackColor = False
        '
        'SCntMain
        '
        Me.SCntMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SCntMain.IsSplitterFixed = True
        Me.SCntMain.Location = New System.Drawing.Point(0, 0)
        Me.SCntMain.Margin = New System.Windows.Forms.Padding(0)
        Me.SCntMain.Name = "SCntMain"
        '
        'SCntMain.Panel1
        '
        Me.SCntMain.Panel1.Controls.Add(Me.SCntLeft)
        '
        'SCntMain.Panel2
        '
        Me.SCntMain.Panel2.Controls.Add(Me.SCntRight)
        Me.SCntMain.Size = New System.Drawing.Size(797, 445)
        Me.SCntMain.SplitterDistance = 300
        Me.SCntMain.TabIndex = 61
        '
        'SCntLeft
        '
        Me.SCntLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SCntLeft.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SCntLeft.IsSplitterFixed = True
        Me.SCntLeft.Location = New System.Drawing.Point(0, 0)
        Me.SCntLeft.Name = "SCntLeft"
        Me.SCntLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SCntLeft.Panel1
        '
        Me.SCntLeft.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SCntLeft.Panel1.Controls.Add(Me.LblStarterNoImageWM)
        Me.SCntLeft.Panel1.Controls.Add(Me.BtnSavedTextSettings)
        Me.SCntLeft.Panel1.Controls.Add(Me.BtnEditTextSettings)
        Me.SCntLeft.Panel1.Controls.Add(Me.BtnStartTextSettings)
        Me.SCntLeft.Panel1.Controls.Add(Me.BtnNewTextSettings)
        Me.SCntLeft.Panel1.Controls.Add(Me.MenuStrip1)
        Me.SCntLeft.Panel1.Controls.Add(Me.BtnTest1)
        '
        'SCntLeft.Panel2
        '
        Me.SCntLeft.Panel2.Controls.Add(Me.SCntLeftBottom)
        Me.SCntLeft.Size = New System.Drawing.Size(300, 445)
        Me.SCntLeft.TabIndex = 1
        '
        'LblStarterNoImageWM
        '
        Me.LblStarterNoImageWM.AutoSize = True
        Me.LblStarterNoImageWM.BackColor = System.Drawing.Color.Transparent
        Me.LblStarterNoImageWM.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStarterNoImageWM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblStarterNoImageWM.Location = New System.Drawing.Point(13, 27)
        Me.LblStarterNoImageWM.Margin = New System.Windows.Forms.Padding(0)
        Me.LblStarterNoImageWM.Name = "LblStarterNoImageWM"
        Me.LblStarterNoImageWM.Size = New System.Drawing.Size(278, 21)
        Me.LblStarterNoImageWM.TabIndex = 4
        Me.LblStarterNoImageWM.Text = "Upgrade to Add Image WaterMarks"
        Me.LblStarterNoImageWM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblStarterNoImageWM.Visible = False
        '
        'BtnSavedTextSettings
        '
        Me.BtnSavedTextSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnSavedTextSettings.ForeColor = System.Drawing.Color.Blue
        Me.BtnSavedTextSettings.Location = New System.Drawing.Point(220, 26)
        Me.BtnSavedTextSettings.Name = "BtnSavedTextSettings"
        Me.BtnSavedTextSettings.Size = New System.Drawing.Size(48, 23)
        Me.BtnSavedTextSettings.TabIndex = 63
        Me.BtnSavedTextSettings.Text = "Saved"
        Me.BtnSavedTextSettings.UseVisualStyleBackColor = False
        Me.BtnSavedTextSettings.Visible = False
        '
        'BtnEditTextSettings
        '
        Me.BtnEditTextSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnEditTextSettings.ForeColor = System.Drawing.Color.Blue
        Me.BtnEditTextSettings.Location = New System.Drawing.Point(175, 25)
        Me.BtnEditTextSettings.Name = "BtnEditTextSettings"
        Me.BtnEditTextSettings.Size = New System.Drawing.Size(40, 23)
        Me.BtnEditTextSettings.TabIndex = 62
        Me.BtnEditTextSettings.Text = "Edit"
        Me.BtnEditTextSettings.UseVisualStyleBackColor = False
        Me.BtnEditTextSettings.Visible = False
        '
        'BtnStartTextSettings
        '
        Me.BtnStartTextSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnStartTextSettings.ForeColor = System.Drawing.Color.Blue
        Me.BtnStartTextSettings.Location = New System.Drawing.Point(85, 25)
        Me.BtnStartTextSettings.Name = "BtnStartTextSettings"
        Me.BtnStartTextSettings.Size = New System.Drawing.Size(40, 23)
        Me.BtnStartTextSettings.TabIndex = 61
        Me.BtnStartTextSettings.Text = "Start"
        Me.BtnStartTextSettings.UseVisualStyleBackColor = False
        Me.BtnStartTextSettings.Visible = False
        '
        'BtnNewTextSettings
        '
        Me.BtnNewTextSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnNewTextSettings.ForeColor = System.Drawing.Color.Blue
        Me.BtnNewTextSettings.Location = New System.Drawing.Point(130, 25)
        Me.BtnNewTextSettings.Name = "BtnNewTextSettings"
        Me.BtnNewTextSettings.Size = New System.Drawing.Size(40, 23)
        Me.BtnNewTextSettings.TabIndex = 60
        Me.BtnNewTextSettings.Text = "New"
        Me.BtnNewTextSettings.UseVisualStyleBackColor = False
        Me.BtnNewTextSettings.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowDrop = True
        Me.MenuStrip1.Enabled = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(300, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenImagesToolStripMenuItem, Me.TextWMsToolStripMenuItem, Me.WMImagesToolStripMenuItem, Me.MarkImagesToolStripMenuItem, Me.ErrorLogToolStripMenuItem, Me.RestartToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenImagesToolStripMenuItem
        '
        Me.OpenImagesToolStripMenuItem.Name = "OpenImagesToolStripMenuItem"
        Me.OpenImagesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenImagesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.OpenImagesToolStripMenuItem.Text = "&Open Images"
        '
        'TextWMsToolStripMenuItem
        '
        Me.TextWMsToolStripMenuItem.Name = "TextWMsToolStripMenuItem"
        Me.TextWMsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TextWMsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TextWMsToolStripMenuItem.Text = "&Text WMs"
        '
        'WMImagesToolStripMenuItem
        '
        Me.WMImagesToolStripMenuItem.Name = "WMImagesToolStripMenuItem"
        Me.WMImagesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.WMImagesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.WMImagesToolStripMenuItem.Text = "&Image WMs"
    End Sub

End Class
