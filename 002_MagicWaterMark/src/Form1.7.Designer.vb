Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents NUDtextTransparency As NumericUpDown
    Friend WithEvents RBcontrastTextColor As RadioButton
    Friend WithEvents PnlTextWidth As Panel
    Friend WithEvents NUDtextSizePercent As NumericUpDown
    Friend WithEvents LblTextSizePercent As Label
    Friend WithEvents PnlFillWithText As Panel
    Friend WithEvents LblNoFillLineSpacing As Label
    Friend WithEvents NUDtextFillLineSpacing As NumericUpDown
    Friend WithEvents NUDTextFillRepeatLines As NumericUpDown
    Friend WithEvents LblNoFillLines As Label
    Friend WithEvents PnlFixedTextColor As Panel
    Friend WithEvents CBTextFillWaterMark As CheckBox
    Friend WithEvents TBwaterMarkText As TextBox
    Friend WithEvents CBshowTextWM As CheckBox
    Protected Friend WithEvents NUDtextDegrees As NumericUpDown
    Friend WithEvents LblTextDegrees As Label
    Friend WithEvents ImageWM As TabPage
    Friend WithEvents LblWMimageDragDrop As Label
    Friend WithEvents PBwmImage As PictureBox
    Friend WithEvents WaterMarked As TabPage
    Friend WithEvents PBwaterMarked As PictureBox
    Friend WithEvents PnlCanvasFooterLeft As Panel
    Friend WithEvents BtnRemoveSelectedCanvas As Button
    Friend WithEvents BtnRemoveAllCanvases As Button
    Friend WithEvents BtnBrowseTextOriginals As Button
    Friend WithEvents SCntRight As SplitContainer
    Friend WithEvents ScntRightBottom As SplitContainer
    Friend WithEvents SCrightCentre As SplitContainer
    Friend WithEvents SCpictureBox As SplitContainer
    Friend WithEvents LblTextDrag As Label
    Friend WithEvents RBtextCentreAcross As RadioButton
    Friend WithEvents RBtextLeft As RadioButton
    Friend WithEvents RBtextRight As RadioButton
    Friend WithEvents NUDTextLeft As NumericUpDown
    Friend WithEvents PnlPictureBox As Panel
    Friend WithEvents LblDragDrop As Label
    Friend WithEvents LblGuide1 As Label
    Friend WithEvents LstBxFileNames As ListBox
    Friend WithEvents RBtextCentreDown As RadioButton
    Friend WithEvents RBtextDown As RadioButton
    Friend WithEvents RBtextUp As RadioButton
    Friend WithEvents NUDtextDown As NumericUpDown
    Friend WithEvents NUDtextUP As NumericUpDown
    Friend WithEvents PnlCanvasFooterRight As Panel
    Friend WithEvents PnlInsetFooterLeft As Panel
    Friend WithEvents BtnBrowseImageWaterMark As Button
    Friend WithEvents CBincludeImageWM As CheckBox
    Friend WithEvents PnlTextXpos As Panel
    Friend WithEvents PnlTextYpos As Panel
    Friend WithEvents PnlImageXpos As Panel

End Class
