Imports MainForm = MagicWaterMark.Form1

''' <summary>Starts the main program's window as the program does, answering the edition dialog.</summary>
Public Module MainProgram
    ''' <summary>
    ''' Shows Form1; when the edition dialog comes up, picks the named choice (a radio button of
    ''' SelectVersion) and clicks Start, as a user does. Returns once start-up is over.
    ''' </summary>
    Public Function StartMain(Optional choice As String = "RBPremiumTrial", Optional inspect As Action(Of MagicWaterMark.SelectVersion) = Nothing) As MainForm
        Dim frm = MagicWaterMark.My.MyProject.Forms.Form1
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg = MagicWaterMark.My.MyProject.Forms.SelectVersion
                                 If dlg.Visible Then
                                     tmr.Stop()
                                     If inspect IsNot Nothing Then inspect(dlg)
                                     If dlg.Visible Then
                                         CType(dlg.Controls.Find(choice, True)(0), RadioButton).Checked = True
                                         dlg.BtnStartMagicWaterMark.PerformClick()
                                     End If
                                 End If
                             End Sub
        tmr.Start()
        frm.Show()
        Pump(Function() frm.bFormShown OrElse frm.IsDisposed OrElse Not frm.Visible)
        tmr.Dispose()
        Return frm
    End Function

    ''' <summary>Closes the main window as a user does, answering the save prompt.</summary>
    Public Sub CloseMain(frm As MainForm, Optional answer As DialogResult = DialogResult.No)
        Using New Answerer(answer)
            frm.Close()
        End Using
    End Sub
End Module
