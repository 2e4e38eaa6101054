''' <summary>Finds (and ends) a program the code under test started, by its command line.</summary>
Public Module Processes
    ''' <summary>
    ''' Scans /proc every 100 ms for up to 10 seconds for a process other than this one whose
    ''' command line ends with pathEnd; it kills the first match and returns True, or returns False
    ''' at the deadline.
    ''' </summary>
    Public Function Started(pathEnd As String) As Boolean
        Dim deadline As Date = Now.AddSeconds(10)
        Do
            For Each procDir In IO.Directory.GetDirectories("/proc")
                Dim pid As Integer
                If Not Integer.TryParse(IO.Path.GetFileName(procDir), pid) OrElse pid = Process.GetCurrentProcess.Id Then Continue For
                Dim cmd As String = ""
                Try
                    ' Arguments are separated by NUL bytes, which become spaces, and backslashes
                    ' become slashes; a process that has ended leaves cmd empty.
                    cmd = IO.File.ReadAllText(procDir & "/cmdline").Replace(ChrW(0), " ").Replace("\", "/")
                Catch
                End Try
                If cmd.TrimEnd.EndsWith(pathEnd) Then
                    Process.GetProcessById(pid).Kill()
                    Return True
                End If
            Next
            Threading.Thread.Sleep(100)
        Loop While Now < deadline
        Return False
    End Function
End Module
