''' <summary>
''' The About box: the program's name, version, copyright and description, with OK.
''' </summary>
Public Class AboutBox1
    Inherits Form

    Public Sub New()
        Dim info = My.Application.Info
        Text = "About " & info.Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(360, 170)
        ' The label spans 12 to 348 of the 360-pixel width, leaving equal 12-pixel margins.
        Dim lblAbout As New Label With {
            .Text = info.ProductName & vbCrLf & "Version " & info.Version.ToString & vbCrLf &
                    info.Copyright & vbCrLf & vbCrLf & info.Description,
            .Location = New Point(12, 12), .Size = New Size(336, 110)}
        ' Clicking OK sets DialogResult, which closes a modal ShowDialog. Because AcceptButton
        ' points to it, Enter does the same.
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(273, 132)}
        Controls.Add(lblAbout)
        Controls.Add(btnOK)
        AcceptButton = btnOK
    End Sub
End Class
