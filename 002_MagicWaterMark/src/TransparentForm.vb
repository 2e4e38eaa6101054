''' <summary>
''' The see-through overlay shown over Form1 once every photo is watermarked, while Form1's
''' LblAllWaterMarked asks for a click; a click closes it.
''' </summary>
Public Class TransparentForm
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        Size = Form1Size
        Location = Form1Location
        BackColor = Color.White
        Opacity = 0.3
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        Close()
    End Sub
End Class
