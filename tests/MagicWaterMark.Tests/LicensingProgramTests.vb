' Drives the licensing program's Form1 and its Licensing class as a user would. StartLicensing
' resets the payment globals and waits until the form is ready. The tests then check the upgrade
' offers, the buy addresses, completed and cancelled PayPal returns, typed licence codes and the
' return to the main program, reading installed licences back from HKLM.
Imports Microsoft.Win32
Imports RegisterMagicWaterMark
Imports RegisterGlobals = RegisterMagicWaterMark.Globals

''' <summary>The licensing program's jobs, through its Form1 as a user drives it.</summary>
Public Class LicensingProgramTests

    ''' <summary>Shows the licensing window as the program starts it and waits for the browser.</summary>
    Friend Shared Function StartLicensing() As RegisterMagicWaterMark.Form1
        ' Both flags are global and survive between tests, so they are cleared before the form
        ' loads.
        RegisterGlobals.ReceiptRequestSent = False
        RegisterGlobals.PaymentMade = False
        Dim frm = RegisterMagicWaterMark.My.MyProject.Forms.Form1
        frm.Show()
        ' Pumps messages until BtnCompareVersions is enabled, so tests act on a ready form.
        Pump(Function() frm.BtnCompareVersions.Enabled)
        Return frm
    End Function

    Friend Shared Function LicenceValue(edition As String, name As String) As Object
        ' Registry.GetValue returns Nothing when the key or the value is absent, which the tests
        ' treat as not installed.
        Return Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\" & RegisterGlobals.AppSubKey & edition, name, Nothing)
    End Function

    <Fact>
    Public Sub StartOffersEveryEditionAndLandsOnTheComparePage()
        Run(Sub()
                Dim frm = StartLicensing()
                Assert.Equal("   Upgrade Trial Version to ->", frm.LblUpgradeTo.Text)
                Assert.True({frm.BtnStarter, frm.BtnBasic, frm.BtnStandard, frm.BtnPremium}.All(Function(b) b.Visible))
                Assert.Equal(RegisterGlobals.URLcompareVersions, frm.WebView21.Source.ToString)
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutTheRightToWriteHKLMItRefusesAndCloses()
        Run(Sub()
                ' A file stands where the program's key would be made, so HKLM cannot be written.
                Dim software = IO.Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", "software")
                IO.File.WriteAllText(IO.Path.Combine(software, "pelmenix"), "")
                Try
                    Using answers As New Answerer()
                        Dim frm = RegisterMagicWaterMark.My.MyProject.Forms.Form1
                        frm.Show()
                        ' The form may close or only hide when it refuses, so either one ends the
                        ' wait.
                        Pump(Function() frm.IsDisposed OrElse Not frm.Visible)
                        Assert.Contains(answers.Seen, Function(s) s.StartsWith("Only Administrators can Install Licenses"))
                    End Using
                Finally
                    ' Removed in Finally so later tests can write HKLM again even if an assertion
                    ' failed.
                    IO.File.Delete(IO.Path.Combine(software, "pelmenix"))
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyButtonsGoToTheShopAndCompareComesBack()
        Run(Sub()
                Dim frm = StartLicensing()
                For Each btn In {frm.BtnStarter, frm.BtnBasic, frm.BtnStandard, frm.BtnPremium}
                    btn.PerformClick()
                    Assert.EndsWith("MWM-Buy.html?Version=" & btn.Text.ToLower, frm.WebView21.Source.ToString)
                Next
                frm.BtnCompareVersions.PerformClick()
                Assert.Equal(RegisterGlobals.URLcompareVersions, frm.WebView21.Source.ToString)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyUrlNamesTheUpgradeFromTheRegisteredEdition()
        Run(Sub()
                Dim lic As New RegisterMagicWaterMark.Licensing
                ' Row r is the edition registered(r) and column t is the target t cast to
                ' workingVersions. The Trial row is all plain names; for a row r of 1 or more,
                ' columns r and above get "<edition>to<target>" and lower columns keep the plain
                ' name. For example, row 2 gives "basic" in column 1 and "basictopremium" in
                ' column 3.
                Dim expected = {({"starter", "basic", "standard", "premium"}),
                                ({"starter", "startertobasic", "startertostandard", "startertopremium"}),
                                ({"starter", "basic", "basictostandard", "basictopremium"}),
                                ({"starter", "basic", "standard", "standardtopremium"})}
                Dim registered = {workingVersions.Trial, workingVersions.Starter, workingVersions.Basic, workingVersions.Standard}
                For r = 0 To 3
                    RegisterGlobals.registeredVersion = registered(r)
                    For t = 0 To 3
                        Assert.EndsWith("?Version=" & expected(r)(t), lic.getBuyURL(CType(t, workingVersions)))
                    Next
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CompletedPayPalReturnInstallsTheLicenceAndNarrowsTheUpgrades()
        Run(Sub()
                Dim frm = StartLicensing()
                Using answers As New Answerer()
                    ' Only a test plays the paying shop: the browser lands on a completed PayPal return.
                    frm.WebView21.CoreWebView2.Navigate(RegisterGlobals.sReturnURLtest(0))
                    Assert.Contains(answers.Seen, Function(s) s.StartsWith("License Installed"))
                End Using
                ' Passes if any one of License0 to License5 under the Starter key was written.
                Assert.Contains(Enumerable.Range(0, 6), Function(i) LicenceValue("Starter", "License" & i) IsNot Nothing)
                Assert.Equal(" Upgrade Starter License to ->", frm.LblUpgradeTo.Text)
                ' After the Starter licence is installed, the Starter offer is hidden and the
                ' higher editions stay on offer.
                Assert.False(frm.BtnStarter.Visible)
                Assert.True(frm.BtnBasic.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub PayPalReturnThatIsNotCompletedInstallsNothing()
        Run(Sub()
                Dim frm = StartLicensing()
                Using answers As New Answerer()
                    frm.WebView21.CoreWebView2.Navigate(RegisterGlobals.sReturnURLtest(0).Replace("st=COMPLETED", "st=CANCELLED"))
                    Assert.Contains(answers.Seen, Function(s) s.StartsWith("No License has been Installed"))
                End Using
                ' None of the six licence values may exist, and the label keeps its trial wording.
                Assert.DoesNotContain(Enumerable.Range(0, 6), Function(i) LicenceValue("Starter", "License" & i) IsNot Nothing)
                Assert.Equal("   Upgrade Trial Version to ->", frm.LblUpgradeTo.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppliedLicenceCodeIsInstalledAndOtherTextFails()
        Run(Sub()
                Dim frm = StartLicensing()
                ' The Register menu is hidden: its shortcut Ctrl+Shift+R, through the form's own key handling, is the way in.
                Dim processCmdKey = GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' Invoking Form's ProcessCmdKey through reflection still runs the form's override,
                ' because the method is virtual; a result of True means the shortcut was handled.
                Assert.True(CBool(processCmdKey.Invoke(frm, New Object() {New Message(), Keys.Control Or Keys.Shift Or Keys.R})))
                frm.BtnEnterLicense.PerformClick()
                Assert.True(frm.PnlRegisterByText.Visible)

                ' Text without a licensing code must show the failure label.
                frm.TBlicenseText.Text = "Thank you for your purchase"
                frm.BtnInstallLicense.PerformClick()
                Assert.True(frm.LblInstallFailed.Visible)

                ' Fields are name=value pairs split by ';': VN picks the Basic key, and L0, NM and
                ' TX land in License0, Name and PayPaltxID, as the checks below read them.
                frm.TBlicenseText.Text = "Your Licensing Code:TX=9TX;VN=Basic;eM=a@b.example;NM=Ann;USD=17.00;DT=1-2-3-4-2026;" &
                                         "L0=AAAA-BBBB-CCCC;L1=-;L2=-;L3=-;L4=-;L5=-;iD0=-;iD1=-;iD2=-;iD3=-;iD4=-;iD5=-;CC=GB;st=COMPLETED"
                frm.BtnInstallLicense.PerformClick()
                Assert.True(frm.LblSuccessfullyInstalled.Visible)
                Assert.Equal("AAAA-BBBB-CCCC", LicenceValue("Basic", "License0"))
                Assert.Equal("Ann", LicenceValue("Basic", "Name"))
                Assert.Equal("9TX", LicenceValue("Basic", "PayPaltxID"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ReceiptBoxShowsTheSaleRecordFields()
        Run(Sub()
                Dim frm = StartLicensing()
                frm.CBreceipt.Checked = True
                Assert.True(frm.PnlNameEmail.Visible)
                frm.CBreceipt.Checked = False
                Assert.False(frm.PnlNameEmail.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReturnClosesAndStartsTheMainProgram()
        Run(Sub()
                Dim frm = StartLicensing()
                frm.BtnReturnToMWM.PerformClick()
                Assert.True(frm.IsDisposed OrElse Not frm.Visible)
                Assert.True(Processes.Started("/MagicWaterMark.exe"))
            End Sub)
    End Sub
End Class
