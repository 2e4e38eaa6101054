' Saves watermarked photos into a fresh temporary folder chosen in the options panel by
' SaveFolderChosen, then opens the written files to check names, formats and pixels. Dialogs, the
' overlay and the cancel button that appear during a save are handled by WhenShown or
' ClickInDialog, which are always set up before the click. SaveFolderChosen turns off removing
' originals and displaying saved files, so a test that needs removal turns it back on afterwards.
Imports MagicWaterMark

''' <summary>Saving watermarked photos, and the option settings that name and place them.</summary>
Public Class SaveTests

    ''' <summary>Clicks the given button of the next modal dialog with that button (not a message box).</summary>
    Friend Shared Function ClickInDialog(button As String) As Timer
        ' The & is removed before comparing because it only marks the mnemonic key.
        Dim find = Function(dlg As Form) AllControls(dlg).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = button)
        ' Only modal forms that hold the named button qualify, and message box forms are excluded
        ' by their type name.
        Return WhenShown(Function(f) f.Modal AndAlso f.GetType.Name <> "MessageBoxForm" AndAlso find(f) IsNot Nothing, Sub(dlg) find(dlg).PerformClick())
    End Function

    ''' <summary>Chooses the save folder in the options panel, as a user does, and sets the naming.</summary>
    Friend Shared Function SaveFolderChosen(frm As Form1, Optional prefix As String = "", Optional suffix As String = "") As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        ' The folder exists before its path is typed into TBsaveFolder.
        IO.Directory.CreateDirectory(folder)
        frm.OptionSettingsToolStripMenuItem.PerformClick()
        frm.TBsaveFolder.Text = folder
        Using ClickInDialog("OK")
            Raise(frm.LblChangeSaveFolder, "OnClick", EventArgs.Empty)
        End Using
        frm.TBprefix.Text = prefix
        frm.TBsuffix.Text = suffix
        frm.BtnSaveOptions.PerformClick()
        ' keep the photo listed and open no viewer after a save
        frm.CBremoveOriginalOnceWaterMarked.Checked = False
        frm.CBdisplaySaved.Checked = False
        Return folder
    End Function

    <Fact>
    Public Sub SaveOneWritesTheWatermarkedPhotoWithTheChosenName()
        Run(Sub()
                Dim frm = TextWatermarkTests.RedText()
                Dim folder = SaveFolderChosen(frm, "wm_", "_s")
                frm.TabControl1.SelectedIndex = 3
                frm.BtnSaveOneWaterMarkedImage.PerformClick()
                ' A second save must not overwrite the first file: it gets "-1" after the suffix.
                ' Ordinal order puts "wm_white_s-1.png" first because '-' (0x2D) sorts before '.'
                ' (0x2E).
                frm.BtnSaveOneWaterMarkedImage.PerformClick()
                Assert.Equal({"wm_white_s-1.png", "wm_white_s.png"}, IO.Directory.GetFiles(folder).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray)
                Using saved As New Bitmap(IO.Path.Combine(folder, "wm_white_s.png"))
                    Assert.Equal(New Size(400, 300), saved.Size)
                    ' Passes if the single pixel (45,38) or any of the 40 pixels at x 36 to 75 on
                    ' row 40 is red.
                    Assert.True(TextWatermarkTests.IsRed(saved.GetPixel(45, 38)) OrElse Enumerable.Range(36, 40).Any(Function(x) TextWatermarkTests.IsRed(saved.GetPixel(x, 40))), "the text watermark is in the file")
                    ' Any pixel on row 200 with red below 250 counts as the stamp.
                    Assert.True(Enumerable.Range(0, 400).Any(Function(x) saved.GetPixel(x, 200).R < 250), "so is the trial stamp")
                End Using
                Assert.NotEqual("-", frm.LblOriginalFileSize.Text)
                Assert.NotEqual("-", frm.LblSavedFileSizes.Text)
                frm.RBresetSavedFileTotals.Checked = True
                ' Choosing the reset option clears the totals label back to "-".
                Assert.Equal("-", frm.LblSavedFileSizes.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CustomNameQualityFolderAndJpegFormat()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo("photo.jpg", 400, 300, Color.White))
                Dim folder = SaveFolderChosen(frm)
                frm.OptionSettingsToolStripMenuItem.PerformClick()
                frm.RBcustomName.Checked = True
                frm.TBcustomName.Text = "holiday"
                frm.CBseparateQualitySaveFolders.Checked = True
                frm.BtnSaveOptions.PerformClick()
                frm.TabControl1.SelectedIndex = 3
                frm.CBsetJPGquality.Checked = True
                frm.NUDimageQuality.Value = 50
                frm.BtnSaveOneWaterMarkedImage.PerformClick()
                ' With separate quality folders, quality 50 goes into a subfolder QI-50, and the
                ' custom name replaces the photo's name while the .jpg extension is kept.
                Dim saved = IO.Path.Combine(folder, "QI-50", "holiday.jpg")
                ' On failure, the message lists every file that was actually saved.
                Assert.True(IO.File.Exists(saved), "saved as " & String.Join(", ", IO.Directory.GetFiles(folder, "*", IO.SearchOption.AllDirectories)))
                Using bm As New Bitmap(saved)
                    Assert.Equal(Imaging.ImageFormat.Jpeg, bm.RawFormat)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAllWritesEachPhotoUnderItsWatermarksAndEndsWithTheOverlay()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo("red.png", 200, 150, Color.Red), Photo("blue.png", 200, 150, Color.Blue), Photo("green.png", 200, 150, Color.Lime))
                Dim folder = SaveFolderChosen(frm)
                frm.TabControl1.SelectedIndex = 3
                ' Set after SaveFolderChosen, which turns it off, so the list should be empty once
                ' all photos are saved.
                frm.CBremoveOriginalOnceWaterMarked.Checked = True
                Dim overlay As Rectangle = Rectangle.Empty
                ' The TransparentForm that appears at the end must cover the main window; clicking
                ' it dismisses it.
                Using WhenShown(Function(f) TypeOf f Is TransparentForm,
                                Sub(trans)
                                    overlay = trans.Bounds
                                    Raise(trans, "OnClick", EventArgs.Empty)
                                End Sub)
                    frm.BtnSaveAllWaterMarkedImages.PerformClick()
                End Using
                Assert.Equal(frm.Bounds, overlay)
                Assert.Equal(0, frm.LstBxFileNames.Items.Count)
                For Each c In {("red", Color.Red), ("blue", Color.Blue), ("green", Color.Lime)}
                    Using bm As New Bitmap(IO.Path.Combine(folder, c.Item1 & ".png"))
                        ' PNG is lossless, so the exact ARGB value of each source colour is
                        ' expected at (5,5).
                        Assert.Equal(c.Item2.ToArgb, bm.GetPixel(5, 5).ToArgb)
                    End Using
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelStopsSaveAll()
        Run(Sub()
                Dim frm = StartMain()
                ' Six photos give the save enough steps for the cancel to land part way through.
                Drop(frm.LstBxFileNames, Enumerable.Range(1, 6).Select(Function(i) Photo("p" & i & ".png", 200, 150)).ToArray)
                Dim folder = SaveFolderChosen(frm)
                frm.TabControl1.SelectedIndex = 3
                Dim progress As String = ""
                ' Fires on the main window once its cancel button becomes visible during save-all,
                ' reading the progress text before pressing cancel.
                Using WhenShown(Function(f) f Is frm AndAlso frm.BtnCancelWaterMarking.Visible,
                                Sub()
                                    progress = frm.LblProgressMsg.Text
                                    frm.BtnCancelWaterMarking.PerformClick()
                                End Sub, 10)
                    frm.BtnSaveAllWaterMarkedImages.PerformClick()
                End Using
                Assert.StartsWith("Image ", progress)
                ' At least one file but not all six must have been written.
                Assert.InRange(IO.Directory.GetFiles(folder).Length, 1, 5)
                Assert.True(frm.BtnSaveAllWaterMarkedImages.Visible)
            End Sub)
    End Sub
End Class
