Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one thread that owns all forms, as the programs do, with a fresh start:
''' no licence keys, no saved settings, no photos.
''' </summary>
Public Module UI
    Private uiThread As Thread
    Private marshal As Control

    Public Sub Run(body As Action)
        If uiThread Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            uiThread = New Thread(Sub()
                                      marshal = New Control()
                                      marshal.CreateControl()
                                      ready.Set()
                                      Application.Run()
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        marshal.Invoke(Sub()
                           Try
                               FreshStart()
                               body()
                           Catch ex As Exception
                               failure = ex
                           Finally
                               For Each frm In Application.OpenForms.Cast(Of Form).ToList
                                   frm.Dispose()
                               Next
                               MagicWaterMark.My.MyProject.Forms.SelectVersion = Nothing
                           End Try
                       End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Every test starts unlicensed, with no saved settings.</summary>
    Private Sub FreshStart()
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\PelmeNix", False)
        If IO.Directory.Exists(MagicWaterMark.Globals.LocalAppDataPath) Then IO.Directory.Delete(MagicWaterMark.Globals.LocalAppDataPath, True)
    End Sub

    ''' <summary>Raises a control's event as the user's action does, through its protected On... method.</summary>
    Public Sub Raise(target As Object, handler As String, args As EventArgs)
        target.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Acts once on the first open form that passes the test, as a user answering the window that
    ''' the code under test waits on. Dispose it once that code has returned.
    ''' </summary>
    Public Function WhenShown(test As Func(Of Form, Boolean), act As Action(Of Form), Optional interval As Integer = 100) As Windows.Forms.Timer
        Dim tmr As New Windows.Forms.Timer With {.Interval = interval}
        AddHandler tmr.Tick, Sub()
                                 Dim frm = Application.OpenForms.Cast(Of Form).FirstOrDefault(test)
                                 If frm Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 act(frm)
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>Every control inside a form.</summary>
    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Lets the forms work until the condition holds.</summary>
    Public Sub Pump(condition As Func(Of Boolean), Optional seconds As Integer = 15)
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.True(condition(), "timed out waiting")
    End Sub

    ''' <summary>
    ''' Answers every message box shown while it lives with the given button, keeping each box's
    ''' title and text, as a user who reads them and clicks.
    ''' </summary>
    Public Class Answerer
        Implements IDisposable
        Public ReadOnly Seen As New List(Of String)
        Private WithEvents tmr As New Windows.Forms.Timer With {.Interval = 50}
        Private ReadOnly answer As DialogResult

        Public Sub New(Optional answer As DialogResult = DialogResult.OK)
            Me.answer = answer
            tmr.Start()
        End Sub

        Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
            For Each frm In Application.OpenForms.Cast(Of Form).ToList
                If frm.Modal AndAlso frm.GetType.Name = "MessageBoxForm" Then
                    Seen.Add(frm.Text & ": " & String.Join(" ", frm.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                    frm.DialogResult = answer
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            tmr.Dispose()
        End Sub
    End Class
End Module
