Option Explicit On
Imports System.ComponentModel
''' <summary>
''' Keeps the text, inset and option settings in one file, with the three sections joined by
''' FunctionBreak, and keeps the previous file as a single backup.
''' </summary>
Public Class AppData
    'Option variables and constants --------------------------------
    Private sIOdata As String = ""
    Private sSavedFileFolder As String = LocalAppDataPath & LocalKeepFolder
    Private sSavedFilePath As String = sSavedFileFolder & "MWMappData.txt"
    Private sBackupFilePath As String = sSavedFileFolder & "MWMappData.bak"
    ''' <summary>
    ''' Holds the three sections in file order: text (0), inset (1), options (2). Only a successful
    ''' readAppData fills it, so the properties return empty strings until then.
    ''' </summary>
    Private sAppDataRead() As String = {"", "", ""}

    ''' <summary>
    ''' Returns True only when the file exists, contains FunctionBreak and splits into exactly three
    ''' parts. On any other result the ByRef arguments are left unchanged. Exceptions are logged and
    ''' give False.
    ''' </summary>
    Public Function readAppData(ByRef sTextData As String, ByRef sInsetData As String, ByRef sOptionData As String) As Boolean
        Try
            If My.Computer.FileSystem.FileExists(sSavedFilePath) Then
                sIOdata = My.Computer.FileSystem.ReadAllText(sSavedFilePath)
                If sIOdata.Contains(FunctionBreak) Then
                    Dim sIOreadSeparated() As String = sIOdata.Split(FunctionBreak)
                    ' Stored data that contains FunctionBreak would split into more than three
                    ' parts, so the whole file is rejected.
                    If sIOreadSeparated.Length = 3 Then
                        For i As Integer = 0 To 2
                            sAppDataRead(i) = sIOreadSeparated(i)
                        Next
                        sTextData = getTextData
                        sInsetData = getInsetData
                        sOptionData = getOptionData
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The result tells the caller whether to go on. Yes saves and gives True. No discards changes
    ''' and also gives True. Cancel, closing the box, or a failure gives False.
    ''' </summary>
    Public Function writeAppData(ByRef instCtrl As InsetControl, ByRef optns As OptionSettings, ByRef txtCtrl As TextControl) As Boolean
        Try
            Dim ans As MsgBoxResult
            ans = ConfirmSaveData(instCtrl, optns, txtCtrl)
            If ans = MsgBoxResult.No Then
                Return True
            ElseIf ans = MsgBoxResult.Yes Then
                sIOdata = ""
                ' The section order here must match the indexes readAppData uses: text, then
                ' inset, then options. It differs from the parameter order.
                sIOdata = txtCtrl.getAllTextData & FunctionBreak
                sIOdata &= instCtrl.getAllInsetData & FunctionBreak
                sIOdata &= optns.getAllOptionData
                If My.Computer.FileSystem.DirectoryExists(sSavedFileFolder) = False Then

                    My.Computer.FileSystem.CreateDirectory(sSavedFileFolder)
                End If
                If My.Computer.FileSystem.FileExists(sSavedFilePath) Then
                    ' RenameFile raises an error if the target name already exists, so the old
                    ' backup is deleted first. This leaves only one backup.
                    If My.Computer.FileSystem.FileExists(sBackupFilePath) Then
                        My.Computer.FileSystem.DeleteFile(sBackupFilePath)
                    End If
                    My.Computer.FileSystem.RenameFile(sSavedFilePath, "MWMappData.bak")
                End If
                ' Passing False overwrites the file rather than appending to it.
                My.Computer.FileSystem.WriteAllText(sSavedFilePath, sIOdata, False)
                Return True
            Else 'No Save
                Return False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Public Function ConfirmSaveData(ByRef instCtrl As InsetControl, ByRef optns As OptionSettings, ByRef txtCtrl As TextControl) As MsgBoxResult
        ' Stays Ignore if MsgBox is never reached, and writeAppData treats that like Cancel.
        ConfirmSaveData = MsgBoxResult.Ignore
        Try
            Dim msg As String = "Do You want to Save Setting Changes?"
            msg &= vbCrLf & "'Yes' = Save any WaterMark Changes You have made"
            msg &= vbCrLf & "'No' = Discard All WaterMark Changes made"
            msg &= vbCrLf & "'Cancel' = Return and continue working"
            msg &= vbCrLf & "'Closing this Box' is the same as 'Cancel'"
            ' Form1 is raised above other windows only while the box is open.
            Form1.TopMost = True
            ConfirmSaveData = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Save WaterMark Settings?")
            Form1.TopMost = False
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Repeated here so TopMost is cleared even when an exception skips the reset inside Try.
        Form1.TopMost = False
    End Function
    '----------------------------------------------------------------
    Public ReadOnly Property getTextData As String
        Get
            Return sAppDataRead(0)
        End Get
    End Property
    Public ReadOnly Property getInsetData As String
        Get
            Return sAppDataRead(1)
        End Get
    End Property
    Public ReadOnly Property getOptionData As String
        Get
            Return sAppDataRead(2)
        End Get
    End Property
End Class
