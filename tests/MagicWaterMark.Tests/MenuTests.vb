' Drives Form1 through its menu items as a user would, each test inside Run, starting the window
' with StartMain and ending it with CloseMain or the Exit item. Message boxes are answered by an
' Answerer, and other dialogs are clicked through by WhenShown or ClickInDialog, so these are
' always set up in a Using block before the click that opens them. Some tests depend on state that
' outlives the window: options and data saved on exit are read again by the next StartMain.
Imports MagicWaterMark

''' <summary>The option settings and the menu jobs of the main window.</summary>
Public Class MenuTests

    <Fact>
    Public Sub OptionsAreKeptOnSaveDroppedOnCancelAndBackAtTheNextStart()
        Run(Sub()
                Dim frm = StartMain()
                ' The last folder level, "new", does not exist yet, so the test can check that
                ' choosing it creates it.
                Dim folder = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName, "new")
                frm.OptionSettingsToolStripMenuItem.PerformClick()
                Assert.True(frm.SCoptions.Visible)
                frm.TBsaveFolder.Text = folder
                ' The handler is armed before the label's click because the dialog it opens is
                ' modal and would block until OK is pressed; a Label has no PerformClick, so its
                ' OnClick is raised instead.
                Using SaveTests.ClickInDialog("OK")
                    Raise(frm.LblChangeSaveFolder, "OnClick", EventArgs.Empty)
                End Using
                Assert.True(IO.Directory.Exists(folder), "the chosen folder is created")
                frm.TBprefix.Text = "kept_"
                frm.CBhideTransparent.Checked = False
                frm.BtnSaveOptions.PerformClick()
                Assert.False(frm.SCoptions.Visible)

                frm.OptionSettingsToolStripMenuItem.PerformClick()
                frm.TBprefix.Text = "dropped_"
                ' Cancel must bring back the last saved prefix, not the one just typed.
                frm.BtnCancelOptions.PerformClick()
                Assert.Equal("kept_", frm.TBprefix.Text)

                ' Yes to the save prompt writes the options, so the second StartMain can read them
                ' back.
                CloseMain(frm, DialogResult.Yes)
                frm = StartMain()
                Assert.Equal("kept_", frm.TBprefix.Text)
                ' The folder comes back with a trailing backslash, so it is compared as folder &
                ' "\".
                Assert.Equal(folder & "\", frm.TBsaveFolder.Text)
                Assert.False(frm.CBhideTransparent.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearAllDeletesTheWatermarksButTheFirstText()
        Run(Sub()
                Dim frm = StartMain()
                ' A photo is loaded first, because the tabs stay disabled while the photo list is
                ' empty.
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 1
                ' Together with the first text watermark, this makes two entries in the saved-text
                ' list, and the drop on tab 2 adds one image watermark.
                frm.BtnNewTextWM.PerformClick()
                frm.TabControl1.SelectedIndex = 2
                Drop(frm.LstBxImageFileNames, Photo("logo.png", 40, 30))
                ' No to the confirmation must leave every watermark in place.
                Using New Answerer(DialogResult.No)
                    frm.ClearAllWMsToolStripMenuItem.PerformClick()
                End Using
                Assert.Equal(2, frm.CmbBxSavedTextWaterMarks.Items.Count)
                Using New Answerer(DialogResult.Yes)
                    frm.ClearAllWMsToolStripMenuItem.PerformClick()
                End Using
                ' Yes removes the added text and the image watermark, but the first text entry
                ' remains.
                Assert.Equal(1, frm.CmbBxSavedTextWaterMarks.Items.Count)
                Assert.Equal(0, frm.LstBxImageFileNames.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowTipsTurnsTheTipsOnAndOff()
        Run(Sub()
                Dim frm = StartMain()
                ' The ToolTip is held in a non-public instance field named ttips and is read by
                ' reflection; if that field is renamed, GetField returns Nothing and this line
                ' throws.
                Dim tips = CType(frm.wmTips.GetType.GetField("ttips", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm.wmTips), ToolTip)
                Dim wasOn = frm.ShowTipsToolStripMenuItem.Checked
                frm.ShowTipsToolStripMenuItem.PerformClick()
                ' The first click flips Active away from the starting check state, and the second
                ' click restores it.
                Assert.NotEqual(wasOn, tips.Active)
                frm.ShowTipsToolStripMenuItem.PerformClick()
                Assert.Equal(wasOn, tips.Active)
                Assert.True(tips.Active)
                Assert.Equal("Select One or more Images to be WaterMarked", tips.GetToolTip(frm.BtnBrowseTextOriginals))
            End Sub)
    End Sub

    <Fact>
    Public Sub ErrorLogWritesTheReport()
        Run(Sub()
                Dim frm = StartMain()
                frm.ErrorLogToolStripMenuItem.PerformClick()
                ' The report is read straight after the click with no waiting, so the menu item is
                ' expected to write it before returning.
                Dim report = IO.File.ReadAllText(Globals.LocalAppDataPath & Globals.LocalKeepFolder & "RegisterErrorReport.txt")
                Assert.Contains("This session:", report)
                Assert.Contains("Run Details:", report)
                Assert.Contains(RunVersion.RunDetails, report)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        Run(Sub()
                Dim frm = StartMain()
                Dim shown As String = ""
                ' AboutBox1 is modal, so the callback gathers the text of every control and
                ' presses AcceptButton to close it; otherwise the menu click would not return.
                Using WhenShown(Function(f) TypeOf f Is AboutBox1,
                                Sub(about)
                                    shown = String.Join(" ", AllControls(about).Select(Function(c) c.Text))
                                    about.AcceptButton.PerformClick()
                                End Sub)
                    frm.AboutToolStripMenuItem1.PerformClick()
                End Using
                Assert.Contains("MagicWaterMark", shown)
                ' The expected version is read from Form1's assembly, not written into the test.
                Assert.Contains("Version " & GetType(Form1).Assembly.GetName.Version.ToString, shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveAndKeepsThePreviousCopy()
        Run(Sub()
                Dim frm = StartMain()
                ' Cancel on the save prompt must abort the exit and leave the window open.
                Using New Answerer(DialogResult.Cancel)
                    frm.ExitToolStripMenuItem.PerformClick()
                End Using
                Assert.False(frm.IsDisposed, "Cancel goes back to work")
                Assert.True(frm.Visible)
                Using New Answerer(DialogResult.Yes)
                    frm.ExitToolStripMenuItem.PerformClick()
                End Using
                ' A second start and save makes the program write its data file again, so the copy
                ' from the first save is expected as MWMappData.bak.
                frm = StartMain()
                Using New Answerer(DialogResult.Yes)
                    frm.ExitToolStripMenuItem.PerformClick()
                End Using
                Dim keep = Globals.LocalAppDataPath & Globals.LocalKeepFolder
                Assert.True(IO.File.Exists(keep & "MWMappData.txt"))
                Assert.True(IO.File.Exists(keep & "MWMappData.bak"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RestartAnsweredNoKeepsWorking()
        Run(Sub()
                Dim frm = StartMain()
                Using answers As New Answerer(DialogResult.No)
                    frm.RestartToolStripMenuItem.PerformClick()
                    ' Seen is checked inside the Using block, before the Answerer is disposed.
                    Assert.Contains(answers.Seen, Function(s) s.StartsWith("Are You Sure You Want To Restart?"))
                End Using
                Assert.False(frm.bApplicationRestart)
                Assert.True(frm.Visible)
            End Sub)
    End Sub
End Class
