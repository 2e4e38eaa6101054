''' <summary>Photos for the tests, and the user's way of handing them over: dropping files.</summary>
Public Module Photos
    ''' <summary>A plain photo of one colour, written to a fresh temporary folder.</summary>
    Public Function Photo(Optional name As String = "photo.png", Optional width As Integer = 400, Optional height As Integer = 300,
                          Optional colour As Color = Nothing) As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        IO.Directory.CreateDirectory(folder)
        Dim file = IO.Path.Combine(folder, name)
        Using bm As New Bitmap(width, height), g = Graphics.FromImage(bm)
            g.Clear(If(colour.IsEmpty, Color.FromArgb(90, 140, 200), colour))
            bm.Save(file, If(name.EndsWith(".jpg"), Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png))
        End Using
        Return file
    End Function

    ''' <summary>Picks the files in the program's "Select Image File(s)" dialog and clicks Open.</summary>
    Public Function ChooseFiles(ParamArray files As String()) As Timer
        Return WhenShown(Function(f) f.Text = "Select Image File(s) to be Water-Marked",
                         Sub(dlg)
                             Dim all = AllControls(dlg)
                             all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = String.Join(" ", files.Select(Function(f) """" & f & """"))
                             all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                         End Sub)
    End Function

    ''' <summary>Drops files on a control, as a user dragging them from a file manager.</summary>
    Public Sub Drop(target As Control, ParamArray files As String())
        Dim args As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy)
        Raise(target, "OnDragEnter", args)
        Raise(target, "OnDragDrop", args)
        Application.DoEvents()
    End Sub
End Module
