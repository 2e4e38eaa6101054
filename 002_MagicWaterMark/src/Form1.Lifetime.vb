#Region "Imports"
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

#End Region


Partial Public Class Form1
    Inherits Form

#Region "Constants and variables"

#Region "Variable declaration"

    'Form1 Windows Components Container

    Public bFormShown As Boolean = False

    'The rainbow (multi-colored line of text) title bar image
    Private bmTitleRainbow As New Bitmap(1, 1)

    ''' <summary>
    ''' Starts as a 1x1 bitmap so the field holds a Bitmap from construction on; the other two
    ''' bitmap fields follow the same pattern.
    ''' </summary>
    Private bmPreparedCanvas As New Bitmap(1, 1)

    'The output watermarked image
    Private bmWaterMarked As New Bitmap(1, 1)

    ''' <summary>
    ''' FontConverter turns Font objects to and from their string form.
    ''' </summary>
    Private cvt As New FontConverter

    ''' <summary>
    ''' The 14.25! suffix makes the size a Single, measured in points through GraphicsUnit.Point.
    ''' </summary>
    Public fontSample As Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold, GraphicsUnit.Point)


    ''' <summary>
    ''' Ends with an open lnk= query parameter, so the target link is meant to be appended directly
    ''' to this string.
    ''' </summary>
    Private sForwarderURL As String = "https://vendor.example/downloads/php/link-forwarder.php?lnk="

    Public bInhibitTabChange As Boolean = False

#End Region

#End Region


    Public bApplicationRestart As Boolean = False

    ''' <summary>
    ''' Builds the designer-defined controls, so any setup touching them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit Dispose, never from a finalizer,
            ' and only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
