''' <summary>
''' The see-through overlay shown over Form1 once every photo is watermarked, while Form1's
''' LblAllWaterMarked asks for a click; a click closes it. It shows what lies beneath it, so it is
''' see-through whether or not the window system can blend windows.
''' </summary>
Public Class TransparentForm
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        Size = Form1Size
        Location = Form1Location
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        BackgroundImage = New Bitmap(Width, Height)
        Using g = Graphics.FromImage(BackgroundImage)
            g.CopyFromScreen(Location, Point.Empty, Size)
        End Using
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        Close()
    End Sub
End Class
