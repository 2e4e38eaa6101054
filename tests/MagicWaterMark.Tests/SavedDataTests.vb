' Checks that saved text-watermark data and the app-data file round-trip without loss. The first
' test sets every setting on the first text element, takes its saved string, and rebuilds a new
' element from it. It then compares the strings and the restored settings, and checks that the
' constructor pushed the loaded watermark into the form's own controls. The second test writes the
' three records (text, insets, options) to the keep folder and reads them back. It also checks
' that a file with the wrong record count is refused.
Imports MagicWaterMark

''' <summary>The saved forms of the watermarks and options: what is written is what comes back.</summary>
Public Class SavedDataTests

    <Fact>
    Public Sub TextWatermarkDataGivesBackEverySetting()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 1
                ' Every setting is changed away from its default, so a field that getTextData
                ' drops or that the constructor misreads would make the strings differ.
                Dim te = frm.txtCtrl.txtElmt(0).TE
                te.CBoutlineText = True : te.CBTextFillWaterMark = True : te.CBTextOutlineColor = True
                te.RBfixedTextColor = True : te.RBcontrastTextColor = False : te.RBblackWhiteTextColor = False
                te.NUDtextDegrees = 30 : te.NUDtextSizePercent = 40 : te.NUDtextTransparency = 60
                te.NUDtextBlackWhiteThreshold = 70 : te.NUDtextFillLineSpacing = 2 : te.NUDtextFillRepeatLines = 3
                te.NUDTextOutlineCorners = 8 : te.NUDTextLeft = 12 : te.NUDTextRight = -1 : te.NUDTextUp = 15 : te.NUDTextDown = -1
                te.CmbBxTextHeightWidth = 1
                te.PnlFixedTextColor = Color.FromArgb(255, 200, 10, 20) : te.PnlTextOutlineColor = Color.FromArgb(255, 1, 2, 3)
                te.TBtextWMname = "Name" : te.TBwaterMarkText = "Two" & vbCrLf & "lines"
                te.SampleFont = New Font(FontFamily.GenericSerif, 21, FontStyle.Italic)
                Dim saved = frm.txtCtrl.txtElmt(0).getTextData

                ' Building from the saved string loads the form's combo box, text box and
                ' sample-label font too, which the assertions at the end rely on.
                Dim copy As New TextElement(saved, frm.CmbBxSavedTextWaterMarks, frm.TBwaterMarkText, frm.LblTextFontSample.Font)
                Assert.Equal(saved, copy.getTextData)
                Assert.Equal(Color.FromArgb(255, 200, 10, 20), copy.TE.PnlFixedTextColor)
                Assert.Equal(21, copy.TE.SampleFont.Size)
                Assert.True(copy.TE.SampleFont.Italic)
                ' The settings are Decimal, so the expected values carry the D suffix. Without it,
                ' Assert.Equal would compare arrays of different element types.
                Assert.Equal({30D, 40D, 60D, 70D, 12D, 15D}, {copy.TE.NUDtextDegrees, copy.TE.NUDtextSizePercent, copy.TE.NUDtextTransparency,
                                                            copy.TE.NUDtextBlackWhiteThreshold, copy.TE.NUDTextLeft, copy.TE.NUDTextUp})
                ' and the form shows the loaded watermark
                Assert.Equal("Two" & vbCrLf & "lines", frm.TBwaterMarkText.Text)
                Assert.Equal(Color.FromArgb(255, 200, 10, 20), frm.PnlFixedTextColor.BackColor)
                Assert.True(frm.CBTextFillWaterMark.Checked)
                Assert.True(frm.LblTextFontSample.Font.Italic)
            End Sub)
    End Sub

    <Fact>
    Public Sub AppDataSplitsItsFileBackIntoTheSameRecords()
        Run(Sub()
                Dim frm = StartMain()
                Drop(frm.LstBxFileNames, Photo())
                frm.TabControl1.SelectedIndex = 1
                frm.TBwaterMarkText.Text = "A text WM"
                ' The three strings are taken before writing, so the read-back is compared with
                ' what the controls held, not with what was written.
                Dim expected = {frm.txtCtrl.getAllTextData, frm.instCtrl.getAllInsetData, frm.optns.getAllOptionData}
                ' Any message box raised during the write is answered Yes while the Answerer
                ' lives.
                Using New Answerer(DialogResult.Yes)
                    Assert.True(New AppData().writeAppData(frm.instCtrl, frm.optns, frm.txtCtrl))
                End Using
                Dim read As New AppData
                ' With empty arguments, readAppData is expected to load the file that was just
                ' written and report success.
                Assert.True(read.readAppData("", "", ""))
                Assert.Equal(expected, {read.getTextData, read.getInsetData, read.getOptionData})

                ' a file that does not split into exactly three records is refused
                IO.File.WriteAllText(Globals.LocalAppDataPath & Globals.LocalKeepFolder & "MWMappData.txt", "text" & Globals.FunctionBreak & "insets")
                ' Two records joined by one FunctionBreak must make readAppData return False.
                Assert.False(New AppData().readAppData("", "", ""))
            End Sub)
    End Sub
End Class
