' Ties licenses to the current machine: construction collects up to five network adapter addresses
' and a disk identifier, then works out the edition from license values under the local machine
' registry. A version's license is its upgrade code combined with each machine identifier by
' encrypt, and checking recomputes those strings and compares them with what readUpgradeLicenses
' loads into the shared sLicenses array. Installing runs the other way, taking buyer details from
' a payment return URL and writing License0..License5 plus those details under AppSubKey and the
' version name. Each method catches its own exceptions, logs them to Errors and falls back to an
' empty or false result.
Imports System.Management
Imports System.Net.NetworkInformation

Public Class Licensing
    Private reg As New RegistryIO
    Private bLicenses(9) As Boolean
    Private iLicensedTotal As Integer = 0
    Private iRegistered As Integer = 0

    ''' <summary>
    ''' Order matters: the adapter addresses fill sIDAddresses first, the disk identifier then goes
    ''' into slot 5, and only with both in place can getRegisteredVersion encrypt against them.
    ''' </summary>
    Sub New()
        Try
            sIDAddresses = getAllMacAddresses()
            sIDAddresses(5) = getHDID()
            Globals.registeredVersion = getRegisteredVersion()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Picks the upgrade step from the registered edition to the target: registered Basic with
    ''' target Premium gives "...?Version=basictopremium", while Trial asking for Premium gets
    ''' "premium". A Trial target matches no branch and returns an empty string.
    ''' </summary>
    Friend Function getBuyURL(target As workingVersions) As String
        getBuyURL = ""
        Try
            targetVersion = target
            Dim sBuyURL As String = "https://www.shop.example/qx5pdvu9/html/MWM-Buy.html?Version="
            If targetVersion = workingVersions.Starter Then
                Return sBuyURL & sVersionNames(workingVersions.Starter).ToLower
            ElseIf targetVersion = workingVersions.Basic Then
                If Globals.registeredVersion = workingVersions.Starter Then Return sBuyURL & sVersionNames(upgradeOptions.StarterToBasic).ToLower
                Return sBuyURL & sVersionNames(upgradeOptions.Basic).ToLower
            ElseIf targetVersion = workingVersions.Standard Then
                If Globals.registeredVersion = workingVersions.Basic Then Return sBuyURL & sVersionNames(upgradeOptions.BasicToStandard).ToLower
                If Globals.registeredVersion = workingVersions.Starter Then Return sBuyURL & sVersionNames(upgradeOptions.StarterToStandard).ToLower
                Return sBuyURL & sVersionNames(upgradeOptions.Standard).ToLower
            ElseIf targetVersion = workingVersions.Premium Then
                If Globals.registeredVersion = workingVersions.Standard Then Return sBuyURL & sVersionNames(upgradeOptions.StandardToPremium).ToLower
                If Globals.registeredVersion = workingVersions.Basic Then Return sBuyURL & sVersionNames(upgradeOptions.BasicToPremium).ToLower
                If Globals.registeredVersion = workingVersions.Starter Then Return sBuyURL & sVersionNames(upgradeOptions.StarterToPremium).ToLower
                Return sBuyURL & sVersionNames(upgradeOptions.Premium).ToLower
            ElseIf targetVersion = workingVersions.Test Then
                Return sBuyURL & sVersionNames(upgradeOptions.Test).ToLower
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    ''' <summary>
    ''' License values come from sLicenses, which must be filled before the call, and only entries
    ''' of at least 8 characters are written. Returns True once every write has been attempted, even
    ''' if some failed and cleared bOK.
    ''' </summary>
    Public Function installTextLicense(dt As String, eM As String, NM As String, TX As String, USD As String, VN As String) As Boolean
        Try
            Dim sVersionName As String = VN
            Dim bOK As Boolean = True
            For i = 0 To 5
                If sLicenses(i).Length >= 8 Then writeRegistryKey(sVersionName, "License" & i.ToString, sLicenses(i), bOK)
            Next
            writeRegistryKey(sVersionName, "Name", NM, bOK)
            writeRegistryKey(sVersionName, "eMail", eM, bOK)
            writeRegistryKey(sVersionName, "PayPaltxID", TX, bOK)
            writeRegistryKey(sVersionName, "PayPalusd", USD, bOK)
            writeRegistryKey(sVersionName, "Date", dt, bOK)
            Return True
        Catch
        End Try
        Return False
    End Function
    ''' <summary>
    ''' iVersionToLicense is an upgradeOptions index into sVersionNames and sUpgradeCodes. Nothing
    ''' is written unless the URL contains COMPLETED, and the buyer details are stored as whole
    ''' key=value segments.
    ''' </summary>
    Public Function installSelectedLicense(iVersionToLicense As Integer, sPayPalReturnURL As String) As Boolean
        Try
            If sPayPalReturnURL.Contains("COMPLETED") Then
                Dim NM As String = getReturnedParameter("Name", sPayPalReturnURL)
                Dim eM As String = getReturnedParameter("email", sPayPalReturnURL)
                Dim TX As String = getReturnedParameter("tx", sPayPalReturnURL)
                Dim USD As String = getReturnedParameter("amt", sPayPalReturnURL)
                Dim bOK As Boolean = True
                Return writeRegistryValues(sVersionNames(iVersionToLicense), sUpgradeCodes(iVersionToLicense), NM, eM, TX, USD, bOK)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return False
    End Function
    Private Function getReturnedParameter(sParameter As String, sReturnedURL As String) As String
        Dim sParameterValue As String = ""
        Try
            ' Only a split into exactly two pieces is parsed; anything else yields an empty
            ' string.
            Dim sSplit1() As String = sReturnedURL.Split("?PayPalReturn=")
            If sSplit1.Length = 2 Then
                Dim sSplit2() As String = sSplit1(1).Split("&")
                For I = 0 To sSplit2.Length - 1
                    ' Case-insensitive substring match, so the first segment containing the key is
                    ' returned whole: "amt" on a sample URL gives "amt=7.00", not "7.00".
                    If sSplit2(I).ToLower.Contains(sParameter.ToLower) Then
                        Return sSplit2(I)
                    End If
                Next
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sParameterValue
    End Function
    ''' <summary>
    ''' Adapters fill slots 0-4 in enumeration order, an adapter without a physical address giving
    ''' an empty string; slot 5 is left empty for the disk identifier.
    ''' </summary>
    Private Function getAllMacAddresses() As String()
        Dim sAllMacAddresses() As String = {"", "", "", "", "", ""}
        Try

            Dim iCount As Integer = 0
            Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

            For Each adapter As NetworkInterface In nics
                Dim sDescription As String = adapter.Description
                Dim sMAC As String = adapter.GetPhysicalAddress().ToString

                sAllMacAddresses(iCount) = sMAC
                iCount += 1
                ' After the fifth address iCount is 5, so returning here keeps slot 5 free.
                If iCount > 4 Then Return sAllMacAddresses
            Next
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return sAllMacAddresses
    End Function
    ''' <summary>
    ''' Keeps the last non-null Signature or SerialNumber property across all drives, with
    ''' underscores, dots and each "0000" run removed. An empty result makes encrypt leave slot 5
    ''' empty.
    ''' </summary>
    Private Function getHDID() As String
        Try
            Dim sHDID As String = ""

            Dim objClass As New ManagementClass("Win32_LogicalDisk")
            Dim objScope As New ManagementScope("\\" + System.Environment.MachineName + "\root\cimv2")
            Dim objQuery As New SelectQuery("SELECT * FROM WIN32_DiskDrive")

            Dim objSearcher As New ManagementObjectSearcher(objScope, objQuery)
            Dim objPropertyDataCollection As PropertyDataCollection
            For Each objItem As ManagementObject In objSearcher.Get
                objPropertyDataCollection = objItem.Properties
                For Each InstalledCharacterSet As PropertyData In objPropertyDataCollection
                    If (InstalledCharacterSet.Value IsNot Nothing) AndAlso (InstalledCharacterSet.Name.ToLower() = "signature" Or InstalledCharacterSet.Name.ToLower.Contains("serialnumber")) Then
                        sHDID = InstalledCharacterSet.Value.ToString.Replace("_", "").Replace(".", "").Replace("0000", "")
                    End If
                Next
            Next
            Return sHDID
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Thresholds on the weighted total: 32 or more is Premium, 16 Standard, 4 Basic, 1 Starter,
    ''' else Trial.
    ''' </summary>
    Friend Function getRegisteredVersion() As workingVersions

        Try
            Dim iTotal As Integer = getLicensedTotal()

            If iTotal >= 32 Then
                Return workingVersions.Premium
            ElseIf iTotal >= 16 Then
                Return workingVersions.Standard
            ElseIf iTotal >= 4 Then
                Return workingVersions.Basic
            ElseIf iTotal >= 1 Then
                Return workingVersions.Starter
            Else
                Return workingVersions.Trial
            End If
        Catch ex As Exception
            Errors.addError(ex)
            Return workingVersions.Trial
        End Try
    End Function
    Private Function getLicensedTotal() As Integer
        Dim iTotal As Integer = 0
        Try
            ' Weights in upgradeOptions order, set so a base plus its upgrade reaches the next
            ' threshold: Starter 1 + StarterToBasic 3 = 4, Basic 4 + BasicToStandard 12 = 16,
            ' Standard 16 + StandardToPremium 16 = 32. An upgrade alone falls short:
            ' BasicToPremium by itself scores 28, which gives Standard.
            Dim iVersionOrder() As Integer = {1, 3, 15, 31, 4, 12, 28, 16, 16, 32}
            For I = 0 To 9
                If testIfUpgradeLicensed(I) Then
                    iTotal += iVersionOrder(I)
                End If
            Next
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return iTotal
    End Function
    ''' <summary>
    ''' A single slot whose stored value of at least 8 characters equals the recomputed one is
    ''' enough, so one matching adapter or the disk identifier licenses the version.
    ''' </summary>
    Private Function testIfUpgradeLicensed(iVersionNumber As Integer) As Boolean

        Try
            If readUpgradeLicenses(iVersionNumber) Then
                Dim sEncrypted() As String = encrypt(sUpgradeCodes(iVersionNumber))

                For I = 0 To 5
                    If sLicenses(I).Length >= 8 AndAlso sLicenses(I) = sEncrypted(I) Then Return True
                Next
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Replaces sLicenses with one version's stored values; True unless a read throws.
    ''' </summary>
    Private Function readUpgradeLicenses(iVersionNumber As Integer) As Boolean
        Try
            For i As Integer = 0 To 5
                sLicenses(i) = reg.readHKLM(AppSubKey & sVersionNames(iVersionNumber), "License" & i.ToString)
            Next i
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Slots 0-4 use addresses with at least six characters other than "0", slot 5 a disk
    ''' identifier of at least eight characters; failing identifiers leave an empty slot that the
    ''' length checks elsewhere skip.
    ''' </summary>
    Public Function encrypt(sCode As String) As String()
        Dim sEncrypt() As String = {"", "", "", "", "", ""}
        For i As Integer = 0 To 4
            If sIDAddresses(i).Replace("0", "").Length >= 6 Then
                sEncrypt(i) = encrypt(sIDAddresses(i), sCode)
            Else
                sEncrypt(i) = ""
            End If
        Next i
        If sIDAddresses(5).Length >= 8 Then
            sEncrypt(5) = encrypt(sIDAddresses(5), sCode)
        End If
        Return sEncrypt
    End Function
    ''' <summary>
    ''' Adds the table position of each code character to that of the input character at the same
    ''' index and emits the character at the sum; the table is written twice so sums up to 70 stay
    ''' in range. Code "B" (1) with input "Z" (25) gives position 26, "0". A hyphen goes before
    ''' every fourth character after the first, so a 12-character code yields "XXXX-XXXX-XXXX".
    ''' </summary>
    Public Function encrypt(sInput As String, sActivationCode As String) As String
        Dim sEncrypted As String = ""
        Dim chARR As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Try
            If sInput.Replace("0", "").Length > 5 Then
                ' Doubling until the input is at least as long as the code keeps Substring(I, 1)
                ' in range: a 12-character address for a 16-character code grows to 24.
                While sInput.Length < sActivationCode.Length
                    sInput &= sInput
                End While

                For I = 0 To sActivationCode.Length - 1
                    If I > 0 And I Mod 4 = 0 Then sEncrypted &= "-"
                    Dim c1 As Char = sActivationCode.Substring(I, 1)
                    Dim ind As Integer = chARR.IndexOf(c1)
                    c1 = sInput.Substring(I, 1)
                    Dim ind1 As Integer = chARR.IndexOf(c1)
                    sEncrypted &= chARR(ind + ind1)
                Next
            Else
                sEncrypted = "-"
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sEncrypted
    End Function
    ''' <summary>
    ''' The registry is closed only after writeAllKeys completes; a failed write clears bOK but
    ''' still returns True.
    ''' </summary>
    Public Function writeRegistryValues(sKeyName As String, sCode As String, _
                                        sName As String, _
                                        sEmail As String, _
                                        sTxID As String, _
                                        sUSD As String, ByRef bOK As Boolean) As Boolean


        Try

            Dim sEncrypted() As String = encrypt(sCode)

            If writeAllKeys(sKeyName, sEncrypted, sName, sEmail, sTxID, sUSD, bOK) Then
                reg.closeHKLM()
                Return True
            End If


        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return False
    End Function
    Private Function writeAllKeys(sSubkey As String, sEncrypted() As String, _
                                  sName As String, _
                                  sEmail As String, _
                                  sPPtx As String, _
                                  sPPusd As String, ByRef bOK As Boolean) As Boolean
        Try
            For i As Integer = 0 To 5
                If sEncrypted(i).Length >= 8 Then writeRegistryKey(sSubkey, "License" & i.ToString, sEncrypted(i), bOK)
            Next i

            writeRegistryKey(sSubkey, "Name", sName, bOK)
            writeRegistryKey(sSubkey, "eMail", sEmail, bOK)
            writeRegistryKey(sSubkey, "PayPaltxID", sPPtx, bOK)
            writeRegistryKey(sSubkey, "PayPalusd", sPPusd, bOK)
            writeRegistryKey(sSubkey, "Date", GetDateTimeNow(), bOK)

            Return True

        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return False
    End Function
    ''' <summary>
    ''' The key path is AppSubKey plus the version name, and bOK is only ever cleared here, so one
    ''' failed write leaves the caller's flag False.
    ''' </summary>
    Private Sub writeRegistryKey(sSubKey As String, sKey As String, sValue As String, ByRef bOK As Boolean, Optional bCloseKey As Boolean = False)
        If Not (reg.writeHKLM(AppSubKey & sSubKey, sKey, sValue)) Then bOK = False
        If bCloseKey Then reg.closeHKLM()
    End Sub
    ''' <summary>
    ''' Minute-hour-day-month-year without zero padding, so 9:05 begins "5-9-".
    ''' </summary>
    Public Function GetDateTimeNow() As String
        Try
            Dim dt As DateTime = Now
            Return dt.Minute.ToString & "-" & dt.Hour.ToString & "-" & dt.Day.ToString & "-" & dt.Month.ToString & "-" & dt.Year.ToString
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return ""

    End Function
End Class
