' Checks text watermarks by their pixels in the final picture rather than by control values.
' RedText sets up a 400×300 white photo with one fully opaque red "HHHH" placed by side and
' percent. Where switches to the Mark Images tab, so the picture is redrawn, and returns the
' bounding box of the pixels that pass a colour test. Each test then changes Text WM settings and
' compares boxes. That is why each test goes back to tab 1 before every change.
Imports MagicWaterMark

''' <summary>Text watermarks, designed on the Text WM tab and seen on the Mark Images tab.</summary>
Public Class TextWatermarkTests

    ''' <summary>The box around the pixels of the final picture that pass the test (empty when none).</summary>
    Friend Shared Function Where(frm As Form1, test As Func(Of Color, Boolean)) As Rectangle
        ' Selecting tab 3 comes before reading PBmainImage, so the picture reflects the latest
        ' settings.
        frm.TabControl1.SelectedIndex = 3
        Dim bm = CType(frm.PBmainImage.Image, Bitmap)
        Dim box As Rectangle = Rectangle.Empty
        For x = 0 To bm.Width - 1
            For y = 0 To bm.Height - 1
                ' The first match starts a 1×1 box and each later match is unioned in. A picture
                ' with no match returns Rectangle.Empty, which callers test with IsEmpty.
                If test(bm.GetPixel(x, y)) Then box = If(box.IsEmpty, New Rectangle(x, y, 1, 1), Rectangle.Union(box, New Rectangle(x, y, 1, 1)))
            Next
        Next
        Return box
    End Function

    Friend Shared Function IsRed(c As Color) As Boolean
        ' Red here means R above 200 with G and B below 70, so blended or antialiased edges drop
        ' out.
        Return c.R > 200 AndAlso c.G < 70 AndAlso c.B < 70
    End Function

    ''' <summary>A white photo on the Text WM tab, the first text watermark fixed red, left 10%, down 10% from the top.</summary>
    Friend Shared Function RedText(Optional choice As String = "RBPremiumTrial") As Form1
        Dim frm = StartMain(choice)
        Drop(frm.LstBxFileNames, Photo("white.png", 400, 300, Color.White))
        frm.TabControl1.SelectedIndex = 1
        frm.TBwaterMarkText.Text = "HHHH"
        frm.RBfixedTextColor.Checked = True
        frm.PnlFixedTextColor.BackColor = Color.Red
        ' Transparency 100 gives full-strength colour, which IsRed needs. Lower values blend the
        ' text toward the white photo.
        frm.NUDtextTransparency.Value = 100
        frm.NUDtextDegrees.Value = 0
        frm.CmbBxTextHeightWidth.SelectedIndex = 0
        frm.NUDtextSizePercent.Value = 20
        frm.RBtextLeft.Checked = True
        frm.NUDTextLeft.Value = 10
        frm.RBtextDown.Checked = True
        frm.NUDtextDown.Value = 10
        Return frm
    End Function

    <Fact>
    Public Sub FixedColourTextLandsWhereTheSideAndPercentSay()
        Run(Sub()
                Dim frm = RedText()
                Dim box = Where(frm, AddressOf IsRed)
                Assert.False(box.IsEmpty)
                ' Left 10% of 400 is 40 pixels. The 36–52 range allows for the space in front of
                ' the glyphs, and 26–45 does the same above the 30-pixel drop.
                Assert.InRange(box.Left, 36, 52)
                Assert.InRange(box.Top, 26, 45)
                ' Sizing by width at 20% of 400 gives about 80 pixels, inside 60–100.
                Assert.InRange(box.Width, 60, 100)
                frm.TabControl1.SelectedIndex = 1
                frm.RBtextRight.Checked = True
                frm.NUDtextRight.Value = 10
                box = Where(frm, AddressOf IsRed)
                ' Right 10% puts the right edge near 400 − 40 = 360, so the range is 348–364.
                Assert.InRange(box.Right, 348, 364)
            End Sub)
    End Sub

    <Fact>
    Public Sub SizeTransparencyAndRotationChangeTheText()
        Run(Sub()
                Dim frm = RedText()
                Dim plain = Where(frm, AddressOf IsRed)
                frm.TabControl1.SelectedIndex = 1
                frm.NUDtextSizePercent.Value = 40
                Dim bigger = Where(frm, AddressOf IsRed)
                ' Doubling the size percent from 20 to 40 should roughly double the width. The
                ' range of 1.7 to 2.3 times absorbs glyph rounding.
                Assert.InRange(bigger.Width, plain.Width * 1.7, plain.Width * 2.3)
                frm.TabControl1.SelectedIndex = 1
                frm.NUDtextSizePercent.Value = 20
                frm.NUDtextDegrees.Value = 45
                Dim turned = Where(frm, AddressOf IsRed)
                ' At 45 degrees the bounding box of the rotated text grows taller than the flat
                ' text's box.
                Assert.True(turned.Height > plain.Height * 1.5, "turned text is taller")
                frm.TabControl1.SelectedIndex = 1
                frm.NUDtextDegrees.Value = 0
                frm.NUDtextTransparency.Value = 30
                ' Below full strength no pixel is pure enough to pass IsRed.
                Assert.True(Where(frm, AddressOf IsRed).IsEmpty, "faint text is no longer full red")
                ' If 30 acts as 30% strength over white, green comes out near 0.7 × 255 ≈ 179.
                ' That is inside this 100–200 band, while red stays high.
                Assert.False(Where(frm, Function(c) c.R > 200 AndAlso c.G < 200 AndAlso c.G > 100).IsEmpty)
            End Sub)
    End Sub

    <Fact>
    Public Sub SizeByHeightFollowsTheHeightOfThePhoto()
        Run(Sub()
                Dim frm = RedText()
                ' Index 1 sizes by height, so 20% of the 300-pixel height is about 60, inside
                ' 30–75.
                frm.CmbBxTextHeightWidth.SelectedIndex = 1
                Dim box = Where(frm, AddressOf IsRed)
                Assert.InRange(box.Height, 30, 75)
                Assert.True(box.Width > 60)
            End Sub)
    End Sub

    <Fact>
    Public Sub ContrastAndBlackWhiteColoursFollowThePhoto()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo("grey.png", 400, 300, Color.FromArgb(128, 128, 128)))
                frm.TabControl1.SelectedIndex = 1
                frm.TBwaterMarkText.Text = "HHHH"
                frm.NUDtextTransparency.Value = 100
                frm.RBblackWhiteTextColor.Checked = True
                ' The grey background has brightness about 128/255 ≈ 0.50. A threshold of 40 lies
                ' below it, so the text turns black.
                frm.NUDtextBlackWhiteThreshold.Value = 40
                Assert.False(Where(frm, Function(c) c.GetBrightness < 0.05).IsEmpty, "black text over a background lighter than the threshold")
                frm.TabControl1.SelectedIndex = 1
                ' Raising the threshold to 60 puts the background below it. The text flips to
                ' white, and no black pixels remain.
                frm.NUDtextBlackWhiteThreshold.Value = 60
                Assert.False(Where(frm, Function(c) c.GetBrightness > 0.95).IsEmpty, "white text over a darker one")
                Assert.True(Where(frm, Function(c) c.GetBrightness < 0.05).IsEmpty)
                frm.TabControl1.SelectedIndex = 1
                frm.RBcontrastTextColor.Checked = True
                ' Contrast mode must give a saturated colour, neither near-black nor near-white.
                Assert.True(Where(frm, Function(c) c.GetBrightness > 0.95 OrElse c.GetBrightness < 0.05).IsEmpty, "contrast is a colour")
                Assert.False(Where(frm, Function(c) c.GetSaturation > 0.5).IsEmpty)
            End Sub)
    End Sub

    <Fact>
    Public Sub OutlineBoxAndFillDrawAroundAndAcross()
        Run(Sub()
                Dim frm = RedText()
                Dim text = Where(frm, AddressOf IsRed)
                frm.TabControl1.SelectedIndex = 1
                frm.CBtextOutlineColor.Checked = True
                frm.PnlTextOutlineColor.BackColor = Color.Blue
                frm.CBoutlineText.Checked = True
                Dim outline = Where(frm, Function(c) c.B > 200 AndAlso c.R < 120 AndAlso c.G < 120)
                ' A point two pixels inside the text's top-left corner must fall inside the blue
                ' outline's box. That holds only if the box surrounds the text.
                Assert.True(outline.Contains(New Point(text.Left + 2, text.Top + 2)), "the box is around the text")
                frm.TabControl1.SelectedIndex = 1
                frm.CBoutlineText.Checked = False
                frm.CBTextFillWaterMark.Checked = True
                Dim fill = Where(frm, AddressOf IsRed)
                ' With fill on, the red repeats across most of the 400×300 photo.
                Assert.True(fill.Width > 300 AndAlso fill.Height > 200, "the text fills the photo")
                ' The filled text block's height must be close to the photo's 300 pixels, from 261
                ' to 339.
                Assert.InRange(frm.txtCtrl.txtElmt(0).TE.TextSize.Height, 261, 339)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddPickAndDeleteUpToTheEditionLimit()
        Run(Sub()
                Dim frm = StartMain("RBbasicTrial")
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 1
                frm.TBwaterMarkText.Text = "first"
                frm.RBtextLeft.Checked = True
                frm.NUDTextLeft.Value = 0
                ' Three clicks under the Basic trial leave three saved entries. StartTests gives
                ' that trial a limit of three text watermarks.
                For i = 1 To 3
                    frm.BtnNewTextWM.PerformClick()
                Next
                Assert.Equal(3, frm.CmbBxSavedTextWaterMarks.Items.Count)
                frm.TBwaterMarkText.Text = "third"
                ' Picking entry 0 reloads "first". The unsaved edit "third" must stay with entry
                ' 2, as the later pick shows.
                frm.CmbBxSavedTextWaterMarks.SelectedIndex = 0
                Assert.Equal("first", frm.TBwaterMarkText.Text)
                ' A left value of 0 is the edge case. Loading it must keep the Left side chosen.
                Assert.True(frm.RBtextLeft.Checked, "a text at the left edge stays at the left")
                frm.CmbBxSavedTextWaterMarks.SelectedIndex = 2
                Assert.Equal("third", frm.TBwaterMarkText.Text)
                frm.BtnDeleteTextWMfromList.PerformClick()
                Assert.Equal(2, frm.CmbBxSavedTextWaterMarks.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingMovesTheTextAndShowAllDrawsTheOthers()
        Run(Sub()
                Dim frm = RedText()
                Dim before = Where(frm, AddressOf IsRed)
                frm.TabControl1.SelectedIndex = 1
                ' Dragging from just inside the text's top-left corner must move the whole box
                ' right and down by more than 20 and 15 pixels.
                DragOnPicture(frm, New Point(before.Left + 5, before.Top + 5), 400, New Size(60, 40))
                Dim after = Where(frm, AddressOf IsRed)
                Assert.True(after.Left > before.Left + 20 AndAlso after.Top > before.Top + 15, "the text moved with the mouse")

                frm.TabControl1.SelectedIndex = 1
                frm.BtnNewTextWM.PerformClick()
                frm.TBwaterMarkText.Text = "second"
                frm.CBShowAllCheckedTextWMs.Checked = True
                ' After switching to a new entry with Show All on, red pixels must still be
                ' present in the picture.
                Assert.False(Where(frm, AddressOf IsRed).IsEmpty)
            End Sub)
    End Sub
    <Fact>
    Public Sub FontChosenInTheFontDialogDrawsTheText()
        Run(Sub()
                Dim frm = RedText()
                frm.TabControl1.SelectedIndex = 3
                Dim before = EventTests.Picture(frm)
                frm.TabControl1.SelectedIndex = 1
                ' The Font dialog blocks inside PerformClick, so the timer is armed first. It then
                ' fires from within the dialog's own message loop.
                Using WhenShown(Function(f) f.Modal AndAlso f.Text = "Font",
                                Sub(dlg)
                                    Dim all = AllControls(dlg)
                                    all.OfType(Of ListBox).First(Function(l) l.Items.Contains("Italic")).SelectedItem = "Italic"
                                    ' The OK caption may carry a mnemonic ampersand, which is
                                    ' stripped before comparing.
                                    all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                End Sub)
                    frm.BtnEditTextSampleFont.PerformClick()
                End Using
                Assert.True(frm.LblTextFontSample.Font.Italic)
                Assert.True(frm.txtCtrl.txtElmt(0).TE.SampleFont.Italic)
                frm.TabControl1.SelectedIndex = 3
                ' Italic must change both the sample label and the element's font, and also the
                ' drawn picture.
                Assert.True(EventTests.Differs(before, EventTests.Picture(frm)))
            End Sub)
    End Sub
End Class
