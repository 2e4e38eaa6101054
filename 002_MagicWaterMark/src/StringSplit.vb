' Split by a whole separator string, as newer .NET's String.Split(String[, StringSplitOptions])
' does; net48 has neither overload. Shared by both programs.
Module StringSplit
    <System.Runtime.CompilerServices.Extension>
    Public Function Split(text As String, separator As String, Optional options As StringSplitOptions = StringSplitOptions.None) As String()
        Return text.Split(New String() {separator}, options)
    End Function
End Module
