Option Strict On
Option Explicit On
Option Infer Off
Option Compare Binary

Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.Logging


''' <summary>
''' Declares no members, so it holds no state and takes no part in drawing.
''' </summary>
Public Class WaterMarkAll

End Class
