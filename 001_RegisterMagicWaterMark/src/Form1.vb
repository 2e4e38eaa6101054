' Hosts a license-upgrade window. When first shown it checks that licensing registry values can be
' written, lays out its panels, sets the upgrade buttons from the registered version and starts a
' WebView2 browser with a fresh data folder. Once the browser core is ready it loads a sale-record
' script. After each successful navigation it updates the address labels and checks the landed URL
' for two things: a payment return, which installs a license, and the sale-record script, which
' triggers one follow-up visit to the version comparison page. A separate panel lets a license be
' entered as text and hides the browser while open. Closing the form may start a receipt
' navigation and then launches an executable from the parent folder.
Option Explicit On
Option Strict On

Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Web.WebView2.Core

Public Class Form1

   ''' <summary>
   ''' Shared licensing object used by the registry probe, both install paths, the buy URLs and the
   ''' registered-version lookup.
   ''' </summary>
   Public lic As New Licensing
   Dim pmtrFns As New ParameterFunctions
   ''' <summary>
   ''' Product name with spaces, hyphens and apostrophes removed, so "A-B C" becomes "ABC". It feeds
   ''' sAppFolder and, through it, sAppDataPath under the local application data folder.
   ''' </summary>
   ReadOnly sAppname As String = My.Application.Info.ProductName.Replace(" ", "").Replace("-", "").Replace("'", "")
   ReadOnly sAppVersion As String = My.Application.Info.Version.ToString
   ReadOnly sAppFolder As String = "PelmeNix\" & sAppname & "\"
   ReadOnly sAppDataPath As String = System.Environment.GetFolderPath(
        Environment.SpecialFolder.LocalApplicationData) & "\" & sAppFolder
   ''' <summary>
   ''' Holds the URL set at browser initialization, then the landed source after every successful
   ''' navigation.
   ''' </summary>
   Dim sThisURL As String = ""
   Dim MySQL As New MySqlData
   ''' <summary>
   ''' WebsiteNavigate sets this False when it starts a navigation, and only a successful
   ''' NavigationCompleted sets it True again. BtnAddDBrecord does nothing while it is False.
   ''' </summary>
   Dim bWebView2Ready As Boolean = False
   ''' <summary>
   ''' Recomputed after each successful navigation. It is True only when the registered version is
   ''' one of the four paid versions.
   ''' </summary>
   Dim bAllowLicenseTextToShow As Boolean = True
   ''' <summary>
   ''' True while the text-license panel is open. It stops NavigationCompleted from making the
   ''' browser visible on top of that panel.
   ''' </summary>
   Dim bShowingTextLicense As Boolean = False

   Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
   End Sub

   Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
      ' The write probe runs before any layout work. If it fails, the form closes, and FormClosing
      ' still runs, so the parent-folder executable is relaunched.
      If Not AdminCheck() Then
         Dim msg As String = "Administrator Priviledges Missing" & vbCrLf &
                             "This App will now Close and You" & vbCrLf &
                             "will be Returned to MagicWatarMark"
         TopMost = True
         MsgBox(msg, MsgBoxStyle.Critical, "Only Administrators can Install Licenses")
         TopMost = False
         Me.Close()
         Exit Sub
      End If
      ' Both controls fill the client area. The picture starts hidden and the text panel goes to
      ' the back, so the browser, brought forward after loading, ends up on top.
      PnlRegisterByText.Dock = DockStyle.Fill
      PBfeaturesBenefits.Dock = DockStyle.Fill
      PBfeaturesBenefits.Visible = False
      PnlRegisterByText.SendToBack()
      setButtons()
      ' Runs asynchronously. The browser flow continues in the CoreWebView2InitializationCompleted
      ' handler, not after this line.
      InitializeBrowser()
   End Sub

   ''' <summary>
   ''' Returns True only when writeRegistryValues returns True and also sets its ByRef flag to True.
   ''' A False return or any exception leaves the result False. The placeholder values "test" and
   ''' "s1" to "s5" are written purely as a probe.
   ''' </summary>
   Private Function AdminCheck() As Boolean
      Dim Admin As Boolean = False
      Try
         Dim bWorked As Boolean = True
         If lic.writeRegistryValues("test", "s1", "s2", "s3", "s4", "s5", bWorked) Then
            Admin = bWorked
         End If
      Catch ex As Exception
      End Try
      Return Admin
   End Function

   Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
      ' When a receipt is pending, its page navigation is started before the parent executable is
      ' launched without elevation.
      If pmtrFns.receiptNeeded Then
         WebsiteNavigate(pmtrFns.getReceiptURL)
      End If
      RelativeProcessStart("..\MagicWaterMark.exe", False)
   End Sub

   ''' <summary>
   ''' Runs once the core exists. The view fills the form behind the other controls and loads the
   ''' sale-record script with fixed query values. checkRegisteredInDB later looks for this same
   ''' script prefix.
   ''' </summary>
   Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
      WebView21.Dock = DockStyle.Fill
      WebView21.SendToBack()
      Dim sNavigateURL As String = "https://www.sales-portal.example/database/php/newSaleRecord-22.php?pw=PASSWORD_PLACEHOLDER" &
                                   "&txID=PayPalNo" &
                                   "&CustomerID=CustomerID" &
                                   "&eMail=user@mail.example" &
                                   "&sName=Sample" &
                                   "&License=Starter" &
                                   "&addDate=19April2025" &
                                   "&USD=7.00" &
                                   "&MAC1=MAC1" &
                                   "&MAC2=MAC2" &
                                   "&MAC3=MAC3" &
                                   "&MAC4=MAC4" &
                                   "&HDID=HDID" &
                                   "&License1=License1" &
                                   "&License2=License2" &
                                   "&License3=License3" &
                                   "&License4=License4" &
                                   "&License5=License5"
      WebView21.CoreWebView2.Navigate(sNavigateURL)
      sThisURL = sNavigateURL
   End Sub

   Private Sub WebView21_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView21.NavigationCompleted
      ' A failed navigation changes nothing here, so the waiting label stays visible and the
      ' compare button stays disabled until some navigation succeeds.
      If e.IsSuccess Then
         If Not bShowingTextLicense Then WebView21.Visible = True
         bWebView2Ready = True
         LblWaitingForInternet.Visible = False
         WebView21.BringToFront()
         BtnCompareVersions.Enabled = True
         ' The checks below use the source the browser actually landed on, not the URL that was
         ' requested.
         LblNavigateURL.Text = WebView21.Source.ToString
         sThisURL = LblNavigateURL.Text
         TBurl.Text = sThisURL
         ' The payment check comes first because it may install a license and change
         ' Globals.registeredVersion before bAllowLicenseTextToShow is recomputed.
         checkPaypalReturn(sThisURL)
         checkRegisteredInDB(sThisURL)
         bAllowLicenseTextToShow = (Globals.registeredVersion = Globals.workingVersions.Basic Or
                                         Globals.registeredVersion = Globals.workingVersions.Starter Or
                                         Globals.registeredVersion = Globals.workingVersions.Standard Or
                                         Globals.registeredVersion = Globals.workingVersions.Premium)
      End If
   End Sub

   Private Sub WebView21_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs) Handles WebView21.WebMessageReceived
   End Sub

   Private Sub WebsiteNavigate(dest As String)
      If WebView21 IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(dest) Then
         If Not dest = "about:blank" AndAlso
               Not dest.StartsWith("edge://") AndAlso
               Not dest.StartsWith("file://") AndAlso
               Not dest.StartsWith("http://") AndAlso
               Not dest.StartsWith("https://") AndAlso
               Not Regex.IsMatch(dest, "^([A-Z]|[a-z]):") Then
            ' If they look like they are missing the protocol,
            ' assume it is HTTP and try to fix that
            dest = "https://" & dest
         End If
         bWebView2Ready = False
         WebView21.Source = New Uri(dest)
      End If
   End Sub

   ''' <summary>
   ''' Builds a message by comparing two license levels. With iInitial 4 and iNow 20, the levels
   ''' read "a Basic License" and "a Standard License"; they differ, so an upgrade message with an
   ''' Information icon is shown. With 16 and 20, both read Standard, so it reports unchanged. When
   ''' iNow is at least 1 but below iInitial, no branch matches and the box shows empty text.
   ''' </summary>
   Private Sub displayLicenseChange(iInitial As Integer, iNow As Integer)
      Try
         Dim sMsg As String = ""
         Dim sTitle As String = ""
         Dim screenType As MsgBoxStyle = MsgBoxStyle.Exclamation

         If iNow < 1 Then
            sMsg = "Your Copy of Magic WaterMark" & vbCrLf
            sMsg &= "is a Trial version only"
            sTitle = "Unlicensed Version of Magic WaterMark"

         ElseIf iNow = iInitial Then
            sMsg = "Your Copy of Magic WaterMark" & vbCrLf
            sMsg &= "Remains with " & getStatus(iNow)
            sTitle = "Magic WaterMark License Unchanged"

         ElseIf iNow > iInitial Then
            If getStatus(iInitial) = getStatus(iNow) Then
               sMsg = "Your Copy of Magic WaterMark" & vbCrLf
               sMsg &= "Remains with " & getStatus(iNow)
               sTitle = "Magic WaterMark License Unchanged"
            Else
               sMsg = "Your Copy of Magic WaterMark" & vbCrLf
               sMsg &= "has been upgraded from " & getStatus(iInitial) & vbCrLf
               sMsg &= "to " & getStatus(iNow)
               sTitle = "Magic WaterMark License Upgraded"
               screenType = MsgBoxStyle.Information
            End If
         End If
         TopMost = True
         MsgBox(sMsg, screenType, sTitle)
         TopMost = False
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
      ' Cleared again after the Try so the window does not stay topmost if MsgBox throws.
      TopMost = False
   End Sub

   ''' <summary>
   ''' Cases are tested top-down and the first match wins. So 40 gives Premium, 20 gives Standard, 5
   ''' gives Basic, 2 gives Starter, and 0 or a negative value gives Unlicensed.
   ''' </summary>
   Private Function getStatus(iState As Integer) As String
      Dim result As String = ""
      Try
         Select Case iState
            Case Is >= 32
               result = "a Premium License"
            Case Is >= 16
               result = "a Standard License"
            Case Is >= 4
               result = "a Basic License"
            Case Is >= 1
               result = "a Starter License"
            Case Else
               result = "an Unlicensed Version"
         End Select
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
      Return result
   End Function

   ''' <summary>
   ''' Each version hides its own button and every cheaper one, leaving only the upgrades. Any other
   ''' value, including the trial, hides nothing. Buttons are never made visible again here, so
   ''' repeated calls can only narrow the choice.
   ''' </summary>
   Private Sub setButtons()
      Try
         Select Case Globals.registeredVersion
            Case Globals.workingVersions.Premium
               BtnStarter.Visible = False
               BtnBasic.Visible = False
               BtnStandard.Visible = False
               BtnPremium.Visible = False
               LblUpgradeTo.Text = "Premium License already installed.       No additional Upgrade Available"
            Case Globals.workingVersions.Standard
               BtnStarter.Visible = False
               BtnBasic.Visible = False
               BtnStandard.Visible = False
               LblUpgradeTo.Text = "Upgrade Standard License to ->"
            Case Globals.workingVersions.Basic
               BtnStarter.Visible = False
               BtnBasic.Visible = False
               LblUpgradeTo.Text = "   Upgrade Basic License to ->"
            Case Globals.workingVersions.Starter
               BtnStarter.Visible = False
               LblUpgradeTo.Text = " Upgrade Starter License to ->"
            Case Else
               LblUpgradeTo.Text = "   Upgrade Trial Version to ->"
         End Select
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Checks network availability first. When offline and bShowMsg is False, the call does nothing
   ''' at all.
   ''' </summary>
   Private Sub OpenURL(sProcessString As String, Optional ByVal bAdmin As Boolean = False, Optional bShowMsg As Boolean = True)
      If My.Computer.Network.IsAvailable Then
         ProcessStart(sProcessString, bAdmin)
      Else
         If bShowMsg Then
            MsgBox("PC Offline" & vbCrLf &
                    "Try again when Online",
                    vbInformation, "Offline")
         End If
      End If
   End Sub

   ''' <summary>
   ''' Shell execute lets a URL or a document open in its associated program, and it is required for
   ''' the runas verb, which requests elevation. Any start failure, such as a declined elevation
   ''' prompt, is logged rather than raised.
   ''' </summary>
   Sub ProcessStart(ByVal sProcessString As String, Optional ByVal bAdmin As Boolean = False)
      Dim pInfo As New ProcessStartInfo
      Try
         pInfo.UseShellExecute = True  'MUST be "TRUE" or combination with "EXE" or Error

         ' Add Verb so that "Run as Admin" is provided -> Verb = "runas"
         If bAdmin Then
            pInfo.Verb = "runas"
         End If
         pInfo.FileName = sProcessString
         Dim p As New Process With {.StartInfo = pInfo}
         p.Start()
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Sub

   Sub RelativeProcessStart(ByVal sProcessString As String, Optional ByVal bAdmin As Boolean = False)
      Try
         ' Backslashes become the platform separator before combining. For example, "..\X.exe"
         ' with the application folder D:\App gives "D:\App\..\X.exe", which resolves to the
         ' parent folder.
         Dim sRelative As String = Path.Combine(My.Application.Info.DirectoryPath, sProcessString.Replace("\"c, Path.DirectorySeparatorChar))
         ProcessStart(sRelative, bAdmin)
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Sub

   Private Sub checkRegisteredInDB(sReturnURL As String)
      Try
         Dim sThisScript As String = "https://www.sales-portal.example/database/php/newSaleRecord-22.php?pw=PASSWORD_PLACEHOLDER"
         ' The global ReceiptRequestSent flag limits the follow-up navigation to the comparison
         ' page to one per run.
         If sReturnURL.Contains(sThisScript) And Not Globals.ReceiptRequestSent Then
            Globals.ReceiptRequestSent = True
            WebsiteNavigate(Globals.URLcompareVersions)
         End If
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Sub

   Private Sub checkPaypalReturn(sReturnURL As String)
      Try
         If sReturnURL.Contains("PayPalReturn=") Then
            ' If no entry of Globals.sVersionNames followed by "-License" appears in the URL, the
            ' loop exits without a match and iVersion stays at the last index. Otherwise it takes
            ' the first matching index.
            Dim iVersion As Integer = Globals.sVersionNames.Length - 1
            For index As Integer = 0 To iVersion
               If sReturnURL.Contains(Globals.sVersionNames(index) & "-License") Then
                  iVersion = index
                  Exit For
               End If
            Next
            Dim msg As String = ""
            Dim sTitle As String = ""
            Dim bm As MsgBoxStyle = MsgBoxStyle.Information

            ' The form is made topmost before installing so that the result box appears above
            ' other windows; it is reset after the box closes.
            TopMost = True
            If lic.installSelectedLicense(iVersion, sReturnURL) Then
               Globals.PaymentMade = True

               ' On success, the receipt navigation and then the getPHPurl navigation are started
               ' one after the other.
               WebsiteNavigate(pmtrFns.getReceiptURL)

               sTitle = "License Installed"
               msg = "Your " & Globals.sVersionNames(iVersion) & " License" & vbCrLf
               msg &= "Has been successfully Installed" & vbCrLf
               msg &= "Thank You for Your Purchase"
               Dim sNewURL As String = ""
               If MySQL.getPHPurl(sReturnURL, sNewURL) Then
                  WebsiteNavigate(sNewURL)
               End If
            Else
               sTitle = "No License has been Installed"
               msg = "Something went wrong" & vbCrLf
               msg &= "If You cancelled your Purchase:" & vbCrLf
               msg &= "    Please try again" & vbCrLf
               msg &= "If you completed Your Purchase:" & vbCrLf
               msg &= "    Please follow instructions shown" & vbCrLf
               msg &= "Thank You"
            End If
            MsgBox(msg, bm, sTitle)
            TopMost = False
            ' The version is re-read from the licensing object and the buttons are refreshed
            ' whether or not the install worked.
            Globals.registeredVersion = lic.getRegisteredVersion()
            setButtons()
         End If
      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Sub

   Private Sub BtnReturnToMWM_Click(sender As Object, e As EventArgs) Handles BtnReturnToMWM.Click
      Me.Close()
   End Sub

   Private Sub BtnCompareVersions_Click(sender As Object, e As EventArgs) Handles BtnCompareVersions.Click
      WebsiteNavigate(Globals.URLcompareVersions)
   End Sub

   Private Sub BtnBuyTest_Click(sender As Object, e As EventArgs) Handles BtnBuyTest.Click
      ' The numeric selector's value indexes Globals.sReturnURLtest directly, so its range must
      ' stay within that array.
      WebsiteNavigate(Globals.sReturnURLtest(CInt(NUDtestReturnURLnumber.Value)))
   End Sub

   Private Sub BtnStarter_Click(sender As Object, e As EventArgs) Handles BtnStarter.Click
      WebsiteNavigate(lic.getBuyURL(Globals.workingVersions.Starter))
   End Sub

   Private Sub BtnBasic_Click(sender As Object, e As EventArgs) Handles BtnBasic.Click
      WebsiteNavigate(lic.getBuyURL(Globals.workingVersions.Basic))
   End Sub

   Private Sub BtnStandard_Click(sender As Object, e As EventArgs) Handles BtnStandard.Click
      WebsiteNavigate(lic.getBuyURL(Globals.workingVersions.Standard))
   End Sub

   Private Sub BtnPremium_Click(sender As Object, e As EventArgs) Handles BtnPremium.Click
      WebsiteNavigate(lic.getBuyURL(Globals.workingVersions.Premium))
   End Sub

   Private Sub BtnEnterLicense_Click(sender As Object, e As EventArgs) Handles BtnEnterLicense.Click
      ' The panel covers the browser, and the flag keeps later navigations from re-showing the
      ' browser. The button only becomes visible through the Register menu item.
      PnlRegisterByText.Visible = True
      PnlRegisterByText.BringToFront()
      WebView21.Visible = False
      bShowingTextLicense = True
   End Sub

   Private Sub BtnInstallLicense_Click(sender As Object, e As EventArgs) Handles BtnInstallLicense.Click
      Dim sReturnURL As String = ""
      LblSuccessfullyInstalled.Visible = False
      LblInstallFailed.Visible = False
      ' In its single-argument form, getPHPurl fills sReturnURL and the parsed fields on MySQL
      ' that are passed to installTextLicense. The navigation and the button refresh happen even
      ' when the install returns False; the failure label appears only when getPHPurl fails.
      If MySQL.getPHPurl(sReturnURL) Then
         If lic.installTextLicense(MySQL.DT, MySQL.eM, MySQL.NM, MySQL.TX, MySQL.USD, MySQL.VN) Then
            LblSuccessfullyInstalled.Visible = True
         End If
         WebsiteNavigate(sReturnURL)

         Globals.registeredVersion = lic.getRegisteredVersion()
         setButtons()
      Else
         LblInstallFailed.Visible = True
      End If
   End Sub

   Private Sub BtnCloseInstallLicense_Click(sender As Object, e As EventArgs) Handles BtnCloseInstallLicense.Click
      PnlRegisterByText.Visible = False
      WebsiteNavigate(Globals.URLcompareVersions)
      ' The flag is cleared in this same handler, before the navigation can complete, so
      ' NavigationCompleted makes the browser visible again.
      bShowingTextLicense = False
   End Sub

   Private Sub BtnTrial_Click(sender As Object, e As EventArgs) Handles BtnTrial.Click
      WebsiteNavigate(lic.getBuyURL(Globals.workingVersions.Test))
   End Sub

   Private Sub BtnCancelUpgrade_Click(sender As Object, e As EventArgs) Handles BtnCancelUpgrade.Click
   End Sub

   Private Sub CBreceipt_CheckedChanged(sender As Object, e As EventArgs) Handles CBreceipt.CheckedChanged
      ' The name and email panel is shown only while the receipt box is checked.
      PnlNameEmail.Visible = CBreceipt.Checked
   End Sub

   Private Sub BtnAddDBrecord_Click(sender As Object, e As EventArgs) Handles BtnAddDBrecord.Click
      Try
         If bWebView2Ready Then
            ' The same selector value indexes two parallel arrays, so version name and price must
            ' stay aligned at every index. Any exception in this handler is silently ignored.
            Dim sVersion As String = Globals.sVersionNames(CInt(NUDtestReturnURLnumber.Value))
            Dim sPrice As String = Globals.sPrices(CInt(NUDtestReturnURLnumber.Value))
            Dim msg As String = "xxx" &
                                "?st=COMPLETED" &
                                "&VN=" & sVersion &
                                "&USD=" & sPrice
            Dim sNewURL As String = ""
            ' getPHPurl turns the test query into a URL; the browser navigates only when it
            ' reports success.
            If MySQL.getPHPurl(msg, sNewURL) Then
               WebsiteNavigate(sNewURL)
            End If
         End If
      Catch ex As Exception
      End Try
   End Sub

   Private Sub RegisterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegisterToolStripMenuItem.Click
      ' The menu item is the only code path shown that reveals the Enter License button.
      BtnEnterLicense.Visible = True
   End Sub

   ' Mono gives a menu item no shortcut set after the item joined its strip, as the designer does: hand it on here.
   Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
      ' Returning True marks the key as handled so the base class does not process it again.
      If keyData = RegisterToolStripMenuItem.ShortcutKeys Then
         RegisterToolStripMenuItem.PerformClick()
         Return True
      End If
      Return MyBase.ProcessCmdKey(msg, keyData)
   End Function

   ''' <summary>
   ''' The fixed data folder is deleted and recreated on each start, so the browser begins without
   ''' cookies or cache from earlier runs. The environment built on that folder is handed to
   ''' EnsureCoreWebView2Async, whose completion raises the handler that performs the first
   ''' navigation. On any exception the error is logged, the browser is never initialized and the
   ''' waiting label stays visible.
   ''' </summary>
   Private Async Function InitializeBrowser() As Task
      Try
         ' Clean up any existing temp folder for WebView2
         Dim tempFolder As String = "C:\PelmeNix\MagicWaterMark\temp\WebView21"
         If My.Computer.FileSystem.DirectoryExists(tempFolder) Then
            My.Computer.FileSystem.DeleteDirectory(tempFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
         End If

         ' Create a new WebView2 environment with a custom user data folder
         My.Computer.FileSystem.CreateDirectory(tempFolder)

         Dim env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, tempFolder)
         Await WebView21.EnsureCoreWebView2Async(env)

      Catch ex As Exception
         Globals.Errors.addError(ex)
      End Try
   End Function

End Class
