Imports Microsoft.Win32

''' <summary>
''' The licensing program's RegistryIO, read the way the main program asks: a licence is read by its
''' bare edition name under HKLMappKey, the key the licensing program writes it under.
''' </summary>
Public Class AccessRegistry
    Inherits RegistryIO

    Public Shadows Function readHKLM(subKey As String, sKey As String) As String
        Try
            Dim oValue As Object = Registry.GetValue(HKLMappKey & subKey, sKey, "")
            If oValue IsNot Nothing Then Return oValue.ToString
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return ""
    End Function

    Public Function checkHKCUsubKeyExists(subKey As String) As Boolean
        Try
            Return Registry.CurrentUser.OpenSubKey("SOFTWARE\" & subKey) IsNot Nothing
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function
End Class
