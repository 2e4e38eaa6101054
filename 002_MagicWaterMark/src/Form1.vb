<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BtnPreviousCanvas As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents PnlInsetFooterRight As Panel
    Friend WithEvents UnuseAllImageWMsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UnuseAllTextWMsToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' These Public fields are not declared WithEvents, so no Handles clause can bind to them. Any
    ''' events from these objects would need AddHandler, and both fields are Nothing until assigned.
    ''' </summary>
    Public trlElmt As TrialElement
    Public optns As OptionSettings
    ''' <summary>
    ''' Declared without WithEvents and Nothing until assigned, so code reaching wmTips must run
    ''' after it has been created.
    ''' </summary>
    Public wmTips As WaterMarkToolTips
End Class
