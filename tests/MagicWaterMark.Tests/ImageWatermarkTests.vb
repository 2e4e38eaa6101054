' Tests image watermarks end to end. RedLogo builds a white 400x300 photo with a red 80x60 logo
' placed top left, and each test then changes controls on the Image WM tab and finds the red
' pixels with TextWatermarkTests.Where. From those it checks size, position, rounded corners,
' rotation, transparency, removal, edition limits on browsing and dragging. Each later change is
' made after selecting tab 2 again.
Imports MagicWaterMark

''' <summary>Image watermarks, designed on the Image WM tab and seen on the Mark Images tab.</summary>
Public Class ImageWatermarkTests

    ''' <summary>A white photo with a red 80x60 image watermark at 50% of the width, top left.</summary>
    Friend Shared Function RedLogo(Optional choice As String = "RBPremiumTrial") As Form1
        Dim frm = StartMain(choice)
        Drop(frm.LstBxFileNames, Photo("white.png", 400, 300, Color.White))
        frm.TabControl1.SelectedIndex = 2
        Drop(frm.LstBxImageFileNames, Photo("logo.png", 80, 60, Color.Red))
        ' With index 0, as the test's ranges show, 50 per cent of the 400-pixel width gives a
        ' 200-pixel logo and, keeping the 80:60 proportion, a height of 150.
        frm.CmbBxImageHeightWidth.SelectedIndex = 0
        frm.NUDimageSizePercent.Value = 50
        frm.NUDimageTransparency.Value = 100
        frm.RBimageLeft.Checked = True
        frm.NUDimageLeft.Value = 0
        frm.RBimageTopDown.Checked = True
        frm.NUDimageTopDown.Value = 0
        Return frm
    End Function

    <Fact>
    Public Sub HalfWidthWatermarkCoversHalfThePhotoWhereTheControlsSay()
        Run(Sub()
                Dim frm = RedLogo()
                Dim box = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                Assert.InRange(box.Width, 190, 210)
                Assert.InRange(box.Height, 140, 160)
                Assert.InRange(box.Left, 0, 4)
                frm.TabControl1.SelectedIndex = 2
                ' Anchored right with a margin of 10, the right edge is expected about 40 pixels
                ' in from the 400-pixel edge, that is between 352 and 364.
                frm.RBimageRight.Checked = True
                frm.NUDimageRight.Value = 10
                box = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                Assert.InRange(box.Right, 352, 364)
                frm.TabControl1.SelectedIndex = 2
                ' Index 1 with 20 per cent expects a height near 60, which is 20 per cent of the
                ' 300-pixel photo height.
                frm.CmbBxImageHeightWidth.SelectedIndex = 1
                frm.NUDimageSizePercent.Value = 20
                Assert.InRange(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).Height, 55, 65)
            End Sub)
    End Sub

    <Fact>
    Public Sub TransparencyCornersAndRotationChangeTheWatermark()
        Run(Sub()
                Dim frm = RedLogo()
                frm.NUDinsetRoundCorners.Value = 30
                Dim box = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                Dim bm = EventTests.Picture(frm)
                ' The pixel just inside the corner of the red bounding box must lose its red once
                ' corners are rounded, while the centre stays red.
                Assert.False(TextWatermarkTests.IsRed(bm.GetPixel(box.Left + 1, box.Top + 1)), "the corner is rounded off")
                Assert.True(TextWatermarkTests.IsRed(bm.GetPixel(box.Left + box.Width \ 2, box.Top + box.Height \ 2)))
                frm.TabControl1.SelectedIndex = 2
                frm.NUDinsetRoundCorners.Value = 0
                frm.NUDimageDegrees.Value = 45
                Dim turned = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                ' Turned 45 degrees, a 200x150 logo has a bounding box about (200 + 150) / 1.414 ≈
                ' 247 pixels high, well over 1.2 × 150 = 180.
                Assert.True(turned.Height > box.Height * 1.2, "the turned watermark is taller")
                frm.TabControl1.SelectedIndex = 2
                frm.NUDimageDegrees.Value = 0
                frm.NUDimageTransparency.Value = 30
                ' At 30, no pixel is red enough to pass IsRed; the red blends with the white into
                ' pinks whose green and blue are equal and between 100 and 220.
                Assert.True(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).IsEmpty)
                Assert.False(TextWatermarkTests.Where(frm, Function(c) c.R > 200 AndAlso c.G > 100 AndAlso c.G < 220 AndAlso c.B < 220 AndAlso c.G = c.B).IsEmpty)
            End Sub)
    End Sub

    <Fact>
    Public Sub UseThisWatermarkAndRemoveTakeItOff()
        Run(Sub()
                Dim frm = RedLogo()
                frm.CBincludeImageWM.Checked = False
                Assert.True(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).IsEmpty)
                frm.TabControl1.SelectedIndex = 2
                frm.CBincludeImageWM.Checked = True
                Assert.False(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).IsEmpty)
                frm.TabControl1.SelectedIndex = 2
                frm.BtnRemoveImageWM.PerformClick()
                Assert.Equal(0, frm.LstBxImageFileNames.Items.Count)
                Assert.True(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).IsEmpty)
            End Sub)
    End Sub

    <Fact>
    Public Sub BrowseAddsUpToTheEditionLimitAndTheListPicks()
        Run(Sub()
                ' The basic trial is used so that choosing two files goes over its limit.
                Dim frm = StartMain("RBbasicTrial")
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 2
                Using WhenShown(Function(f) f.Text = "Select Image File(s) to be Water-Marked",
                                Sub(dlg) AllControls(dlg).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick())
                    frm.BtnBrowseImageWaterMark.PerformClick()
                End Using
                Assert.True(frm.ScntRightBottom.Panel1.Enabled, "a cancelled browse leaves the picture side usable")
                Dim files = {Photo("one.png", 50, 50, Color.Red), Photo("two.png", 50, 50, Color.Blue)}
                Using answers As New Answerer(), chooser = ChooseFiles(files)
                    frm.BtnBrowseImageWaterMark.PerformClick()
                    Assert.Contains(answers.Seen, Function(s) s.StartsWith("Too Many Images Selected"))
                End Using
                ' Only the first chosen file is kept after the too-many warning.
                Assert.Equal({files(0)}, frm.LstBxImageFileNames.Items.Cast(Of String).ToArray)
            End Sub)
    End Sub

    <Fact>
    Public Sub PickingAWatermarkInTheListShowsItsSettings()
        Run(Sub()
                ' The standard trial accepts both image watermarks; each size set right after a
                ' drop applies to the watermark just added.
                Dim frm = StartMain("RBstandardTrial")
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 2
                Drop(frm.LstBxImageFileNames, Photo("one.png", 50, 50, Color.Red))
                frm.NUDimageSizePercent.Value = 33
                Drop(frm.LstBxImageFileNames, Photo("two.png", 50, 50, Color.Blue))
                frm.NUDimageSizePercent.Value = 44
                ' Selecting an entry must load that watermark's own size back into the control.
                frm.LstBxImageFileNames.SelectedIndex = 0
                Assert.Equal(33D, frm.NUDimageSizePercent.Value)
                frm.LstBxImageFileNames.SelectedIndex = 1
                Assert.Equal(44D, frm.NUDimageSizePercent.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingMovesTheWatermark()
        Run(Sub()
                Dim frm = RedLogo()
                frm.NUDimageSizePercent.Value = 20
                Dim before = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                frm.TabControl1.SelectedIndex = 2
                ' Drags from 10 pixels inside the logo's corner by 50 by 50; the check asks only
                ' for more than 25 pixels of movement each way.
                DragOnPicture(frm, New Point(before.Left + 10, before.Top + 10), 400, New Size(50, 50))
                Dim after = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                Assert.True(after.Left > before.Left + 25 AndAlso after.Top > before.Top + 25, "the watermark moved with the mouse")
            End Sub)
    End Sub
End Class
