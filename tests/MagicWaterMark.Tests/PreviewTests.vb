' Checks the preview of the photo with its watermarks. TextWatermarkTests.Where gives the region
' where pixels match a colour test, empty when none match, and the tests judge what is drawn, and
' where, from that region. Watermarks are told apart by colour: a red image watermark, blue or red
' text, and a trial stamp without strong colour.
Imports MagicWaterMark

''' <summary>The Mark Images tab: the photo with every included watermark and the trial stamp.</summary>
Public Class PreviewTests

    <Fact>
    Public Sub PreviewShowsEveryIncludedWatermarkAndTheTrialStamp()
        Run(Sub()
                ' RedLogo's window is expected to hold a red image watermark already, as the first
                ' assertion checks.
                Dim frm = ImageWatermarkTests.RedLogo()
                frm.NUDimageSizePercent.Value = 20
                frm.TabControl1.SelectedIndex = 1
                frm.TBwaterMarkText.Text = "HHHH"
                frm.RBfixedTextColor.Checked = True
                ' Fixed blue text can be told apart from the red logo.
                frm.PnlFixedTextColor.BackColor = Color.Blue
                frm.NUDtextTransparency.Value = 100
                frm.RBtextRight.Checked = True
                frm.NUDtextRight.Value = 5
                Assert.False(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).IsEmpty, "the image watermark")
                Assert.False(TextWatermarkTests.Where(frm, Function(c) c.B > 200 AndAlso c.R < 70 AndAlso c.G < 70).IsEmpty, "the text watermark")

                ' with both taken off, only the trial stamp is left on the photo
                frm.TabControl1.SelectedIndex = 2
                frm.BtnRemoveImageWM.PerformClick()
                frm.TabControl1.SelectedIndex = 1
                frm.CBshowTextWM.Checked = False
                ' With both watermarks off, pixels with red below 250 are taken as the stamp, and
                ' its region must span most of the 400×300 photo.
                Dim stamp = TextWatermarkTests.Where(frm, Function(c) c.R < 250)
                Assert.True(stamp.Width > 300 AndAlso stamp.Height > 200, "the trial stamp covers the photo")
                ' Red or blue would be saturated above 0.3, so none may remain once both
                ' watermarks are removed.
                Assert.True(TextWatermarkTests.Where(frm, Function(c) c.GetSaturation > 0.3).IsEmpty, "no watermark colour is left")
            End Sub)
    End Sub

    <Fact>
    Public Sub WatermarksAreHiddenOverTransparentPartsOfAPng()
        Run(Sub()
                Dim frm = StartMain()
                Dim file = Photo("half.png", 400, 300, Color.White)
                ' half is a copy, so bm, which keeps the file open, is disposed before half is
                ' saved over it.
                Using bm As New Bitmap(file), half As New Bitmap(bm)
                    ' Columns 0 to 199, the left half, become fully transparent.
                    For x = 0 To 199
                        For y = 0 To 299
                            half.SetPixel(x, y, Color.Transparent)
                        Next
                    Next
                    bm.Dispose()
                    half.Save(file, Imaging.ImageFormat.Png)
                End Using
                Drop(frm.LstBxFileNames, file)
                frm.TabControl1.SelectedIndex = 1
                frm.RBfixedTextColor.Checked = True
                frm.PnlFixedTextColor.BackColor = Color.Red
                frm.NUDtextTransparency.Value = 100
                frm.CBTextFillWaterMark.Checked = True
                Dim shown = TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed)
                ' While hiding is on, no red pixel may start left of x = 200.
                Assert.True(shown.Left >= 200, "nothing is drawn over the transparent half")
                frm.CBhideTransparent.Checked = False
                frm.TabControl1.SelectedIndex = 1
                ' With hiding off, the filled text is expected to reach into the left half.
                Assert.True(TextWatermarkTests.Where(frm, AddressOf TextWatermarkTests.IsRed).Left < 100)
            End Sub)
    End Sub
End Class
