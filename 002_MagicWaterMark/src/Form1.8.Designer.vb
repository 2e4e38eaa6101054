Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblImageDrag As Label
    Friend WithEvents RBimageRight As RadioButton
    Friend WithEvents NUDimageLeft As NumericUpDown
    Friend WithEvents RBimageCentreAcross As RadioButton
    Friend WithEvents RBimageLeft As RadioButton
    Friend WithEvents PnlImageYpos As Panel
    Friend WithEvents RBimageBottomUp As RadioButton
    Friend WithEvents RBimageCentreDown As RadioButton
    Friend WithEvents NUDimageBottomUp As NumericUpDown
    Friend WithEvents RBimageTopDown As RadioButton
    Friend WithEvents NUDimageTopDown As NumericUpDown
    Friend WithEvents NUDtextRight As NumericUpDown
    Friend WithEvents NUDimageRight As NumericUpDown
    Friend WithEvents LblRoundCorners As Label
    Friend WithEvents NUDinsetRoundCorners As NumericUpDown
    Friend WithEvents PnlImageCanvasColor As Panel
    Friend WithEvents PnlChangeWMbgColor As Panel
    Friend WithEvents CBimageCanvasColor As CheckBox
    Friend WithEvents PnlTextWMsettings As Panel
    Friend WithEvents SCimageWaterMarkBottom As SplitContainer
    Friend WithEvents SCimageWaterMarkMain As SplitContainer
    Friend WithEvents LstBxImageFileNames As ListBox
    Friend WithEvents ListBoxWaterMarkImages As ListBox
    Friend WithEvents PnlClampFinalImageSize As Panel
    Friend WithEvents LblMaxImageWidth As Label
    Friend WithEvents NUDimageWidthLimit As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents NUDimageHeightLimit As NumericUpDown
    Friend WithEvents CBclampImageSize As CheckBox
    Friend WithEvents LabelNoListBoxImages As Label
    Friend WithEvents PnlImageQuality As Panel
    Friend WithEvents LblWMquality As Label
    Friend WithEvents NUDimageQuality As NumericUpDown
    Friend WithEvents PnlRoundCorners As Panel
    Friend WithEvents BtnRemoveImageWM As Button
    Friend WithEvents LblImageDegrees As Label
    Protected Friend WithEvents NUDimageDegrees As NumericUpDown
    Friend WithEvents CBshowAllCheckedImageWMs As CheckBox
    Friend WithEvents SCfileSizes As SplitContainer
    Friend WithEvents LblFileSizesThis As Label
    Friend WithEvents LblThisSavedFileSizes As Label
    Friend WithEvents LblThisTotalFileSize As Label
    Friend WithEvents LblSavedFileSizes As Label
    Friend WithEvents LblSavedFileSize As Label
    Friend WithEvents LblOriginalFileSizes As Label
    Friend WithEvents LblOriginalFileSize As Label
    Friend WithEvents LblPercentAll As Label
    Friend WithEvents LblPercentThis As Label
    Friend WithEvents PnlTextFooterLeft As Panel
    Friend WithEvents PnlTextThreshold As Panel
    Friend WithEvents LblTextThreshold As Label
    Friend WithEvents ClearAllWMsToolStripMenuItem As ToolStripMenuItem
End Class
