Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents RBresetSavedFileTotals As RadioButton
    Friend WithEvents LblLoadWaitMessage As Label
    Friend WithEvents BtnCancelWaterMarking As Button
    Friend WithEvents CBoutlineText As CheckBox
    Friend WithEvents PnlOutlineText As Panel
    Friend WithEvents LblRoundOutlineCorners As Label
    Friend WithEvents NUDTextOutlineCorners As NumericUpDown
    Friend WithEvents CBtextOutlineColor As CheckBox
    Friend WithEvents PnlTextOutlineColor As Panel
    Friend WithEvents GpBxTextColor As GroupBox
    Friend WithEvents NUDtextBlackWhiteThreshold As NumericUpDown
    Friend WithEvents CBshowAllTextWMs As CheckBox
    Friend WithEvents LblImageShowAll As Label
    Friend WithEvents LblTextShowAll As Label
    Friend WithEvents CBshowAllImageWMs As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents LblAllWaterMarked As Label
    Friend WithEvents BtnNewTextSettings As Button
    Friend WithEvents BtnSavedTextSettings As Button
    Friend WithEvents BtnEditTextSettings As Button
    Friend WithEvents BtnStartTextSettings As Button
    Friend WithEvents CBseparateQualitySaveFolders As CheckBox
    Friend WithEvents CBhideTransparent As CheckBox
    Friend WithEvents CBsetJPGquality As CheckBox
    Friend WithEvents PB7 As PictureBox
    Friend WithEvents PB6 As PictureBox
    Friend WithEvents PB5 As PictureBox
    Friend WithEvents PB4 As PictureBox
    Friend WithEvents PB3 As PictureBox
    Friend WithEvents PB2 As PictureBox
    Friend WithEvents PB1 As PictureBox
    Friend WithEvents SCtextWMsettings As SplitContainer
    Friend WithEvents SCtextWM As SplitContainer
    Friend WithEvents LblTestText As Label
    Friend WithEvents PBmainImage As PictureBox
    Friend WithEvents LblStarterNoImageWM As Label
    Friend WithEvents LblBusyOrienting As Label
    Protected Friend WithEvents NUDinsetWidth As NumericUpDown
    Protected Friend WithEvents NUDinsetHeight As NumericUpDown
    Friend WithEvents PnlInsetSize As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PnlInsetNUDs As Panel
    Friend WithEvents PnlTextSize As Panel
    Friend WithEvents Label5 As Label
    Protected Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents BtnNextCanvas As Button
End Class
