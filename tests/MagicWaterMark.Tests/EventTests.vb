' Drives the running main window through events that exercise Form1's handlers. Each test starts
' the form, usually loads a photo on a chosen tab, changes controls or raises protected events,
' then checks the form's state or compares snapshots of the main picture. Picture, Differs and
' WithPhoto are shared with the other test classes, which call them by class name.
Imports MagicWaterMark

''' <summary>The Form1 events that had no handler, through the running window.</summary>
Public Class EventTests

    ''' <summary>
    ''' Copies the shown image, so later redraws of the preview do not alter the snapshot.
    ''' </summary>
    Friend Shared Function Picture(frm As Form1) As Bitmap
        Return New Bitmap(frm.PBmainImage.Image)
    End Function

    ''' <summary>
    ''' Samples every second pixel in each direction, so a 400x300 picture is checked at 200 by 150
    ''' points; b must be at least as large as a, or GetPixel throws.
    ''' </summary>
    Friend Shared Function Differs(a As Bitmap, b As Bitmap) As Boolean
        For x = 0 To a.Width - 1 Step 2
            For y = 0 To a.Height - 1 Step 2
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>The main window with a photo loaded, on the given tab.</summary>
    Friend Shared Function WithPhoto(tab As Integer, Optional choice As String = "RBPremiumTrial") As Form1
        Dim frm = StartMain(choice)
        Drop(frm.LstBxFileNames, Photo())
        frm.TabControl1.SelectedIndex = tab
        Return frm
    End Function

    <Fact>
    Public Sub IncludeOnImagesTakesTheTextWatermarkOffThePreview()
        Run(Sub()
                Dim frm = WithPhoto(1)
                frm.TBwaterMarkText.Text = "INCLUDED"
                ' Both snapshots are taken on tab 3 with only the include flag changed between
                ' them, so any difference comes from that flag.
                frm.TabControl1.SelectedIndex = 3
                Dim withText = Picture(frm)
                frm.TabControl1.SelectedIndex = 1
                frm.CBshowTextWM.Checked = False
                Assert.False(frm.txtCtrl.txtElmt(0).TE.CBShowTextWM)
                frm.TabControl1.SelectedIndex = 3
                Assert.True(Differs(withText, Picture(frm)))
            End Sub)
    End Sub

    <Fact>
    Public Sub UnuseAllMenusUncheckEveryWatermark()
        Run(Sub()
                Dim frm = WithPhoto(1)
                frm.BtnNewTextWM.PerformClick()
                frm.TabControl1.SelectedIndex = 2
                Drop(frm.LstBxImageFileNames, Photo("logo.png", 80, 60, Color.Red))
                Assert.True(frm.instCtrl.instImg(0).UseInset)
                Using New Answerer(DialogResult.OK)
                    frm.UnuseAllTextWMsToolStripMenuItem.PerformClick()
                    frm.UnuseAllImageWMsToolStripMenuItem.PerformClick()
                End Using
                ' Index 1 is the watermark that BtnNewTextWM added; the one menu command must
                ' clear both.
                Assert.False(frm.txtCtrl.txtElmt(0).TE.CBShowTextWM)
                Assert.False(frm.txtCtrl.txtElmt(1).TE.CBShowTextWM)
                Assert.False(frm.instCtrl.instImg(0).UseInset)
            End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickPicksTheTextWatermarkUnderTheMouse()
        Run(Sub()
                Dim frm = WithPhoto(1)
                frm.BtnNewTextWM.PerformClick()
                frm.CBShowAllCheckedTextWMs.Checked = True
                ' The newly added watermark becomes the working one; the double click must switch
                ' back to index 0.
                Assert.Equal(1, frm.txtCtrl.WorkingText)
                Dim rect = frm.txtCtrl.txtElmt(0).TextRectangle
                Dim canvas = frm.PBmainImage.Image.Size
                ' Converts the centre of the text rectangle from image to control coordinates,
                ' taking the image as centred in the box: with a 600-wide box, a 400-wide image
                ' and a rectangle at X 50 with width 100, x is 50 + 50 + 100 = 200.
                Dim pt As New Point(rect.X + rect.Width \ 2 + (frm.PBmainImage.Width - canvas.Width) \ 2,
                                    rect.Y + rect.Height \ 2 + (frm.PBmainImage.Height - canvas.Height) \ 2)
                Raise(frm.PBmainImage, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, pt.X, pt.Y, 0))
                Assert.Equal(0, frm.txtCtrl.WorkingText)
            End Sub)
    End Sub

    <Fact>
    Public Sub TabChangeIsRefusedWhileInhibited()
        Run(Sub()
                Dim frm = WithPhoto(0)
                frm.bInhibitTabChange = True
                frm.TabControl1.SelectedIndex = 2
                Assert.Equal(0, frm.TabControl1.SelectedIndex)
                frm.bInhibitTabChange = False
                frm.TabControl1.SelectedIndex = 2
                Assert.Equal(2, frm.TabControl1.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpLinksOpenThroughTheForwarder()
        Run(Sub()
                Dim frm = StartMain()
                For Each link As Object In {frm.FAQToolStripMenuItem, frm.HelpToolStripMenuItem, frm.VideoGuideToolStripMenuItem,
                                            frm.PB1, frm.PB2, frm.PB3, frm.PB4, frm.PB5, frm.PB6, frm.PB7}
                    ' The log grows at its front, so its leading characters, as many as it grew
                    ' by, are what this click added; a log of "B" before and "NB" after gives "N".
                    Dim before = Globals.Errors.sLatestErrors
                    Raise(link, "OnClick", EventArgs.Empty)
                    ' Mono cannot open an address here: the attempt to start it is logged.
                    Dim logged = Globals.Errors.sLatestErrors.Substring(0, Globals.Errors.sLatestErrors.Length - before.Length)
                    Assert.Contains("Process.StartWithShellExecuteEx", logged)
                Next
            End Sub)
    End Sub
End Class
