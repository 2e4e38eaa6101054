' Loads photos through the browse dialog or by dropping files on the list, then checks which
' picture the main PictureBox shows. Each test photo is one solid colour, so Middle's average
' colour tells which photo is on screen. Tabs are switched by setting TabControl1.SelectedIndex,
' and moving away and back is also how a test makes the preview show a changed setting.
Imports MagicWaterMark

''' <summary>Loading photos, stepping through them, removing them, the size clamp and the tabs.</summary>
Public Class PhotoTests

    ''' <summary>The average colour of the picture the window shows.</summary>
    Friend Shared Function Middle(frm As Form1) As Color
        ' The cast throws if the shown image is not a Bitmap.
        Dim bm = CType(frm.PBmainImage.Image, Bitmap)
        ' Samples a 9×9 grid at tenths of the size, which keeps clear of the edges: on a 400×300
        ' image x runs 40, 80 … 360 and y runs 30, 60 … 270, giving 81 pixels.
        Dim samples = From x In Enumerable.Range(1, 9) From y In Enumerable.Range(1, 9) Select bm.GetPixel(bm.Width * x \ 10, bm.Height * y \ 10)
        ' Each channel is averaged on its own; alpha is left out, so the result is opaque.
        Return Color.FromArgb(CInt(samples.Average(Function(c) c.R)), CInt(samples.Average(Function(c) c.G)), CInt(samples.Average(Function(c) c.B)))
    End Function

    <Fact>
    Public Sub BrowseLoadsTheChosenPhotosAndShowsTheLast()
        Run(Sub()
                Dim frm = StartMain()
                Dim red = Photo("red.jpg", colour:=Color.Red)
                ' Photo writes PNG data for any name not ending in .jpg, so only the name of this
                ' file ends in .bmp.
                Dim green = Photo("green.bmp", colour:=Color.Lime)
                Using ChooseFiles(red, green)
                    frm.BtnBrowseTextOriginals.PerformClick()
                End Using
                ' The list holds bare file names, in the order they were chosen.
                Assert.Equal({"red.jpg", "green.bmp"}, frm.LstBxFileNames.Items.Cast(Of String).ToArray)
                Assert.True(frm.TabControl1.Enabled)
                Dim shown = Middle(frm)
                ' Lime is (0,255,0), so a high G and a low R can only come from the green photo.
                Assert.True(shown.G > 200 AndAlso shown.R < 50, "the last chosen photo is shown")
            End Sub)
    End Sub

    <Fact>
    Public Sub NextPreviousAndTheListStepThroughThePhotos()
        Run(Sub()
                Dim frm = StartMain()
                ' Indexes 0, 1 and 2 are red, blue and green; after the drop the last one, green,
                ' is shown.
                Drop(frm.LstBxFileNames, Photo("red.png", colour:=Color.Red), Photo("blue.png", colour:=Color.Blue), Photo("green.png", colour:=Color.Lime))
                ' In each pair, index 0 is Next and index 1 is Previous, and the pair's position
                ' matches its tab's index.
                Dim pairs = {({frm.BtnNextCanvas, frm.BtnPreviousCanvas}), ({frm.BtnNextTextCanvas, frm.BtnPreviousTextCanvas}),
                             ({frm.BtnNextImageCanvas, frm.BtnPreviousImageCanvas}), ({frm.BtnNextCompleteCanvas, frm.BtnPreviousCompleteCanvas})}
                ' the image watermark tab's footer works once an image watermark is there
                frm.TabControl1.SelectedIndex = 2
                Drop(frm.LstBxImageFileNames, Photo("logo.png", 40, 30))
                For page = 0 To 3
                    frm.TabControl1.SelectedIndex = page
                    ' From index 2, Previous twice reaches 0 and disables Previous; Next twice
                    ' returns to 2 and disables Next, so every page starts again at 2.
                    pairs(page)(1).PerformClick()
                    Assert.Equal(1, frm.LstBxFileNames.SelectedIndex)
                    Assert.True(Middle(frm).B > 200, "tab " & page & " shows the second photo")
                    pairs(page)(1).PerformClick()
                    Assert.Equal(0, frm.LstBxFileNames.SelectedIndex)
                    Assert.False(pairs(page)(1).Enabled)
                    pairs(page)(0).PerformClick()
                    pairs(page)(0).PerformClick()
                    Assert.Equal(2, frm.LstBxFileNames.SelectedIndex)
                    Assert.False(pairs(page)(0).Enabled)
                Next
                frm.TabControl1.SelectedIndex = 0
                ' Picking in the list must also change the photo, back to red at index 0.
                frm.LstBxFileNames.SelectedIndex = 0
                Assert.True(Middle(frm).R > 200, "the list shows the photo picked in it")
            End Sub)
    End Sub

    <Fact>
    Public Sub DroppedPhotoIsTurnedAsItsCameraRecorded()
        Run(Sub()
                Dim frm = StartMain()
                ' A 400x300 JPEG whose EXIF orientation (6) says: turn 90 degrees clockwise to view.
                Dim file = Photo("turned.jpg", 400, 300)
                Dim jpeg = IO.File.ReadAllBytes(file)
                Dim exif As Byte() = {&HFF, &HE1, 0, 34, AscW("E"), AscW("x"), AscW("i"), AscW("f"), 0, 0,
                                      AscW("I"), AscW("I"), 42, 0, 8, 0, 0, 0, 1, 0, &H12, 1, 3, 0, 1, 0, 0, 0, 6, 0, 0, 0, 0, 0, 0, 0}
                ' Taking the first two bytes (the JPEG start-of-image marker) places the new
                ' segment ahead of every existing one.
                IO.File.WriteAllBytes(file, jpeg.Take(2).Concat(exif).Concat(jpeg.Skip(2)).ToArray)
                Drop(frm.LstBxFileNames, file)
                frm.TabControl1.SelectedIndex = 3
                ' Width and height swapped to 300×400 shows the photo was turned on loading.
                Assert.Equal(New Size(300, 400), frm.PBmainImage.Image.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveSelectedAndRemoveAll()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo("a.png"), Photo("b.png"), Photo("c.png"))
                frm.LstBxFileNames.SelectedIndex = 1
                frm.BtnRemoveSelectedCanvas.PerformClick()
                ' Only the middle entry, the selected one, is gone.
                Assert.Equal({"a.png", "c.png"}, frm.LstBxFileNames.Items.Cast(Of String).ToArray)
                frm.BtnRemoveAllCanvases.PerformClick()
                Assert.Equal(0, frm.LstBxFileNames.Items.Count)
                ' With the list empty, the tabs are disabled again.
                Assert.False(frm.TabControl1.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClampLimitsTheFinalImageSize()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo("big.png", 1600, 1200))
                frm.TabControl1.SelectedIndex = 3
                Assert.Equal(New Size(1600, 1200), frm.PBmainImage.Image.Size)
                frm.CBclampImageSize.Checked = True
                frm.NUDimageWidthLimit.Value = 800
                frm.NUDimageHeightLimit.Value = 800
                frm.TabControl1.SelectedIndex = 0
                frm.TabControl1.SelectedIndex = 3
                ' Width 1600 to 800 gives a scale of 0.5, and 1200 × 0.5 = 600 stays under the 800
                ' height limit, so 800×600 keeps the aspect ratio.
                Assert.Equal(New Size(800, 600), frm.PBmainImage.Image.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileMenuSwitchesTheTabs()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo())
                ' The array index of each item equals the tab it should select.
                Dim items = {frm.OpenImagesToolStripMenuItem, frm.TextWMsToolStripMenuItem, frm.WMImagesToolStripMenuItem, frm.MarkImagesToolStripMenuItem}
                ' In this order every click moves to a different tab, so a tab that was already
                ' selected cannot pass by chance.
                For Each i In {3, 1, 2, 0}
                    items(i).PerformClick()
                    Assert.Equal(i, frm.TabControl1.SelectedIndex)
                Next
            End Sub)
    End Sub
End Class
