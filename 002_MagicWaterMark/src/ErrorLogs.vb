Imports System.Windows
Imports System.Management
Imports System.IO
Imports MagicWaterMark.Globals

''' <summary>
''' Collects this session's exceptions in memory, persists them ahead of the log loaded at startup,
''' and builds a report with machine details that is opened with the shell. Every helper catches its
''' own exceptions and routes them back into addError, so none of these members throws to its
''' caller.
''' </summary>
Public Class ErrorLogs

    ''' <summary>
    ''' Log text loaded once from disk in the constructor. Later writes do not refresh it.
    ''' </summary>
    Private ErrorLog As String = ""
    ''' <summary>
    ''' This session's errors, newest first, because addError prepends each entry.
    ''' </summary>
    Private LatestErrors As String = ""

    Public Sub New()

        'only readErrorLog as soon as the class is instantiated

        ErrorLog = readErrorLog()

    End Sub

    Public ReadOnly Property sErrorLog() As String

        Get
            Return ErrorLog
        End Get

    End Property

    Public ReadOnly Property sLatestErrors() As String

        Get
            Return LatestErrors
        End Get

    End Property

    ''' <summary>
    ''' Builds one timestamped entry per exception. Nothing is recorded for Nothing, and any failure
    ''' while formatting is silently dropped, so logging can never raise.
    ''' </summary>
    Public Sub addError(ByVal ex As Exception)

        Dim eMessage As String = ""

        Try
            If ex Is Nothing Then Exit Sub

            eMessage &= "Error occurred at: " & Format(Now, "Long Time").ToString & " on " & Format(Now, "Long Date").ToString & vbCrLf

            If ex.ToString.Contains(" in ") Then
                ' The String separator overload splits on the whole text " in ". Only the piece
                ' before the first match and the piece after it, up to any next match, are kept,
                ' and the second piece is put on its own indented "   in " line.
                Dim sData() As String = ex.ToString.Split(" in ", StringSplitOptions.None)


                eMessage &= sData(0) & vbCrLf
                eMessage &= "   in " & sData(1)

            Else
                eMessage &= vbCrLf & ex.ToString

            End If

            'only add linefeeds if message worth sending
            If eMessage.Length > 5 Then
                eMessage += vbCrLf
            End If

            ' Prepending keeps the newest entry at the top of both the report and the saved log.
            LatestErrors = eMessage & LatestErrors

        Catch ex2 As Exception


        End Try

    End Sub

    ''' <summary>
    ''' When nothing was logged this session, the user is asked first and a No returns True without
    ''' writing anything. Otherwise the run details and an end marker are passed as the suffix of
    ''' the report, which is then written and opened.
    ''' </summary>
    Public Function ShowErrorLog() As Boolean
        Dim bStat As Boolean

        Try
            Dim sVersion As String

            'if no errors logged - then ask if want to view error log - otherwise just view it

            If LatestErrors.Length = 0 Then
                'no errors - 
                'display message - is user wants to view entire error log

                If MsgBox("No Errors have been logged this session" & vbCrLf & "Do you want to view ErrorLog History?" & vbCrLf & "Please be patient - may be slow to view",
                          MsgBoxStyle.YesNo, "No Errors This Session") = MsgBoxResult.No Then

                    Return True 'don't bother viewing error log

                End If

            End If

            'add runtime parameters to error log

            sVersion = vbCrLf & "Run Details: " & vbCrLf & RunVersion.RunDetails & vbCrLf

            'append logs to versions of errors

            sVersion &= "******************End of Error Log****************************" & vbCrLf

            'write temporary file and open

            writeErrorReport("", sVersion)

            bStat = True


        Catch ex As Exception
            addError(ex)

        End Try

        Return bStat

    End Function

    ''' <summary>
    ''' Any exception stops the build and returns whatever lines were gathered so far, possibly an
    ''' empty string.
    ''' </summary>
    Private Function GetPCdetails() As String
        Dim sData As String = ""

        Try

            sData = My.Application.Info.ProductName & " Version: " & Globals.AppVersion & vbCrLf

            sData &= "Error log produced " & Date.Now.ToString & vbCrLf & Getprocessor()
            sData &= "Total Physical Memory = " & My.Computer.Info.TotalPhysicalMemory & vbCrLf
            sData &= "Total Virtual Memory = " & My.Computer.Info.TotalVirtualMemory & vbCrLf
            sData &= "Available Physical Memory = " & My.Computer.Info.AvailablePhysicalMemory & vbCrLf
            sData &= "OS Full Name = " & My.Computer.Info.OSFullName & vbCrLf
            sData &= "OS Platform = " & My.Computer.Info.OSPlatform & vbCrLf
            sData &= "OS Version = " & My.Computer.Info.OSVersion & vbCrLf
            sData &= "MagicWaterMark Version = " & My.Application.Info.Version.ToString & vbCrLf

            sData &= "*****************************" & vbCrLf

        Catch

        End Try

        Return sData

    End Function

    ''' <summary>
    ''' Runs a WMI query over Win32_Processor and returns one "Name - CurrentClockSpeed" line per
    ''' processor. If the query fails, it returns the lines gathered so far, or an empty string.
    ''' </summary>
    Private Function Getprocessor() As String
        Dim myManagementObjectSearcher As ManagementObjectSearcher
        Dim strData As String = ""
        Try

            myManagementObjectSearcher =
                New ManagementObjectSearcher("Select * from  Win32_Processor")

            For Each oreturn As ManagementObject In myManagementObjectSearcher.Get

                ' Display Processor Name and Clock Speed.

                strData &=
                    String.Format("{0} - {1}",
                        oreturn("Name"),
                        oreturn("CurrentClockSpeed")) & vbCrLf
            Next

        Catch ex As Exception

        End Try

        Return strData

    End Function

    ''' <summary>
    ''' Builds a minute-hour-day-month-year stamp with no zero padding, joined by dashes. It returns
    ''' an empty string on failure.
    ''' </summary>
    Private Function GetDateTimeNow() As String

        ''-------  Which returns: Minutes-Hour-Day-Month-Year

        Try
            Dim dOrder As DateTime = Date.Now

            Return dOrder.Minute.ToString & "-" & dOrder.Hour.ToString & "-" & dOrder.Day.ToString & "-" & dOrder.Month.ToString & "-" & dOrder.Year.ToString


        Catch

        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Errors are logged, not thrown, so callers cannot tell whether the process started.
    ''' </summary>
    Public Sub ProcessStart(ByVal sProcessString As String, Optional ByVal bAdmin As Boolean = False)

        ''sProcessstring must be full path size and file specification

        Dim info As New ProcessStartInfo

        Try

            ' Shell execution lets a document path such as a .txt report open in its associated
            ' program. It is also required for the "runas" verb to take effect.
            info.UseShellExecute = True

            If bAdmin = True Then
                ' The "runas" verb asks Windows to elevate, which may show a consent prompt.
                info.Verb = "runas"   'run as administrator
            End If

            info.FileName = sProcessString

            Dim MyProcess As New Process
            MyProcess.StartInfo = info
            MyProcess.Start()

        Catch ex As Exception
            addError(ex)
        End Try


    End Sub

    Public Sub RelativeProcessStart(ByVal sProcessString As String, Optional ByVal bAdmin As Boolean = False)

        ''sProcessstring must be full path size and file specification

        Dim PathTemp As String

        Try


            ' The path is joined with no separator added, so sProcessString must begin with a
            ' backslash, e.g. "\help.txt".
            PathTemp = Environment.CurrentDirectory & sProcessString

            ProcessStart(PathTemp, bAdmin)


        Catch ex As Exception
            addError(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Collapses any run of blank lines into a single line break. Three CRLFs in a row need two
    ''' passes: the first leaves two CRLFs, the second leaves one.
    ''' </summary>
    Private Function removeWhiteLines(ByVal sText As String) As String
        Try
            Dim sCheck As String = vbCrLf & vbCrLf

            While sText.Contains(sCheck)

                sText = sText.Replace(sCheck, vbCrLf)

            End While
        Catch ex As Exception
            addError(ex)

        End Try

        Return sText
    End Function

    ''' <summary>
    ''' When the text has more than iMaxNumberOfLines CRLF-separated lines, it keeps the first
    ''' iMaxNumberOfLines lines, each ending in CRLF. Shorter text, or text without CRLF, comes back
    ''' unchanged.
    ''' </summary>
    Private Function LimitStringLines(ByVal sText As String, Optional ByVal iMaxNumberOfLines As Integer = 10000) As String

        Dim sLines As String = sText

        Try
            If sText.Contains(vbCrLf) Then
                'create Array of lines - check quantity of lines first
                Dim sLineArray() As String = sText.Split(vbCrLf, StringSplitOptions.None)

                If sLineArray.Length > iMaxNumberOfLines Then
                    sLines = ""
                    For i As Integer = 0 To iMaxNumberOfLines - 1
                        sLines &= sLineArray(i) & vbCrLf
                    Next
                End If

            End If

        Catch ex As Exception
            addError(ex)
        End Try

        Return sLines

    End Function

    ''' <summary>
    ''' Keeps the head of the text, which holds the newest entries. A text over iMaxCharacters is
    ''' cut to iMaxCharacters - 1 characters, e.g. 99999 for the default.
    ''' </summary>
    Private Function LimitFileLength(ByVal sText As String, Optional ByVal iMaxCharacters As Integer = 100000) As String

        Try
            If sText.Length > iMaxCharacters Then
                sText = sText.Substring(0, iMaxCharacters - 1)
            End If
        Catch ex As Exception
            addError(ex)
        End Try

        Return sText

    End Function

    ''' <summary>
    ''' Falls back to the .bak copy when ErrorLog.txt is missing. That happens when writeErrorLog
    ''' renamed the old file but failed before writing the new one. It returns an empty string when
    ''' neither file exists or reading fails.
    ''' </summary>
    Private Function readErrorLog() As String
        'Reads ErrorLog from file to remain within application

        Dim sReadErrorStore As String = ""

        Try

            Dim sErrorPath As String
            Dim sErrorPathOld As String
            Dim sErrorPathNew As String

            sErrorPath = Globals.LocalAppDataPath & Globals.LocalKeepFolder
            sErrorPathOld = sErrorPath & "ErrorLog.bak"
            sErrorPathNew = sErrorPath & "ErrorLog.txt"

            If My.Computer.FileSystem.FileExists(sErrorPathNew) Then
                sReadErrorStore = My.Computer.FileSystem.ReadAllText(sErrorPathNew)
            ElseIf My.Computer.FileSystem.FileExists(sErrorPathOld) Then
                sReadErrorStore = My.Computer.FileSystem.ReadAllText(sErrorPathOld)
            Else
                sReadErrorStore = ""
            End If


        Catch ex As Exception
            addError(ex)
        End Try

        Return sReadErrorStore


    End Function

    Public Function writeErrorLog() As Boolean
        Return writeErrorLog("", "")
    End Function

    ''' <summary>
    ''' Saves the log as prefix, then this session's errors, then the log loaded at startup, and
    ''' keeps a single backup of the previous file. It returns False if any step throws; the error
    ''' is logged instead.
    ''' </summary>
    Private Function writeErrorLog(ByVal sPrefix As String, ByVal sSuffix As String) As Boolean
        'This function updates the ErrorLog File

        Dim bResult As Boolean = False

        Try

            Dim ErrLogText As String = ""
            Dim sErrorPath As String
            Dim sErrorPathOld As String
            Dim sErrorPathNew As String

            sErrorPath = Globals.LocalAppDataPath & Globals.LocalKeepFolder
            sErrorPathOld = sErrorPath & "ErrorLog.bak"
            sErrorPathNew = sErrorPath & "ErrorLog.txt"

            If My.Computer.FileSystem.DirectoryExists(sErrorPath) = False Then
                My.Computer.FileSystem.CreateDirectory(sErrorPath)
            End If


            ' The rotation happens before the new file is written, so at most one older copy,
            ' ErrorLog.bak, is kept. An existing .bak is deleted first so that the rename cannot
            ' collide with it.
            If My.Computer.FileSystem.FileExists(sErrorPathNew) Then
                If My.Computer.FileSystem.FileExists(sErrorPathOld) Then
                    My.Computer.FileSystem.DeleteFile(sErrorPathOld)
                End If

                My.Computer.FileSystem.RenameFile(sErrorPathNew, "ErrorLog.bak") 'only one old error log is kept

            End If

            ErrLogText = sPrefix & LatestErrors & ErrorLog

            ErrLogText = removeWhiteLines(ErrLogText)

            ' The suffix is appended after trimming and blank-line removal, so it is never cut
            ' off.
            ErrLogText = LimitFileLength(ErrLogText)

            ErrLogText &= vbCrLf & sSuffix

            ' OpenTextFileWriter is called with append set to False, so the file is overwritten
            ' rather than extended.
            Dim w0 As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sErrorPathNew, False)
            w0.WriteLine(ErrLogText)
            w0.Close()

            bResult = True

        Catch ex As Exception
            addError(ex)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Assembles the machine details, then this session's errors, then the errors loaded at
    ''' startup, writes them to RegisterErrorReport.txt and opens that file with the shell.
    ''' </summary>
    Private Function writeErrorReport(Optional ByVal sPrefix As String = "", Optional ByVal sSuffix As String = "") As Boolean
        'This function writes the error report file RegisterErrorReport.txt

        Dim bResult As Boolean = False

        Try

            Dim sErrorLogReport As String = ""
            Dim sErrorLogReportFile As String
            Dim sErrorPath As String

            sErrorLogReport = GetPCdetails()

            sErrorLogReport &= "This session: " & vbCrLf
            ' Text of 5 characters or fewer counts as no errors here, the same threshold that
            ' addError uses.
            If LatestErrors.Length > 5 Then
                sErrorLogReport &= LatestErrors & vbCrLf
            Else
                sErrorLogReport &= "   No Errors this Session" & vbCrLf
            End If

            sErrorLogReport &= "*****************************" & vbCrLf

            sErrorLogReport &= "Previous Errors: " & vbCrLf
            If ErrorLog.Length > 5 Then
                sErrorLogReport &= ErrorLog & vbCrLf
            Else
                sErrorLogReport &= "   No Previous Errors Logged" & vbCrLf
            End If

            sErrorLogReport &= "*****************************" & vbCrLf

            ' The prefix goes in before trimming, so a long prefix can push older errors past the
            ' length limit.
            sErrorLogReport = sPrefix & sErrorLogReport

            sErrorLogReport = removeWhiteLines(sErrorLogReport)

            sErrorLogReport = LimitFileLength(sErrorLogReport)

            sErrorLogReport &= vbCrLf & sSuffix

            sErrorPath = Globals.LocalAppDataPath & Globals.LocalKeepFolder
            sErrorLogReportFile = sErrorPath & "RegisterErrorReport.txt"

            If Not My.Computer.FileSystem.DirectoryExists(sErrorPath) Then
                My.Computer.FileSystem.CreateDirectory(sErrorPath)
            End If

            ' Deleting the old report first means each run replaces the previous report instead of
            ' adding to it.
            If My.Computer.FileSystem.FileExists(sErrorLogReportFile) Then
                My.Computer.FileSystem.DeleteFile(sErrorLogReportFile)
            End If

            Dim w0 As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sErrorLogReportFile, False)
            w0.WriteLine(sErrorLogReport)
            w0.Close()


            'show errorReport
            ProcessStart(sErrorLogReportFile)

            ' True means the file was written and the open was requested. ProcessStart swallows
            ' its own failures, so True does not prove the viewer actually opened.
            bResult = True
        Catch ex As Exception
            addError(ex)
        End Try

        Return bResult

    End Function

End Class
