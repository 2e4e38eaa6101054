' Builds licence-purchase records and sends them as query strings to a fixed PHP endpoint address,
' and stores licence values in the registry. MySqlData collects values into string fields that
' default to "-", from three sources: a return URL's query string, a text block after a "Licensing
' Code:" marker, and Form1 controls. getPHPurl() then joins those fields into the request address.
' MySqlURL keeps the same 23 names in parallel arrays indexed by the SqlNames enum, and derives
' licence strings with a character-shifting encrypt. ParameterFunctions splits a text block into
' named values and writes them under a registry key, and it also decides whether a receipt request
' is due. Many methods read Form1 controls directly, so they need that form's controls to exist.
Imports RegisterMagicWaterMark.Form1
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32

''' <summary>
''' Holds one purchase record as strings, where "-" marks a value that was not supplied. Unset
''' fields therefore still appear in the URL as "name=-".
''' </summary>
Public Class MySqlData
    Private installs As String = "-"
    Public TX As String = "-" 'orderID
    Private INV As String = "-" 'invoiceNumber
    Public VN As String = "-" 'version Code
    Public eM As String = "-" 'eMail address
    Public NM As String = "-" 'customer Name
    Private CMP As String = "-" 'company name
    Public USD As String = "-" 'price in USD
    Private iD0 As String = "-" 'IDcode0
    Private iD1 As String = "-" 'IDcode1
    Private iD2 As String = "-" ' etc
    Private iD3 As String = "-"
    Private iD4 As String = "-"
    Private iD5 As String = "-" 'IDcode5
    Private L0 As String = "-" 'license0
    Private L1 As String = "-"
    Private L2 As String = "-"
    Private L3 As String = "-"
    Private L4 As String = "-"
    Private L5 As String = "-" 'license5
    ''' <summary>
    ''' Set either by setAllParameters from Form1.lic.GetDateTimeNow or by a "DT" pair in parsed
    ''' text.
    ''' </summary>
    Public DT As String = "-"
    ''' <summary>
    ''' No method in this class assigns CC or CY except resetData, so getPHPurl sends them as "-".
    ''' </summary>
    Private CC As String = "-"
    Private CY As String = "-"
    ''' <summary>
    ''' Only a "st" pair fills this field, and getPHPurl does not include it.
    ''' </summary>
    Private st As String = "-"
    ''' <summary>
    ''' Becomes True only when setAllParameters reaches its last step without an exception.
    ''' </summary>
    Private bParametersSet As Boolean = False
    Public Sub New()
        resetData()
    End Sub

    ''' <summary>
    ''' Returns every record field to "-" so that a new extraction does not inherit values from an
    ''' earlier one. installs and bParametersSet are not touched. extractFromText calls this before
    ''' it parses.
    ''' </summary>
    Private Sub resetData()
        TX = "-"
        INV = "-"
        VN = "-"
        eM = "-"
        NM = "-"
        CMP = "-"
        USD = "-"
        iD0 = "-"
        iD1 = "-"
        iD2 = "-"
        iD3 = "-"
        iD4 = "-"
        iD5 = "-"
        L0 = "-"
        L1 = "-"
        L2 = "-"
        L3 = "-"
        L4 = "-"
        L5 = "-"
        DT = "-"
        CC = "-"
        CY = "-"
        st = "-"
    End Sub

    ''' <summary>
    ''' Parses the text in Form1.TBlicenseText and, on success, writes the built URL into sURL. On a
    ''' parse failure or an exception it returns False and leaves sURL unchanged.
    ''' </summary>
    Public Function getPHPurl(ByRef sURL As String) As Boolean
        Try
            If extractFromText(Form1.TBlicenseText.Text) Then
                sURL = getPHPurl()
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Gives the same result as the other overload, but fills the fields from a return URL plus
    ''' form values, the current date and generated licences.
    ''' </summary>
    Public Function getPHPurl(ByVal sPPreturnURL As String, ByRef sURL As String) As Boolean
        Try
            If setAllParameters(sPPreturnURL) Then
                sURL = getPHPurl()
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Concatenates the fields in a fixed order and puts the endpoint address in front. For
    ''' example, TX="A1" with everything else at "-" gives
    ''' "...MWMaddRecord.php?TX=A1&amp;VN=-&amp;INV=-&amp;eM=-...". Values are inserted as they
    ''' stand, with no encoding.
    ''' </summary>
    Public Function getPHPurl() As String
        Dim sURL As String = ""
        Try
            sURL = "?TX=" & TX & "&VN=" & VN & "&INV=" & INV & "&eM=" & eM & "&NM=" & NM
            sURL = sURL & "&CMP=" & CMP & "&USD=" & USD & "&id0=" & iD0 & "&id1=" & iD1
            sURL = sURL & "&id2=" & iD2 & "&id3=" & iD3 & "&id4=" & iD4 & "&id5=" & iD5
            sURL = sURL & "&L0=" & L0 & "&L1=" & L1 & "&L2=" & L2 & "&L3=" & L3
            sURL = sURL & "&L4=" & L4 & "&L5=" & L5 & "&DT=" & DT & "&CC=" & CC & "&CY=" & CY
            sURL = "https://www.licensing.example/database/testDB/php/MWMaddRecord.php" & sURL
        Catch ex As Exception

        End Try
        Return sURL
    End Function

    ''' <summary>
    ''' The order matters. setData loads the URL values first, then setOptional overrides name,
    ''' e-mail and company with form entries, and setIDs and setLicenses overwrite the ID and
    ''' licence fields. DT is stamped last. Each called step catches its own exceptions, so a False
    ''' result can only come from the DT line.
    ''' </summary>
    Private Function setAllParameters(ByVal sPPreturnURL As String) As Boolean
        Try
            setData(sPPreturnURL)
            setOptional()
            setIDs()
            setLicenses()
            DT = Form1.lic.GetDateTimeNow
            bParametersSet = True
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Takes the text after the first "?" and passes each "&amp;"-separated piece to setParameter.
    ''' For example, "x?TX=9&amp;VN=2" yields "TX=9" and "VN=2". Text without "?" or "=" changes
    ''' nothing.
    ''' </summary>
    Public Sub setData(ByVal sPPreturnURL As String)

        Try
            If sPPreturnURL.Contains("?") Then
                Dim startIndex As Integer = sPPreturnURL.IndexOf("?")
                Dim sParameterData As String = sPPreturnURL.Remove(0, startIndex + 1)
                If sParameterData.Contains("=") Then
                    ' A query with a single pair and no "&" is passed on whole.
                    If sParameterData.Contains("&") Then
                        Dim sParameters() As String = sParameterData.Split("&")
                        For n As Integer = 0 To sParameters.Length - 1
                            setParameter(sParameters(n))
                        Next
                    Else
                        setParameter(sParameterData)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Matches names case-sensitively and ignores unknown names. "TX=" sets TX to an empty string.
    ''' In "TX=a=b" only "a", the text before the second "=", is kept.
    ''' </summary>
    Private Sub setParameter(ByVal sParameterSent As String)
        Try
            If sParameterSent.Contains("=") Then
                Dim snv() As String = sParameterSent.Split("=")
                Dim sName As String = snv(0)
                Select Case sName
                    Case "TX"
                        TX = snv(1)
                    Case "INV"
                        If snv(0) = "INV" Then
                            INV = snv(1)
                        End If
                    Case "VN"
                        If snv(0) = "VN" Then
                            VN = snv(1)
                        End If
                    Case "eM"
                        eM = snv(1)
                    Case "NM"
                        NM = snv(1)
                    Case "CMP"
                        CMP = snv(1)
                    Case "USD"
                        USD = snv(1)
                    Case "iD0"
                        iD0 = snv(1)
                    Case "iD1"
                        iD1 = snv(1)
                    Case "iD2"
                        iD2 = snv(1)
                    Case "iD3"
                        iD3 = snv(1)
                    Case "iD4"
                        iD4 = snv(1)
                    Case "iD5"
                        iD5 = snv(1)
                    Case "L0"
                        L0 = snv(1)
                    Case "L1"
                        L1 = snv(1)
                    Case "L2"
                        L2 = snv(1)
                    Case "L3"
                        L3 = snv(1)
                    Case "L4"
                        L4 = snv(1)
                    Case "L5"
                        L5 = snv(1)
                    Case "DT"
                        DT = snv(1)
                    Case "st"
                        st = snv(1)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the first six entries of sIDAddresses. If there are fewer entries, the exception
    ''' stops copying at that index and the later IDs keep their previous values.
    ''' </summary>
    Private Sub setIDs()
        Try
            iD0 = sIDAddresses(0)
            iD1 = sIDAddresses(1)
            iD2 = sIDAddresses(2)
            iD3 = sIDAddresses(3)
            iD4 = sIDAddresses(4)
            iD5 = sIDAddresses(5)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the receipt box is ticked. Text equal to the placeholder wording ("Name",
    ''' "eMail Address", "Company Name") counts as not entered and leaves the field as it was.
    ''' </summary>
    Private Sub setOptional()
        Try
            If Form1.CBreceipt.Checked Then
                Dim sName As String = Form1.TBname.Text
                If sName <> "Name" Then
                    NM = sName
                End If
                Dim smail As String = Form1.TBeMail.Text
                If smail <> "eMail Address" Then
                    eM = smail
                End If
                Dim sCompany As String = Form1.TBcompanyName.Text
                If sCompany <> "Company Name" Then
                    CMP = sCompany
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the numeric control's value in upgradeSelected. For any option except Trial, VN
    ''' becomes the matching version name and L0–L5 take the six strings that Form1.lic.encrypt(VN)
    ''' puts into sLicenses. For Trial, VN and the licences keep their earlier values.
    ''' </summary>
    Private Sub setLicenses()
        Try
            upgradeSelected = Form1.NUDtestReturnURLnumber.Value
            If upgradeSelected <> upgradeOptions.Trial Then
                VN = sVersionNames(upgradeSelected)
                sLicenses = Form1.lic.encrypt(VN)
                L0 = sLicenses(0)
                L1 = sLicenses(1)
                L2 = sLicenses(2)
                L3 = sLicenses(3)
                L4 = sLicenses(4)
                L5 = sLicenses(5)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Needs the marker to split the text into exactly two parts, and the second part must hold at
    ''' least 19 ";"-separated fields. Each field goes to setParameter, then prepareLicenseValues
    ''' copies the licences out.
    ''' </summary>
    Private Function extractFromText(ByVal sText As String) As Boolean
        Try
            If sText.Contains("Licensing Code:") Then
                Dim textData() As String = sText.Split("Licensing Code:")
                If textData.Length = 2 Then
                    resetData()
                    ' Counts fields rather than semicolons. For example, 18 semicolons give 19
                    ' fields and are accepted, while 17 give 18 and are rejected.
                    Dim semiColons As Integer = System.Text.RegularExpressions.Regex.Matches(textData(1), ";").Count + 1
                    If semiColons > 18 Then
                        Dim arrayData() As String = textData(1).Split(";".ToCharArray)
                        For n = 0 To arrayData.Length - 1
                            setParameter(arrayData(n))
                        Next
                        If prepareLicenseValues() Then
                            Return True
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' This is the only method in this class that logs an exception instead of discarding
            ' it.
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies L0–L5 into the sLicenses array that setLicenses also fills, so later readers of that
    ''' array see the parsed licences. It throws, and returns False, if the array has fewer than six
    ''' slots.
    ''' </summary>
    Private Function prepareLicenseValues() As Boolean
        Try
            sLicenses(0) = L0
            sLicenses(1) = L1
            sLicenses(2) = L2
            sLicenses(3) = L3
            sLicenses(4) = L4
            sLicenses(5) = L5
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function

End Class

''' <summary>
''' Keeps one record in SqlValues, where each position matches SqlNames and ParameterNames.
''' </summary>
Public Class MySqlURL

    ''' <summary>
    ''' Members are used as array indices, Transaction=0 through State=22, so their order must stay
    ''' aligned with SqlFields, SqlValues and ParameterNames.
    ''' </summary>
    Public Enum SqlNames
        Transaction 'orderID
        INV ' invoiceNumber
        Version ' versionCode
        Email ' eMail Address
        Name ' Customer Name
        Company ' company
        Usd ' price in USD
        Id0
        Id1
        Id2
        Id3
        Id4
        Id5
        License0 ' license string
        License1
        License2
        License3
        License4
        License5
        [Date] ' date
        CountryCode ' country code
        Currency ' currency
        State ' status
    End Enum
    Private SqlFields() As String = {"TX", "INV", "VN", "eM", "NM", "CMP", "USD",
                                     "iD0", "iD1", "iD2", "iD3", "iD4", "iD5",
                                     "L0", "L1", "L2", "L3", "L4", "L5",
                                     "DT", "CC", "CY", "st"}
    Private SqlValues() As String = {"-", "-", "-", "-", "-", "-", "-",
                                     "-", "-", "-", "-", "-", "-",
                                     "-", "-", "-", "-", "-", "-",
                                     "-", "-", "-", "-"}
    Private ParameterNames() As String = {"TX", "INV", "VN", "eM", "NM", "CMP", "USD",
                                          "iD0", "iD1", "iD2", "iD3", "iD4", "iD5",
                                          "L0", "L1", "L2", "L3", "L4", "L5",
                                          "DT", "CC", "CY", "st"}

    ''' <summary>
    ''' Inside this class the names sLicenses and sIdents refer to these private six-slot arrays,
    ''' not to any same-named member outside the class.
    ''' </summary>
    Private sLicenses() As String = {"-", "-", "-", "-", "-", "-"}
    Private sIdents() As String = {"-", "-", "-", "-", "-", "-"}
    Private Fields As SqlNames


    ''' <summary>
    ''' Only the query-string branch returns early, giving "?" plus the parsed result. Every other
    ''' path that completes assigns "-". After an exception the method returns whatever sParameters
    ''' held at that point.
    ''' </summary>
    Public Function getURLparametersFromText(ByVal sTextData As String, ByVal sLicense As String, Optional bLicenseFile As Boolean = False) As String
        Dim sParameters As String = "?"
        Try
            If bLicenseFile Then
                sParameters = sParameters & getParametersFromLicenseFile(sTextData, sLicense)
            Else
                If sTextData.Contains("?") Then
                    ' data(1) is the text between the first and second "?".
                    Dim data() As String = sTextData.Split("?")
                    If data(1).Contains("=") Then
                        sParameters = sParameters & getParameters(data(1), sLicense)
                        Return sParameters
                    End If
                End If
            End If
            sParameters = "-"
        Catch ex As Exception

        End Try
        Return sParameters
    End Function

    Private Function getParametersFromLicenseFile(ByVal sTextData As String, ByVal sLicense As String) As String
        Dim sParameters = ""
        Return sParameters
    End Function

    ''' <summary>
    ''' First copies sIDAddresses into sIdents. If there are more than six addresses, the exception
    ''' skips the parsing. Each "&amp;"-separated pair then goes to setParameter. Without "&amp;"
    ''' the method returns "-".
    ''' </summary>
    Private Function getParameters(ByVal sParameterData As String, ByVal sLicense As String) As String
        Dim sParameters As String = ""
        Try
            For n = 0 To sIDAddresses.Length - 1
                sIdents(n) = sIDAddresses(n)
            Next
            If sParameterData.Contains("&") Then
                Dim sData() As String = sParameterData.Split("&")
                For n = 0 To sData.Length - 1
                    setParameter(sData(n))
                Next
            Else
                Return "-"
            End If
        Catch ex As Exception

        End Try
        Return sParameters
    End Function

    ''' <summary>
    ''' Accepts only pairs with exactly one "=". "st" is stored in the State slot and a lowercase
    ''' "cc" in CountryCode. Other names are ignored.
    ''' </summary>
    Private Sub setParameter(ByVal sParameterPair As String)
        Try
            If sParameterPair.Contains("=") Then
                Dim NV() As String = sParameterPair.Split("=")
                If NV.Length = 2 Then
                    If NV(0) = "st" Then
                        SqlValues(SqlNames.State) = NV(1)
                    ElseIf NV(0) = "cc" Then
                        SqlValues(SqlNames.CountryCode) = NV(1)
                    ElseIf NV(0) = "cc" Then
                        SqlValues(SqlNames.Usd) = NV(1)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Encrypts each sIdents entry with the same activation code into the sLicenses slot at the
    ''' same index.
    ''' </summary>
    Private Function getLicenses(ByVal sCode As String) As Boolean
        Try
            For n = 0 To sLicenses.Length - 1
                sLicenses(n) = encrypt(sIdents(n), sCode)
            Next
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Inputs with five or fewer characters other than '0', including empty input, give "-". That
    ''' check also guarantees the doubling loop ends. Otherwise each output character sits at
    ''' index(code char)+index(input char) in the alphabet, which is written twice, so sums up to 70
    ''' behave as addition modulo 36. For example, input "ABCDEF" with code "BBBBB" gives "BCDE-F".
    ''' </summary>
    Public Function encrypt(ByVal sInput As String, ByVal sActivationCode As String) As String
        Dim encryptText As String = ""
        Dim sBaseCode As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Try
            ' A character absent from the alphabet has index -1. It shifts the result back by one
            ' place, and when both characters are absent Chars throws, so the partial text is
            ' returned after the error is logged.
            If sInput.Replace("0", "").Length > 5 Then
                Do Until sInput.Length >= sActivationCode.Length
                    sInput = sInput & sInput
                Loop

                For n = 0 To sActivationCode.Length - 1
                    ' Puts a dash before output positions 4, 8 and so on. A 16-character code
                    ' therefore yields four groups of four.
                    If n > 0 And n Mod 4 = 0 Then
                        encryptText = encryptText & "-"
                    End If
                    Dim c As Char = sActivationCode.Chars(n)
                    Dim iCode As Integer = sBaseCode.IndexOf(c)
                    c = sInput.Chars(n)
                    Dim iID As Integer = sBaseCode.IndexOf(c)
                    encryptText = encryptText & sBaseCode.Chars(iCode + iID)
                Next
            Else
                encryptText = "-"
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return encryptText
    End Function

    ''' <summary>
    ''' Positions 7 to 12 are Id0 to Id5 in SqlNames.
    ''' </summary>
    Private Sub setIDs(ByVal id0 As String, ByVal id1 As String, ByVal id2 As String,
                       ByVal id3 As String, ByVal id4 As String, ByVal id5 As String)
        SqlValues(7) = id0
        SqlValues(8) = id1
        SqlValues(9) = id2
        SqlValues(10) = id3
        SqlValues(11) = id4
        SqlValues(12) = id5
    End Sub

    ''' <summary>
    ''' The licences at 13–18 are derived from the IDs at 7–12 with one code, so setIDs must run
    ''' first.
    ''' </summary>
    Private Sub setLicenses(ByVal sCode As String)
        SqlValues(13) = encrypt(SqlValues(7), sCode)
        SqlValues(14) = encrypt(SqlValues(8), sCode)
        SqlValues(15) = encrypt(SqlValues(9), sCode)
        SqlValues(16) = encrypt(SqlValues(10), sCode)
        SqlValues(17) = encrypt(SqlValues(11), sCode)
        SqlValues(18) = encrypt(SqlValues(12), sCode)
    End Sub

    ''' <summary>
    ''' Each pair starts with "&amp;", so the caller supplies the leading "?".
    ''' </summary>
    Private Function getIDandLicenses() As String
        Dim sParameters As String = ""
        sParameters = sParameters & "&" & ParameterNames(7) & "=" & SqlValues(7)
        sParameters = sParameters & "&" & ParameterNames(8) & "=" & SqlValues(8)
        sParameters = sParameters & "&" & ParameterNames(9) & "=" & SqlValues(9)
        sParameters = sParameters & "&" & ParameterNames(10) & "=" & SqlValues(10)
        sParameters = sParameters & "&" & ParameterNames(11) & "=" & SqlValues(11)
        sParameters = sParameters & "&" & ParameterNames(12) & "=" & SqlValues(12)

        sParameters = sParameters & "&" & ParameterNames(13) & "=" & SqlValues(13)
        sParameters = sParameters & "&" & ParameterNames(14) & "=" & SqlValues(14)
        sParameters = sParameters & "&" & ParameterNames(15) & "=" & SqlValues(15)
        sParameters = sParameters & "&" & ParameterNames(16) & "=" & SqlValues(16)
        sParameters = sParameters & "&" & ParameterNames(17) & "=" & SqlValues(17)
        sParameters = sParameters & "&" & ParameterNames(18) & "=" & SqlValues(18)

        Return sParameters
    End Function

    ''' <summary>
    ''' name goes to position 4 (Name) and email to 3 (Email), matching SqlNames rather than the
    ''' argument order.
    ''' </summary>
    Private Sub setOptional(ByVal tx As String, ByVal inv As String, ByVal name As String,
                            ByVal email As String, ByVal company As String, ByVal usd As String,
                            ByVal currency As String, ByVal country As String)
        SqlValues(0) = tx
        SqlValues(1) = inv
        SqlValues(4) = name
        SqlValues(3) = email
        SqlValues(5) = company
        SqlValues(6) = usd
        SqlValues(20) = currency
        SqlValues(21) = country
    End Sub

    ''' <summary>
    ''' Emits TX, INV, NM, eM, CMP and USD pairs in that order, each with a leading "&amp;".
    ''' </summary>
    Private Function getOptional() As String
        Dim sParameters As String = ""
        sParameters = sParameters & "&" & ParameterNames(0) & "=" & SqlValues(0)
        sParameters = sParameters & "&" & ParameterNames(1) & "=" & SqlValues(1)
        sParameters = sParameters & "&" & ParameterNames(4) & "=" & SqlValues(4)
        sParameters = sParameters & "&" & ParameterNames(3) & "=" & SqlValues(3)
        sParameters = sParameters & "&" & ParameterNames(5) & "=" & SqlValues(5)
        sParameters = sParameters & "&" & ParameterNames(6) & "=" & SqlValues(6)
        sParameters = sParameters & "&" & ParameterNames(20) & "=" & SqlValues(20)
        sParameters = sParameters & "&" & ParameterNames(20) & "=" & SqlValues(21)
        Return sParameters
    End Function

    ''' <summary>
    ''' VN is stored at position 2 and DT at 19.
    ''' </summary>
    Private Sub setRequired(ByVal version As String, ByVal dt As String)
        SqlValues(2) = version
        SqlValues(19) = dt
    End Sub

    ''' <summary>
    ''' Ignores its arguments and reads what setRequired stored, so setRequired must be called
    ''' first.
    ''' </summary>
    Private Function getRequired(ByVal version As String, ByVal dt As String) As String
        Dim sParameters As String = ""
        sParameters = sParameters & "&" & ParameterNames(2) & "=" & SqlValues(2)
        sParameters = sParameters & "&" & ParameterNames(19) & "=" & SqlValues(19)
        Return sParameters
    End Function

    Private Function arrangeParameters() As String
        Dim sParameters As String = ""

        Return sParameters
    End Function

End Class

''' <summary>
''' Values are matched to sParameterNames by index. The text's last part is both the final value and
''' the registry key that every write uses.
''' </summary>
Public Class ParameterFunctions
    Private reg As New RegistryIO
    Private sParameterNames() As String = {"License0", "License1", "License2", "License3", "License4", "License5",
                                           "Date", "eMail", "Name", "PPtxID", "USD", "product-license-version"}
    Private sParameterValues() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", ""}

    ''' <summary>
    ''' The text must contain ParameterSection and ParameterSeperators and must split into exactly
    ''' as many parts as sParameterNames has names. The last part must contain the fixed path
    ''' fragment. The earlier parts are then written in order, and the method returns False at the
    ''' first failed write. HKLM is closed on every exit.
    ''' </summary>
    Public Function extractFromText(ByVal sText As String) As Boolean
        Try
            If sText.Contains(ParameterSection) Then
                If sText.Contains(ParameterSeperators) Then
                    Dim sParameters() As String = sText.Split(ParameterSection)
                    Dim iLen As Integer = sParameters.Length
                    If iLen = sParameterNames.Length Then
                        sParameterValues(iLen - 1) = sParameters(iLen - 1)
                        Dim sVersion As String = sParameterValues(iLen - 1)
                        If sParameters(iLen - 1).Contains("PelmeNix\MagicWaterMark\") Then
                            For i = 0 To sParameters.Length - 2
                                sParameterValues(i) = sParameters(i)
                                If Not reg.writeHKLM(sVersion, sParameterNames(i), sParameterValues(i)) Then
                                    reg.closeHKLM()
                                    Return False
                                End If
                            Next
                            reg.closeHKLM()
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        reg.closeHKLM()
        Return False
    End Function

    ''' <summary>
    ''' Refreshes sPHPvalues from the form as a side effect, then returns the fixed base address
    ''' ending in "?" with no values appended.
    ''' </summary>
    Public Function getReceiptURL() As String
        Dim receiptURL As String = "https://www.licensing.example/database/php/newSaleRecord-22.php?"
        Try
            updateReceiptParameters()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return receiptURL
    End Function

    ''' <summary>
    ''' Returns True only when the receipt box is ticked, PaymentMade is set and ReceiptRequestSent
    ''' is not. An exception yields False.
    ''' </summary>
    Public Function receiptNeeded() As Boolean
        Try
            If Form1.CBreceipt.Checked AndAlso PaymentMade AndAlso Not ReceiptRequestSent Then
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Sub sendRegistration()

    End Sub

    ''' <summary>
    ''' Slot 4 takes the name box text and slot 3 the e-mail box text, but only when the text is
    ''' longer than one character. Empty or single-character entries leave the slots as they were.
    ''' </summary>
    Private Function updateReceiptParameters() As Boolean
        Try
            Dim firstname As String = Form1.TBname.Text
            If firstname.Length > 1 Then
                sPHPvalues(4) = firstname
            End If
            Dim lastname As String = Form1.TBeMail.Text
            If lastname.Length > 1 Then
                sPHPvalues(3) = lastname
            End If
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
End Class
