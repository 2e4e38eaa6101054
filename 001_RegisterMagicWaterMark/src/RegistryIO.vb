Imports Microsoft.Win32

''' <summary>
''' Stores and fetches string values under HKEY_LOCAL_MACHINE\SOFTWARE, routing every path through
''' WOW6432Node when that key was found at construction. The constructor sets the flag once, and
''' every later read, write and existence check adds the same root to the caller's relative subkey
''' based on it. Writes first ensure the subkey exists and create it if needed, while reads return
''' an empty string when the subkey is absent. Every exception is passed to Globals.Errors.addError
''' instead of being thrown, so callers only see empty strings or False.
''' </summary>
Public Class RegistryIO
    'HKLM Software\Magic Software\Magic.NET 5.20
    Dim bWOW64LMavailable As Boolean = False

    ''' <summary>
    ''' The flag is still False while this check runs, so it opens "SOFTWARE\WOW6432Node". The
    ''' result fixes the root for all later calls on this instance.
    ''' </summary>
    Sub New()
        'everytime the app comes up lets make sure we know what type of machine we are on so 32 or 64-bit machine
        Try
            'learnt the hard way mixing 32/64 bit could clobber reg entries if the wrong 
            'path used and app x90 not sure just x64
            bWOW64LMavailable = checkHKLMsubKeyExists("WOW6432Node")
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
    End Sub

    'i have a big worry i collide with some other app and over write their information 
    'so im going with MagicWaterMark
    Public Function readHKLM(subKey As String, sKey As String) As String
        Dim sReturn As String = ""
        Try
            ' Existence is tested with the relative path before subKey is rewritten into the full
            ' hive path that GetValue needs. For example, "MagicWaterMark" on a machine with
            ' WOW6432Node becomes "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\MagicWaterMark".
            If checkHKLMsubKeyExists(subKey) Then
                'lets assume this app never uses keys within Keys so the subkey will exist 
                'uninstalled and reinstalled software will already exist so lets get on with it
                If bWOW64LMavailable Then
                    subKey = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\" & subKey
                Else
                    subKey = "HKEY_LOCAL_MACHINE\SOFTWARE\" & subKey

                End If
                ' sReturn is passed as the default, so a missing value name under an existing
                ' subkey still yields "".
                sReturn = My.Computer.Registry.GetValue(subKey, sKey, sReturn)
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return sReturn
    End Function

    'if its already been read..etc
    Public Function deleteHKLM(subKey As String) As Boolean


    End Function
    Public Function writeHKLM(subKey As String, sKeyName As String, sKeyValue As String) As Boolean
        Try
            'does our key exist if not create it
            If ensureHKLMsubKeyExists(subKey) Then
                Dim sKey As String = ""
                If bWOW64LMavailable Then
                    sKey = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\" & subKey
                Else
                    sKey = "HKEY_LOCAL_MACHINE\SOFTWARE\" & subKey

                End If
                My.Computer.Registry.SetValue(sKey, sKeyName, sKeyValue)
                writeHKLM = True
            Else
                writeHKLM = False
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
            writeHKLM = False
        End Try
    End Function

    Private Function ensureHKLMsubKeyExists(subKey As String) As Boolean
        Try
            If checkHKLMsubKeyExists(subKey) = False Then
                'for 64bit 
                'Computer\HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Magic Software\Magic.NET 5.20 
                'for 32bit 
                'HKEY_LOCAL_MACHINE\SOFTWARE\Magic Software\Magic.NET 5.20
                If bWOW64LMavailable Then
                    subKey = "SOFTWARE\WOW6432Node\" & subKey
                Else
                    subKey = "SOFTWARE\" & subKey
                End If
                ' This is reached only when the check found no key. A create that is refused, for
                ' example without write access to HKLM, throws and is caught below, returning
                ' False.
                If My.Computer.Registry.LocalMachine.CreateSubKey(subKey) IsNot Nothing Then
                    ensureHKLMsubKeyExists = True
                Else
                    ensureHKLMsubKeyExists = False
                End If
            Else
                ensureHKLMsubKeyExists = True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
            ensureHKLMsubKeyExists = False
        End Try
    End Function
    'assume that its already been opened for reads. then leave it ..do not close it only need to do that before exiting our
    Public Function checkHKLMsubKeyExists(subKey As String) As Boolean
        Try

            ' Only whether the result is non-null matters here. The opened key is neither kept nor
            ' closed.
            Dim oReg As RegistryKey
            If bWOW64LMavailable Then
                oReg = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\WOW6432Node\" & subKey)
            Else
                oReg = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\" & subKey)
            End If
            If oReg IsNot Nothing Then
                checkHKLMsubKeyExists = True
            Else
                checkHKLMsubKeyExists = False
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
            checkHKLMsubKeyExists = False
        End Try
    End Function

    Public Sub closeHKLM()
        Try
            ' Closes the shared LocalMachine root key object, and any error it raises goes to the
            ' shared error list.
            My.Computer.Registry.LocalMachine.Close()
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
    End Sub
End Class
