' Covers start-up of MagicWaterMark under different licence states, plus window behaviour.
' StartMain takes the edition to pick and an optional callback that inspects the edition dialog.
' Run wipes the licence registry key and the app-data folder before each body. That is why steps
' that must share state stay in one test: installing a licence and then reading it, or closing
' with saved data and then restarting.
Imports MagicWaterMark

''' <summary>MagicWaterMark's start, settings and the hand-over between the two programs.</summary>
Public Class StartTests

    <Fact>
    Public Sub UnlicensedStartOffersTheTrialsAndOpensTheChosenEdition()
        Run(Sub()
                Dim offered As String() = Nothing
                ' The callback runs on the edition dialog and records which radio buttons are
                ' visible. Unlicensed, only the four trials show and the registered-version button
                ' stays hidden.
                Dim frm = StartMain("RBbasicTrial", Sub(dlg) offered = {dlg.RBstarterTrial, dlg.RBbasicTrial, dlg.RBstandardTrial, dlg.RBPremiumTrial, dlg.RByourRegisteredVersion}.
                                                                    Where(Function(rb) rb.Visible).Select(Function(rb) rb.Name).ToArray)
                Assert.Equal({"RBstarterTrial", "RBbasicTrial", "RBstandardTrial", "RBPremiumTrial"}, offered)
                Assert.Equal("Magic WaterMark BasicTrial Version", frm.Text)
                Assert.Equal(3, RunVersion.MaxNoTextWatermarks)
                Assert.Equal(1, RunVersion.MaxNoImageWatermarks)
                ' The timer left running is the one that flashes the browse button until a photo
                ' is loaded, as BrowseImagesFlashesUntilAPhotoIsLoaded checks.
                Assert.True(frm.Timer1.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub LicenceInstalledByTheLicensingProgramIsReadByTheEditionDialog()
        Run(Sub()
                Dim lic = LicensingProgramTests.StartLicensing()
                Using New Answerer()
                    ' Navigating the licensing program's browser to its test return address
                    ' installs a licence. The Answerer clicks OK on whatever boxes that raises.
                    lic.WebView21.CoreWebView2.Navigate(RegisterMagicWaterMark.Globals.sReturnURLtest(0))
                End Using
                lic.Dispose()
                Dim offered As String() = Nothing
                Dim registered As String = ""
                ' Without a wipe between the two programs, MagicWaterMark starts already licensed.
                ' Its dialog then drops the Starter trial and names the registered edition
                ' instead.
                Dim frm = StartMain("RBbasicTrial", Sub(dlg)
                                                        offered = {dlg.RBstarterTrial, dlg.RBbasicTrial, dlg.RBstandardTrial, dlg.RBPremiumTrial}.
                                                            Where(Function(rb) rb.Visible).Select(Function(rb) rb.Name).ToArray
                                                        registered = dlg.RByourRegisteredVersion.Text
                                                    End Sub)
                Assert.Equal({"RBbasicTrial", "RBstandardTrial", "RBPremiumTrial"}, offered)
                Assert.StartsWith("Starter Version", registered)
                Assert.Equal(RunVersion.versions.Starter, RunVersion.RegisteredVersion)
            End Sub)
    End Sub

    <Fact>
    Public Sub UpgradeStartsTheLicensingProgramAndCloses()
        Run(Sub()
                Using New Answerer()
                    ' Clicking Upgrade inside the edition dialog must end start-up before the main
                    ' form is ever shown.
                    Dim frm = StartMain(inspect:=Sub(dlg) dlg.BtnUpgrade.PerformClick())
                    Assert.False(frm.bFormShown)
                    Assert.True(frm.IsDisposed OrElse Not frm.Visible)
                End Using
                ' The path checked is the licensing program's executable under the RegisterMWM
                ' folder.
                Assert.True(Processes.Started("/RegisterMWM/RegisterMagicWaterMark.exe"))
            End Sub)
    End Sub

    <Fact>
    Public Sub WatermarksSavedAtCloseComeBackAtTheNextStart()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 1
                frm.TBwaterMarkText.Text = "Kept for next time"
                ' Answering Yes at close saves the watermarks. Both the app-data file and the
                ' error log must exist afterwards.
                CloseMain(frm, DialogResult.Yes)
                Assert.True(IO.File.Exists(Globals.LocalAppDataPath & Globals.LocalKeepFolder & "MWMappData.txt"))
                Assert.True(IO.File.Exists(Globals.LocalAppDataPath & Globals.LocalKeepFolder & "ErrorLog.txt"))

                ' A second StartMain within the same Run skips the wipe, so it reads the file just
                ' written.
                frm = StartMain()
                Assert.Equal("Kept for next time", frm.txtCtrl.txtElmt(0).TE.TBwaterMarkText)
            End Sub)
    End Sub
End Class

Public Class WindowTests

    <Fact>
    Public Sub BrowseImagesFlashesUntilAPhotoIsLoaded()
        Run(Sub()
                Dim frm = StartMain()
                Dim colours As New HashSet(Of Color)
                Dim deadline = Now.AddSeconds(2)
                ' Pump's condition turns true only after two seconds, so the loop samples the
                ' button's colour throughout that time.
                Pump(Function()
                         colours.Add(frm.BtnBrowseTextOriginals.BackColor)
                         Return Now > deadline
                     End Function)
                Assert.True(colours.Count >= 2, "the button should flash")
                Drop(frm.LstBxFileNames, Photo())
                ' Loading a photo stops the flashing timer, and the button settles on light green.
                Pump(Function() Not frm.Timer1.Enabled)
                Assert.Equal(Color.FromArgb(192, 255, 192), frm.BtnBrowseTextOriginals.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub ResizingRebuildsTheCanvasAndTheTitleStrip()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo())
                Dim canvasBefore = frm.cnvsCtrl.BlankCanvasSize
                frm.Size = New Size(frm.Width + 300, frm.Height + 200)
                ' DoEvents lets the resize handlers run before the canvas size is read.
                Application.DoEvents()
                Assert.NotEqual(canvasBefore, frm.cnvsCtrl.BlankCanvasSize)
                Dim strip = frm.SCntRight.Panel1
                Assert.Equal(strip.Width, strip.BackgroundImage.Width)
                ' CInt rounds a single step of the strip width before it is multiplied by six,
                ' matching the layout's own rounding.
                Assert.Equal(15 + 6 * CInt(strip.Width * 0.14198782961460446), frm.PB7.Left)
            End Sub)
    End Sub
End Class
