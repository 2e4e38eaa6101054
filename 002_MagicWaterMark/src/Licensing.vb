' Checks and stores hardware-bound product licenses in the registry, and from them sets the
' registered edition. The constructor caches up to five network adapter addresses and one disk
' identifier, then scores every license key. Each stored value is compared with encrypt applied to
' one cached identifier and an edition's activation code. The scores are summed so that an upgrade
' key plus its base key reach the next edition's threshold in setRegisteredVersion.
' writeRegistryValues does the reverse: it encrypts a code against the same identifiers and writes
' the results with buyer details under the edition's subkey.
Imports System.Management

Public Class Licensing
    Dim accReg As New AccessRegistry
    Dim bLicenses(9) As Boolean
    Dim iLicensedTotal As Integer = 0
    ''' <summary>
    ''' Running score built by getRegisteredVersion; it is not reset, so each further call adds onto
    ''' the previous total.
    ''' </summary>
    Dim iRegistered As Integer = 0
    ''' <summary>
    ''' Slots 0 to 4 hold adapter addresses matched against License0 to License4; License5 is
    ''' matched against sHDDid.
    ''' </summary>
    Dim sMacAddresses As String()
    Dim sHDDid As String = ""


    ''' <summary>
    ''' Check Version Licenses
    ''' </summary>
    Public Sub New()
        Try

            ' Appends WOW6432Node to the shared registry base paths when it exists, and rebuilds
            ' the application key from them; RunDetails records which branch ran.
            If accReg.checkHKCUsubKeyExists("WOW6432Node") Then
                LocalMachine += "WOW6432Node\"
                HKLMappKey = LocalMachine + AppSubKey
                RunDetails += "LMWtrue;"
            Else : RunDetails += "LMWfalse;"
            End If

            If accReg.checkHKLMsubKeyExists("WOW6432Node") Then
                CurrentUser += "WOW6432Node\"
                HKCUappKey = CurrentUser + AppSubKey
                RunDetails += "CUWtrue;"
            Else : RunDetails += "CUWfalse;"
            End If

            ' Both identifiers must be cached before getRegisteredVersion, because
            ' checkIfRegistered indexes sMacAddresses and encrypts sHDDid.
            sMacAddresses = getAllMacAddresses(True)
            sHDDid = getHDID(True)

            getRegisteredVersion(True)
        Catch ex As Exception : Errors.addError(ex) : End Try

    End Sub


#Region "Read Keys and Versions"

#Region "Register"
    Public Sub getRegisteredVersion(Optional ByVal bAddToData As Boolean = False)
        Try

            ' Weights are chosen so an upgrade plus its base lands on the next threshold in
            ' setRegisteredVersion: Starter 1 plus StarterToBasic 3 gives 4 (Basic), Basic 4 plus
            ' BasicToStandard 12 gives 16 (Standard), Standard 16 plus StandardToPremium 16 gives
            ' 32 (Premium).
            If checkIfRegistered(1, "Starter", bAddToData) = True Then iRegistered += 1
            If checkIfRegistered(2, "StarterToBasic", bAddToData) = True Then iRegistered += 3
            If checkIfRegistered(3, "StarterToStandard", bAddToData) = True Then iRegistered += 15
            If checkIfRegistered(4, "StarterToPremium", bAddToData) = True Then iRegistered += 31
            If checkIfRegistered(5, "Basic", bAddToData) = True Then iRegistered += 4
            If checkIfRegistered(6, "BasicToStandard", bAddToData) = True Then iRegistered += 12
            If checkIfRegistered(7, "BasicToPremium", bAddToData) = True Then iRegistered += 28
            If checkIfRegistered(8, "Standard", bAddToData) = True Then iRegistered += 16
            If checkIfRegistered(9, "StandardToPremium", bAddToData) = True Then iRegistered += 16
            If checkIfRegistered(10, "Premium", bAddToData) = True Then iRegistered += 32


            Call setRegisteredVersion(iRegistered)
            If bAddToData Then RunDetails += "RV" + iRegistered.ToString + ";"
        Catch ex As Exception : Errors.addError(ex) : End Try
    End Sub


    ''' <summary>
    ''' Returns True if any of the six License values under sKey matches its expected encryption;
    ''' the loop does not stop at a match, so RunDetails logs every slot as "T&lt;n&gt;-" then
    ''' "i&lt;k&gt;-&lt;value without dashes&gt;;".
    ''' </summary>
    Private Function checkIfRegistered(ByVal iRegistrationTest As Integer, ByVal sKey As String, Optional ByVal bAddToData As Boolean = False) As Boolean
        Dim bCheck As Boolean = False
        Try
            Dim sCode As String = ""
            Select Case iRegistrationTest
                Case 1 : sCode = StarterActivationCode
                Case 2 : sCode = StarterToBasicActivationCode
                Case 3 : sCode = StarterToStandardActivationCode
                Case 4 : sCode = StarterToPremiumActivationCode

                Case 5 : sCode = BasicActivationCode
                Case 6 : sCode = BasicToStandardActivationCode
                Case 7 : sCode = BasicToPremiumActivationCode

                Case 8 : sCode = StandardActivationCode
                Case 9 : sCode = StandardToPremiumActivationCode

                Case 10 : sCode = PremiumActivationCode
                ' A test number outside 1 to 10 reads nothing and reports unregistered.
                Case Else : Return False
            End Select

            If bAddToData Then RunDetails += "T" + iRegistrationTest.ToString + "-"
            Dim sLicense As String() = {"", "", "", "", "", ""}
            Dim sFrom As String = ""

            For i = 0 To 5
                sFrom = "License" + i.ToString

                sLicense(i) = accReg.readHKLM(sKey, sFrom)


                If bAddToData Then RunDetails += "i" + i.ToString + "-" + sLicense(i).Replace("-", "")
                ' Values shorter than 8 characters are treated as empty slots and never compared.
                If sLicense(i).Length >= 8 Then

                    If i = 5 Then
                        If sLicense(i) = encrypt(sHDDid, sCode) Then bCheck = True
                    Else
                        If sLicense(i) = encrypt(sMacAddresses(i), sCode) Then bCheck = True
                    End If

                End If
                If bAddToData Then RunDetails += ";"
            Next
        Catch ex As Exception : Errors.addError(ex) : End Try

        Return bCheck
    End Function

    ''' <summary>
    ''' Builds the six License values to store: one per cached adapter address and one for the disk
    ''' id, leaving "" wherever the identifier is shorter than 8 characters, so writeAllKeys skips
    ''' that slot.
    ''' </summary>
    Private Function encrypt(ByVal sCode As String) As String()
        Dim sEncrypted As String() = {"", "", "", "", "", ""}
        For i = 0 To 4
            If sMacAddresses(i).Length >= 8 Then sEncrypted(i) = encrypt(sMacAddresses(i), sCode)
        Next
        If sHDDid.Length >= 8 Then sEncrypted(5) = encrypt(sHDDid, sCode)

        Return sEncrypted
    End Function

    ''' <summary>
    ''' Derives a license string by adding, position by position, the alphabet index of each
    ''' activation code character to that of the input character. For example, code "B" (index 1)
    ''' with input "3" (index 29) gives index 30, which is "4". The output has one character per
    ''' code character and a dash before every fourth one after the first.
    ''' </summary>
    Public Function encrypt(ByVal sInput As String, ByVal sActivationCode As String) As String
        Dim sEncrypted As String = ""
        ' The 36-character alphabet is written twice so that a sum of two indexes, at most 35 + 35
        ' = 70, still lands inside the 72-character string without a modulo.
        Dim sKeyMaps As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Try
            ' An empty input returns the activation code unchanged.
            If sInput.Length > 0 Then
                ' Doubles the input until it is at least as long as the code, so that sInput(i)
                ' exists for each i; for example, "AB" against a 5-character code becomes
                ' "ABABABAB".
                While sInput.Length < sActivationCode.Length
                    sInput += sInput
                End While

                For i = 0 To sActivationCode.Length - 1
                    If i > 0 And i Mod 4 = 0 Then sEncrypted += "-"
                    Dim icToEnc As Integer = sKeyMaps.IndexOf(sActivationCode(i))
                    Dim icInput As Integer = sKeyMaps.IndexOf(sInput(i))

                    ' A character missing from the alphabet gives index -1, and the out-of-range
                    ' lookup is caught, leaving the partial result.
                    sEncrypted += sKeyMaps(icToEnc + icInput)
                Next
            Else : sEncrypted = sActivationCode
            End If

        Catch ex As Exception : Errors.addError(ex) : End Try
        Return sEncrypted
    End Function
#End Region

    ''' <summary>
    ''' Takes the physical addresses of the first five interfaces in enumeration order; slots with
    ''' no interface stay "".
    ''' </summary>
    Public Function getAllMacAddresses(Optional ByVal bAddToData As Boolean = False) As String()
        Dim sMacAddresses As String() = {"", "", "", "", ""}
        Try
            Dim iCount As Integer = 0
            For Each eNItem As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

                Dim sMacAddress As String = eNItem.GetPhysicalAddress.ToString
                sMacAddresses(iCount) = sMacAddress

                If bAddToData Then RunDetails = RunDetails + "M" + iCount.ToString + "-" + sMacAddress + ";"
                iCount += 1
                ' Stops after the fifth address, because the array has only five slots.
                If iCount > 4 Then
                    Return sMacAddresses
                End If
            Next
        Catch ex As Exception
            Errors.addError(ex)
            Return sMacAddresses
        End Try
        Return sMacAddresses
    End Function


    ''' <summary>
    ''' Collects every non-null WMI disk property into 101-slot arrays and returns the value of the
    ''' last one read. A 102nd property makes the index throw, and the catch returns "".
    ''' </summary>
    Public Function getHDIDtest(Optional ByVal bAddToData As Boolean = False) As String
        Try
            Dim sAnswer(100) As String
            Dim iDR(100) As String
            Dim key As String = ""
            Dim driveClass As New ManagementClass("Win32_LogicalDisk")

            ' get the hard disk properties           
            Dim driveScope As New ManagementScope("\\" + Environment.MachineName + "\root\cimv2")
            Dim driveQuery As New SelectQuery("SELECT * FROM WIN32_DiskDrive")
            Dim objSearcher As New ManagementObjectSearcher(driveScope, driveQuery)
            Dim objPD As PropertyData
            Dim cnt As Integer = 0
            For Each ob As ManagementObject In objSearcher.Get()
                For Each objPD In ob.Properties
                    If objPD.Value IsNot Nothing Then
                        If objPD.Name.Length >= 1 Then
                            iDR(cnt) = objPD.Name
                            sAnswer(cnt) = objPD.Value.ToString
                            cnt += 1
                            key = objPD.Value.ToString
                        End If
                    End If
                Next
            Next

            Return key
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ""
    End Function

    Function getHDIDold() As String
        Try
            Dim key As String = ""
            Dim driveClass As New ManagementClass("Win32_LogicalDisk")

            ' get the hard disk properties           
            Dim driveScope As New ManagementScope("\\" + Environment.MachineName + "\root\cimv2")
            Dim driveQuery As New SelectQuery("SELECT * FROM WIN32_DiskDrive")
            Dim objSearcher As New ManagementObjectSearcher(driveScope, driveQuery)
            For Each ob As ManagementObject In objSearcher.Get()
                For Each objPD As PropertyData In ob.Properties
                    If objPD.Value IsNot Nothing Then
                        ' Returns the first disk Signature found, or "" if no disk reports one.
                        If objPD.Name = "Signature" Then
                            key = objPD.Value.ToString
                            Return key
                        End If
                    End If
                Next
            Next

            Return key
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Returns the first disk property named Signature or containing "serialnumber", with
    ''' underscores, dots and runs of "0000" removed. It returns "" when none is found or WMI fails.
    ''' </summary>
    Function getHDID(Optional ByVal bAddToData As Boolean = False) As String
        Try
            Dim key As String = ""
            Dim driveClass As New ManagementClass("Win32_LogicalDisk")

            ' get the hard disk properties           
            Dim driveScope As New ManagementScope("\\" + Environment.MachineName + "\root\cimv2")
            Dim driveQuery As New SelectQuery("SELECT * FROM WIN32_DiskDrive")
            Dim objSearcher As New ManagementObjectSearcher(driveScope, driveQuery)
            For Each ob As ManagementObject In objSearcher.Get()
                For Each objPD As PropertyData In ob.Properties
                    If objPD.Value IsNot Nothing Then
                        If objPD.Name.ToLower = "signature" Or objPD.Name.ToLower.Contains("serialnumber") Then
                            key = objPD.Value.ToString.Replace("_", "").Replace(".", "").Replace("0000", "")

                            If bAddToData Then RunDetails += "HD-" + key + ";"
                            Return key
                        End If
                    End If
                Next
            Next


            Return key
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Maps a score to an edition by threshold, highest first: 32 or more is Premium, 16 Standard,
    ''' 4 Basic, 1 Starter. Anything lower ends as Trial, because the second assignment overwrites
    ''' PremiumTrial.
    ''' </summary>
    Public Sub setRegisteredVersion(ByVal iRegistered As Integer)
        Try
            Select Case iRegistered
                Case Is >= 32 : RunVersion.RegisteredVersion = RunVersion.versions.Premium
                Case Is >= 16 : RunVersion.RegisteredVersion = RunVersion.versions.Standard
                Case Is >= 4 : RunVersion.RegisteredVersion = RunVersion.versions.Basic
                Case Is >= 1 : RunVersion.RegisteredVersion = RunVersion.versions.Starter
                Case Else
                    RunVersion.RegisteredVersion = RunVersion.versions.PremiumTrial
                    RunVersion.RegisteredVersion = RunVersion.versions.Trial
            End Select
        Catch ex As Exception : Errors.addError(ex) : End Try

    End Sub

    ''' <summary>
    ''' bOK is only ever cleared, by any failing write, so the caller must set it True beforehand.
    ''' The return value reports only that writeAllKeys finished without an exception, and HKLM is
    ''' closed only in that case.
    ''' </summary>
    Public Function writeRegistryValues(ByVal sKeyName As String, sCode As String, ByVal sName As String, ByVal sEmail As String, ByVal sTxID As String, ByVal sUSS As String, ByRef bOK As Boolean) As Boolean
        Try
            Dim sEncrypted As String() = encrypt(sCode)

            If writeAllKeys(sKeyName, sEncrypted, sName, sEmail, sTxID, sUSS, bOK) Then
                accReg.closeHKLM()
                Return True
            End If

        Catch ex As Exception : Errors.addError(ex) : End Try

        Return False

    End Function

    ''' <summary>
    ''' Writes each usable License slot, then the name, email, transaction id, amount and a time
    ''' stamp, all under AppSubKey plus the edition subkey. It returns True even when individual
    ''' writes failed; those failures show only in bOK.
    ''' </summary>
    Private Function writeAllKeys(ByVal sSubkey As String, sEncrypted As String(), ByVal sName As String, ByVal sEmail As String,
                                  ByVal sPPtx As String, ByVal sPPusd As String, ByRef bOK As Boolean) As Boolean
        Try
            For i = 0 To 5
                If sEncrypted(i).Length >= 8 Then
                    writeRegistryKey(AppSubKey + sSubkey, "License" + i.ToString, sEncrypted(i), bOK)
                End If
            Next

            writeRegistryKey(AppSubKey + sSubkey, "Name", sName, bOK)
            writeRegistryKey(AppSubKey + sSubkey, "eMail", sEmail, bOK)
            writeRegistryKey(AppSubKey + sSubkey, "PayPaltxID", sPPtx, bOK)
            writeRegistryKey(AppSubKey + sSubkey, "PayPalusd", sPPusd, bOK)
            writeRegistryKey(AppSubKey + sSubkey, "Date", GetDateTimeNow, bOK)
            Return True
        Catch ex As Exception : Errors.addError(ex) : End Try

        Return False

    End Function

    ''' <summary>
    ''' Every call in this class leaves bCloseKey False, so a failed write here only clears bOK.
    ''' </summary>
    Private Sub writeRegistryKey(ByVal sSubKey As String, ByVal sKey As String, ByVal sValue As String, ByRef bOK As Boolean, Optional ByVal bCloseKey As Boolean = False)
        If accReg.writeHKLM(sSubKey, sKey, sValue) = False Then
            bOK = False
            If bCloseKey Then accReg.closeHKLM()
        End If
    End Sub

    ''' <summary>
    ''' Returns 32 as soon as a premium upgrade verifies on top of its base. Otherwise it adds each
    ''' base and upgrade weight, which gives the same score scale as getRegisteredVersion.
    ''' </summary>
    Friend Function readAllLicenses() As Integer
        Dim iCheck As Integer = 0

        Try
            iCheck = readOneLicense("Starter", StarterActivationCode, 1)

            If iCheck = 1 Then
                ' StarterToStandard and StarterToBasic are alternatives: only the first that
                ' verifies is added.
                If readOneLicense("StarterToPremium", StarterToPremiumActivationCode, 31) = 31 Then iCheck += 31 : Return 32
                If readOneLicense("StarterToStandard", StarterToStandardActivationCode, 15) = 15 Then
                    iCheck += 15
                ElseIf readOneLicense("StarterToBasic", StarterToBasicActivationCode, 3) = 3 Then : iCheck += 3
                End If

            End If


            iCheck += readOneLicense("Basic", BasicActivationCode, 4)

            ' The Basic upgrades are tried only when the total is exactly 4, which is Basic alone
            ' or Starter plus StarterToBasic.
            If iCheck = 4 Then
                If readOneLicense("BasicToPremium", BasicToPremiumActivationCode, 28) = 28 Then iCheck += 28 : Return 32
                If readOneLicense("basicToStandard", BasicToStandardActivationCode, 12) = 12 Then iCheck += 12
            End If


            iCheck += readOneLicense("Standard", StandardActivationCode, 16)
            ' StandardToPremium is tried only when the total is exactly 16, that is Standard alone
            ' or a Starter or Basic upgrade to Standard.
            If iCheck = 16 Then
                If readOneLicense("StandardToPremium", StandardToPremiumActivationCode, 16) = 16 Then iCheck += 16 : Return 32
            End If


            iCheck += readOneLicense("Premium", PremiumActivationCode, 32)

        Catch ex As Exception : Errors.addError(ex) : End Try
        Return iCheck

    End Function

    ''' <summary>
    ''' Returns iSuccess on the first slot whose stored value matches, otherwise 0. Exceptions are
    ''' logged and also give 0.
    ''' </summary>
    Friend Function readOneLicense(ByVal sSubKey As String, ByVal sCode As String, ByVal iSuccess As Integer) As Integer
        Try
            Dim sReadLicense As String() = {"", "", "", "", "", ""}

            Dim sComparisson As String = ""
            For i = 0 To 5
                sReadLicense(i) = accReg.readHKLM(sSubKey, "License" + i.ToString)
                If sReadLicense(i).Length >= 8 Then
                    If i = 5 Then
                        sComparisson = encrypt(sHDDid, sCode)
                    Else
                        sComparisson = encrypt(sMacAddresses(i), sCode)
                    End If

                    If sReadLicense(i) = sComparisson Then Return iSuccess
                End If


            Next
        Catch ex As Exception : Errors.addError(ex) : End Try

        Return 0
    End Function


    Private Function GetDateTimeNow() As String
        Try
            Dim d As DateTime = Now
            ' Unpadded minute-hour-day-month-year, each part joined by a dash.
            Dim s As String = d.Minute.ToString + "-" + d.Hour.ToString + "-" + d.Day.ToString + "-" + d.Month.ToString + "-" + d.Year.ToString
            Return s
        Catch ex As Exception : Errors.addError(ex) : End Try
        Return ""
    End Function
#End Region


End Class
