' Stand-in for the Microsoft.Web.WebView2 package (WinForms control and Core types), which cannot
' run under Mono. It is a browser with no network: Navigate moves Source to the address and reports
' the navigation as completed; the control shows the address it is at. It loads no page and makes
' no payment. Only the members the licensing program uses are here.

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2
        Private ReadOnly owner As WinForms.WebView2

        Friend Sub New(view As WinForms.WebView2)
            owner = view
        End Sub

        Public Sub Navigate(uri As String)
            owner.Source = New Uri(uri)
        End Sub
    End Class

    Public Class CoreWebView2Environment
        Public Shared Function CreateAsync(Optional browserExecutableFolder As String = Nothing,
                                           Optional userDataFolder As String = Nothing) As Task(Of CoreWebView2Environment)
            Return Task.FromResult(New CoreWebView2Environment())
        End Function
    End Class

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsSuccess As Boolean = True
    End Class

    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsSuccess As Boolean = True
    End Class

    Public Class CoreWebView2WebMessageReceivedEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace Microsoft.Web.WebView2.WinForms

    Public Class CoreWebView2CreationProperties
    End Class

    Public Class WebView2
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        Private sourceUri As Uri

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)
        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)
        Public Event WebMessageReceived As EventHandler(Of Core.CoreWebView2WebMessageReceivedEventArgs)

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property DefaultBackgroundColor As Color = Color.White
        Public Property ZoomFactor As Double = 1.0
        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2

        ' Setting the address is a navigation: the control shows it and reports it completed.
        Public Property Source As Uri
            Get
                Return sourceUri
            End Get
            Set(value As Uri)
                sourceUri = value
                Text = value.ToString()
                Invalidate()
                RaiseEvent NavigationCompleted(Me, New Core.CoreWebView2NavigationCompletedEventArgs())
            End Set
        End Property

        Public Function EnsureCoreWebView2Async(Optional environment As Core.CoreWebView2Environment = Nothing) As Task
            If _CoreWebView2 Is Nothing Then
                _CoreWebView2 = New Core.CoreWebView2(Me)
                RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs())
            End If
            Return Task.CompletedTask
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.Clear(DefaultBackgroundColor)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, Color.Black, TextFormatFlags.WordBreak)
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
