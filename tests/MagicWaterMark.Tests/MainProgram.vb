Imports MainForm = MagicWaterMark.Form1

''' <summary>Starts the main program's window as the program does, answering the edition dialog.</summary>
Public Module MainProgram
    ''' <summary>
    ''' Shows Form1; when the edition dialog comes up, picks the named choice (a radio button of
    ''' SelectVersion) and clicks Start, as a user does. Returns once start-up is over.
    ''' </summary>
    Public Function StartMain(Optional choice As String = "RBPremiumTrial", Optional inspect As Action(Of MagicWaterMark.SelectVersion) = Nothing) As MainForm
        Dim frm = MagicWaterMark.My.MyProject.Forms.Form1
        Using WhenShown(Function(f) TypeOf f Is MagicWaterMark.SelectVersion AndAlso f.Visible,
                        Sub(dlg As MagicWaterMark.SelectVersion)
                            If inspect IsNot Nothing Then inspect(dlg)
                            If dlg.Visible Then
                                CType(dlg.Controls.Find(choice, True)(0), RadioButton).Checked = True
                                dlg.BtnStartMagicWaterMark.PerformClick()
                            End If
                        End Sub, 50)
            frm.Show()
            Pump(Function() frm.bFormShown OrElse frm.IsDisposed OrElse Not frm.Visible)
        End Using
        Return frm
    End Function

    ''' <summary>
    ''' Drags the mouse on the main picture from a point of the photo (of the given width) by an
    ''' offset in screen pixels, as a user moving a watermark.
    ''' </summary>
    Public Sub DragOnPicture(frm As MainForm, photoPoint As Point, photoWidth As Integer, offset As Size)
        Dim canvas = frm.PBmainImage.Image.Size
        Dim scale = canvas.Width / photoWidth
        Dim start As New Point(CInt(photoPoint.X * scale) + (frm.PBmainImage.Width - canvas.Width) \ 2,
                               CInt(photoPoint.Y * scale) + (frm.PBmainImage.Height - canvas.Height) \ 2)
        For Each m In {("OnMouseDown", Size.Empty), ("OnMouseMove", offset), ("OnMouseUp", offset)}
            Raise(frm.PBmainImage, m.Item1, New MouseEventArgs(MouseButtons.Left, 1, start.X + m.Item2.Width, start.Y + m.Item2.Height, 0))
        Next
    End Sub

    ''' <summary>Closes the main window as a user does, answering the save prompt.</summary>
    Public Sub CloseMain(frm As MainForm, Optional answer As DialogResult = DialogResult.No)
        Using New Answerer(answer)
            frm.Close()
        End Using
    End Sub
End Module
