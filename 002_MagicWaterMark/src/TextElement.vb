''' <summary>
''' Holds one text watermark. TE keeps its settings, ptLocation keeps its pixel position, and the
''' remaining fields hold the working string, colour and font used to draw it. Settings move from
''' the main form into TE through the GetForm1* methods. AddTextToCanvas then turns them into a font
''' size and a position and draws the text onto the bitmap.
''' </summary>
Public Class TextElement
    ''' <summary>
    ''' The str* members of TE are the ones written by getTextData and read back by setTextData; the
    ''' other members are read and written by the form-copy methods.
    ''' </summary>
    Public TE As TextElementData
    Private clrCtrl As New ColorControl
    Private ri As New RotateImage
    Private TBxWaterMark As TextBox
    Private cvt As New FontConverter
    ''' <summary>
    ''' Top-left of the text in canvas pixels. GetForm1LocationSettings and AddTextToCanvas compute
    ''' it from the saved percentage strings through getXlocation and getYlocation.
    ''' </summary>
    Public ptLocation As Point = New Point(0, 0)
    ''' <summary>
    ''' Added to ptLocation by the TextLocation getter. Setting TextLocation, or calling
    ''' updateMouseMovedLocation, resets it to 0,0.
    ''' </summary>
    Public ptLocationOffset As Point = New Point(0, 0)
    ''' <summary>
    ''' getFillText sets this and szFillText. The location is minus half the measured size, so
    ''' FillTextRectangle is centred on the origin.
    ''' </summary>
    Private ptFillText As Point = New Point(0, 0)
    Private szFillText As New Size(1, 1)
    ''' <summary>
    ''' Backing value of TargetTextSize. This default only applies until the first size pass runs.
    ''' </summary>
    Private szTextTarget As New SizeF(30, 15)
    Private colorText As Color = Color.Blue
    Private clrOutlineText As Color = Color.Green
    Private sWorkingString As String = ""
    ''' <summary>
    ''' Backing value of FontSize. The property clamps it to the range 0.01 to 10000 on every read
    ''' and write.
    ''' </summary>
    Private sngFontSize As Single = 14.25
    ''' <summary>
    ''' These initialisers read Form1.LblTextFontSample while the object is being built, so the
    ''' form's default instance and its label must already exist. sFontCalculated is rewritten each
    ''' time FontCalculated is read.
    ''' </summary>
    Public sFontCalculated As String = cvt.ConvertToString(Form1.LblTextFontSample.Font)
    ''' <summary>
    ''' Backing font of FontCalculated. Each read of that property disposes this font and replaces
    ''' it.
    ''' </summary>
    Private fntWorkingSize As Font = CType(Form1.LblTextFontSample.Font.Clone, Font)
    ''' <summary>
    ''' True when the width target drives the font size. getTargetTextSize sets it and getFontSize
    ''' reads it.
    ''' </summary>
    Private bUseWidth As Boolean = True
    ''' <summary>
    ''' Last background colour sampled by GetTextColor, exposed through ColorAverageBackGround.
    ''' </summary>
    Private clrAverageBackGround As Color = Color.AntiqueWhite
    Private colorOutline As Color = Color.Green

    ''' <summary>
    ''' A string that contains ItemBreak is treated as a saved watermark: it is parsed into TE and
    ''' then pushed onto Form1. Any other string, or a failed parse, gets defaults numbered from the
    ''' combo box item count. AppBusy is cleared at the end, even after an error.
    ''' </summary>
    Public Sub New(sData As String, ByRef cmboBox As ComboBox, ByRef txtBxWM As TextBox, ByRef fntSample As Font)
        Try
            TBxWaterMark = txtBxWM
            ' TE must be created first because every later step reads or writes it.
            TE = New TextElementData(TBxWaterMark, fntSample)
            Dim iNumberOfNewTextWM As Integer = cmboBox.Items.Count

            If sData.Contains(ItemBreak) Then
                If setTextData(sData) Then
                    setForm1Values() 'Save "Saved" WaterMark values to Form1
                Else
                    initialiseDefaults(iNumberOfNewTextWM)
                End If
            Else
                initialiseDefaults(iNumberOfNewTextWM)
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    Private Sub initialiseDefaults(iNumberOfNewTextWM As Integer)
        'sets And saves "First / Default" values
        Try
            AppBusy = True
            ' Only when the combo box holds exactly one item does the watermark get the multi-line
            ' prompt text; otherwise it gets a numbered label.
            If iNumberOfNewTextWM = 1 Then
                TE.TBwaterMarkText = "-Type" & vbCrLf & "Your" & vbCrLf & "Water Mark" & vbCrLf & "Here-"
            Else
                TE.TBwaterMarkText = "My Text" & vbCrLf & "WM # " & iNumberOfNewTextWM.ToString
            End If
            Form1.TBwaterMarkText.Text = TE.TBwaterMarkText

            ' Successive watermarks are staggered so they do not stack. For n=1, (7 Mod 6)=1 gives
            ' down 13%, and (7\6)=1 gives left 5%. For n=2 the values are 21% and 5%. For n=6, (12
            ' Mod 6)=0 gives 5%, and 12\6=2 gives 13%. So each step moves 8% down, cycling every
            ' six, and each group of six moves 8% right.
            TE.strTextDown = (5 + ((iNumberOfNewTextWM + 6) Mod 6) * 8).ToString
            ' "-1" on the opposite side means the position is measured from the top and from the
            ' left. "-1" on both sides of an axis means centred.
            TE.strTextUp = "-1"
            TE.strTextLeft = (-3 + ((iNumberOfNewTextWM + 6) \ 6) * 8).ToString
            TE.strTextRight = "-1"
            TE.CBShowTextWM = True

            ' The form location controls are set from these strings before getForm1Values copies
            ' the rest of the form into TE. All other default settings are therefore whatever the
            ' form currently shows.
            setForm1LocationSelection() 'Set Form1 Location Values
            getForm1Values()        'save Default WaterMark Values to TE
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    Public Sub Dispose()
        TE.Dispose()
        If fntWorkingSize IsNot Nothing Then fntWorkingSize.Dispose()
    End Sub
    ''' <summary>
    ''' The full draw pipeline. The four reads run in this order because each one, when it acts,
    ''' raises the edit flag of the next: string, then size, then location, then colour. A text edit
    ''' therefore re-measures, re-positions and re-reads colours in the same pass, while a colour
    ''' change only re-reads colours.
    ''' </summary>
    Public Function AddWorkingStringToCanvas(ByRef bmCanvas As Bitmap) As Boolean
        Try
            ' Nothing is drawn unless the stored canvas size passes the minimum-size check. After
            ' that, the stored size follows the bitmap, so the percentage-based size and position
            ' are computed against the real canvas.
            If Not arth.sizeValid(TE.CanvasSize, MinimumImageSize) Then Return False
            If Not arth.sizesEqual(TE.CanvasSize, bmCanvas.Size) Then
                TE.CanvasSize = bmCanvas.Size
            End If

            GetForm1StringSettings()
            GetForm1SizeSettings()
            GetForm1LocationSettings()
            GetForm1ColorSettings(bmCanvas)
            ' Returns True only when the drawing reports success. An exception is logged and gives
            ' False.
            If AddTextToCanvas(bmCanvas) Then Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Public Function AddTextToCanvas(ByRef bmCanvas As Bitmap) As Boolean
        Try
            ' Can also be called directly once TE is filled. Each call recomputes the working
            ' string, position and colour from TE.
            If arth.bmValidSize(bmCanvas) Then
                If Not arth.sizesEqual(TE.CanvasSize, bmCanvas.Size) Then
                    TE.CanvasSize = bmCanvas.Size
                End If
                If TE.CBTextFillWaterMark Then
                    ' In fill mode getFillText also sets FontSize and FillTextRectangle, so
                    ' getSizeParameters is not used here.
                    WorkingString = getFillText(TE.TBwaterMarkText, bmCanvas.Size)
                    TextColor = GetTextColor(bmCanvas)
                Else
                    WorkingString = TE.TBwaterMarkText
                    ' Re-measures on every call, so the font fits the current TE text and canvas
                    ' size.
                    getSizeParameters()
                    ' The position must be set before GetTextColor runs, because GetTextColor
                    ' samples the background under TextRectangle.
                    TextLocation = New Point(getXlocation(), getYlocation)
                    TextColor = GetTextColor(bmCanvas)
                    If TE.CBoutlineText Then
                        ' The outline box is drawn before the text so the text lies on top of it.
                        ' Its return value is not checked here.
                        overLayText(bmCanvas, TextRectangle)
                    End If
                End If
                'if bm can be edited
                If AddTextToBM(bmCanvas) Then Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Private Function getOutlineTextColor(clrText As Color) As Color
        ' LightGray is returned only if an exception occurs. Otherwise the result is the chosen
        ' outline panel colour, or a contrast colour of the current TextColor.
        getOutlineTextColor = Color.LightGray
        Try
            If TE.CBTextOutlineColor Then
                getOutlineTextColor = TE.PnlTextOutlineColor
            Else
                getOutlineTextColor = txtClr.GetTextContrastColor(TextColor)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Unrotated text is drawn into TextRectangle, or into the whole canvas in fill mode. Rotated
    ''' text receives rectText instead, which is TextRectangle or, in fill mode, the origin-centred
    ''' FillTextRectangle. Both paths use TransparentTextColor and a freshly built FontCalculated.
    ''' </summary>
    Private Function AddTextToBM(ByRef bmCanvas As Bitmap) As Boolean
        Try
            Dim rectOutputText As Rectangle = TextRectangle
            Dim rectText As Rectangle = TextRectangle

            If TE.CBTextFillWaterMark Then
                rectOutputText = New Rectangle(0, 0, bmCanvas.Width, bmCanvas.Height)
                rectText = FillTextRectangle
            End If

            If TE.NUDtextDegrees = 0 Then
                If bmpFns.addTextToBM(bmCanvas, WorkingString, TransparentTextColor, rectOutputText, FontCalculated) Then Return True
            Else
                If bmpFns.addRotatedTextToBM(bmCanvas, WorkingString, TransparentTextColor, rectText, FontCalculated, TE.NUDtextDegrees) Then Return True
                ' created a rotated image of text from 0,0 to text width, height
                ' like the WM version
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Private Function GetForm1StringSettings() As Boolean
        Try
            ' Reads the text settings only when EditString is raised. It clears its own flag and
            ' raises EditSize so the next step re-measures. The text comes from the TextBox given
            ' to the constructor, not from Form1.TBwaterMarkText.
            If TE.EditString Then
                TE.EditString = False
                TE.EditSize = True
                TE.TBwaterMarkText = TBxWaterMark.Text
                TE.CBTextFillWaterMark = Form1.CBTextFillWaterMark.Checked
                TE.NUDtextFillRepeatLines = Form1.NUDTextFillRepeatLines.Value
                TE.NUDtextFillLineSpacing = Form1.NUDtextFillLineSpacing.Value
                TE.NUDtextDegrees = Form1.NUDtextDegrees.Value
            End If
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Private Function GetForm1SizeSettings() As Boolean
        Try
            ' Raises EditLocation because getXlocation and getYlocation depend on TE.TextSize,
            ' which getSizeParameters changes.
            If TE.EditSize Then
                TE.EditSize = False
                TE.EditLocation = True
                TE.NUDtextSizePercent = Form1.NUDtextSizePercent.Value
                TE.CmbBxTextHeightWidth = Form1.CmbBxTextHeightWidth.SelectedIndex
                TE.NUDtextDegrees = Form1.NUDtextDegrees.Value
                ' The font is cloned so TE owns a Font object separate from the label's.
                TE.SampleFont = CType(Form1.LblTextFontSample.Font.Clone, Font)
                getSizeParameters()
            End If
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Private Sub getSizeParameters()
        Try
            ' The order is required: getTargetTextSize sets UseWidth, and getFontSize reads it to
            ' choose which dimension to match.
            TargetTextSize = getTargetTextSize()
            getFontSize(TargetTextSize)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Private Function getTargetTextSize() As Size
        ' Returns the box the text should fill on the canvas, keeping the text's aspect ratio.
        ' (100,100) is returned only if an exception occurs.
        getTargetTextSize = New Size(100, 100)
        Try

            ' The size percentage applies to each canvas axis. For example, 20% of a 1000x500
            ' canvas gives targets of 200 and 100.
            Dim targetWidth As Double = TE.NUDtextSizePercent * 0.01 * TE.CanvasSize.Width
            Dim targetHeight As Double = TE.NUDtextSizePercent * 0.01 * TE.CanvasSize.Height
            TargetTextSize = bmpFns.getTextSize(TE.TBwaterMarkText, TE.SampleFont, CInt(TE.NUDtextSizePercent))

            ' Both scales come from TE.TextSize, which is the size last stored by getFontSize or
            ' getFillTextFontSize. Example: with TextSize 100x80, widthScale is 2 and heightScale
            ' is 1.25.
            Dim widthScale As Double = targetWidth * 1 / TE.TextSize.Width
            Dim heightScale As Double = targetHeight * 1 / TE.TextSize.Height

            ' Each candidate box keeps the text proportions. In the example, the width box is
            ' 200x160 and the height box is 125x100.
            Dim szWidth As New Size(TE.TextSize.Width * widthScale, TE.TextSize.Height * widthScale)
            Dim szHeight As New Size(TE.TextSize.Width * heightScale, TE.TextSize.Height * heightScale)

            getTargetTextSize = szWidth
            UseWidth = True

            ' Index 1 always takes the height box. Index 2 takes the smaller scale so the text
            ' fits both ways: in the example 1.25 < 2, which gives 125x100 with UseWidth False.
            ' Any other index keeps the width box.
            Select Case TE.CmbBxTextHeightWidth
                Case 2 'Fill
                    If heightScale < widthScale Then
                        getTargetTextSize = szHeight
                        UseWidth = False
                    End If
                Case 1 'use height only
                    getTargetTextSize = szHeight
                    UseWidth = False
            End Select

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Private Function getFontSize(szTarget As SizeF) As Boolean
        ' ALTERNATIVE APPROACH - this only works when text is 
        'Not rotated!!!!!!
        ' tNP = 1f * tableLayoutPanel width
        ' 1NP = 0.01f * tableLayoutPanel width
        ' AXIS x - width %
        ' (height is calculated using width only)
        ' AXIS y - Height %
        ' (width is calculated using height only)
        ' ALTERNATIVE APPROACH

        ' A - calculate the font Size Differences
        ' calculate the Size of text required
        ' using string and font
        ' assume that a font size of 10 
        ' has an acceptable Width and height Decimal range -
        ' convert any number to Single and subtract 10
        ' this is the change required
        ' C - if 'width' then Change will be 
        ' in percent of Target
        ' if height then the % of target change 
        ' will also be the percent of point size change
        ' calculate the change ratio from the first

        Dim sngDefaultSize As Single = 14.25

        ' Finds a font size whose measured text matches the target width or height. It rescales
        ' the default 14.25 pt by a running factor, for up to 20 passes.
        Try
            ' absolute tolerance limit
            ' use 99% of font when calculated
            Dim dblTolerance As Double = 0.99

            ' Only one dimension is matched, chosen by UseWidth. The other dimension follows from
            ' the font's proportions.
            Dim dblTargetsize As Double = szTarget.Height
            If UseWidth Then
                dblTargetsize = szTarget.Width
            End If
            ' Step 1: - get the Size of 
            ' Line if font Size is 10

            Dim dblFontChange As Double = 1
            '  Step 2: Get the change required in 1st iteration

            ' initialise dblSizeChange
            Dim dblSizeChange As Double = 1

            ' Step 3: Calculate the 
            ' Size of string using
            ' The change from 1>10 * 1st string

            ' Step 2: Calculate the change in dblFontChange Size
            Dim szTest As New SizeF(1.0F, 1.0F)

            ' Step 4: Calculate the change in font size
            ' calculate target size using the first string
            ' sngdefault size
            sngFontSize = sngDefaultSize
            Dim fntLoop As Font = CType(FontCalculated.Clone, Font)
            ' Each pass uses size = 14.25 x the running factor, so the factor is cumulative.
            ' Example, target width 200: pass 1 measures 100, giving a change of 2 and a factor of
            ' 2. Pass 2 uses 28.5 pt and measures 199, giving a change of about 1.005, which is
            ' accepted.
            For n As Integer = 1 To 20
                ' change the font size based on dblChange
                FontSize = CSng(sngDefaultSize * dblFontChange)
                ' retabulate the text size
                If fntLoop IsNot Nothing Then
                    fntLoop.Dispose()
                    fntLoop = Nothing
                End If
                fntLoop = CType(FontCalculated.Clone, Font)
                ' The measurement reads FontCalculated, which rebuilds the font at the FontSize
                ' just set. The rotation in degrees is passed to the measuring helper.
                szTest = bmpFns.getTextSize(TE.TBwaterMarkText, FontCalculated, CInt(TE.NUDtextDegrees))
                ' The iteration size change is
                ' The target/result Size
                If UseWidth Then
                    dblSizeChange = dblTargetsize * (1 / szTest.Width)
                Else
                    dblSizeChange = dblTargetsize * (1 / szTest.Height)
                End If
                dblFontChange *= dblSizeChange

                ' Accepted when the change is within 1% either side of 1 (0.99 to 1.01).
                ' TE.TextSize is stored only on acceptance. If 20 passes do not converge, the
                ' method returns False, with FontSize left at its last value and TE.TextSize
                ' unchanged.
                If dblSizeChange > dblTolerance And dblSizeChange < (2 - dblTolerance) Then
                    TE.TextSize = New Size(szTest.Width, szTest.Height)
                    If fntLoop IsNot Nothing Then
                        fntLoop.Dispose()
                        fntLoop = Nothing
                    End If
                    Return True
                    ' want to restablish text Size on the screen of -
                    ' the final font (fntSample)
                    ' use szTest
                End If
            Next
            If fntLoop IsNot Nothing Then
                fntLoop.Dispose()
                fntLoop = Nothing
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Private Function GetForm1LocationSettings(Optional bEnableUpdates As Boolean = False) As Boolean
        Try
            ' Raises EditColor because a new position moves the background area that GetTextColor
            ' samples. With the default bEnableUpdates False, the position comes from the saved
            ' strings and the form controls are not read.
            If TE.EditLocation Then
                TE.EditLocation = False
                TE.EditColor = True
                If bEnableUpdates Then
                    getForm1LocationSelection()
                End If
                ptLocation.X = getXlocation()
                ptLocation.Y = getYlocation()
            End If
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Public Sub getForm1LocationSelection()
        Try
            'Save location as positions with refernce to 
            '0 at Left Right Up Down
            ' -1 At centre
            If Form1.RBtextCentreAcross.Checked Then
                TE.strTextLeft = "-1"
                TE.strTextRight = "-1"
            ElseIf Form1.RBtextLeft.Checked Then
                TE.strTextLeft = CInt(Form1.NUDTextLeft.Value).ToString
                TE.strTextRight = "-1"
            Else
                TE.strTextLeft = "-1"
                TE.strTextRight = CInt(Form1.NUDtextRight.Value).ToString
            End If
            If Form1.RBtextCentreDown.Checked Then
                TE.strTextDown = "-1"
                TE.strTextUp = "-1"
            ElseIf Form1.RBtextDown.Checked Then
                TE.strTextDown = CInt(Form1.NUDtextDown.Value).ToString
                TE.strTextUp = "-1"
            Else
                TE.strTextDown = "-1"
                TE.strTextUp = CInt(Form1.NUDtextUP.Value).ToString
            End If
            If Form1.CBshowTextWM.Checked Then
                TE.CBShowTextWM = True
            Else
                TE.CBShowTextWM = False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Private Sub GetForm1ColorSettings(ByRef bmCanvas As Bitmap)
        Try
            ' Transparency is not read here; ColorChanged copies it into TE directly.
            If TE.EditColor Then
                TE.EditColor = False
                TE.CBTextOutlineColor = Form1.CBtextOutlineColor.Checked
                TE.NUDtextBlackWhiteThreshold = Form1.NUDtextBlackWhiteThreshold.Value
                TE.PnlFixedTextColor = Form1.PnlFixedTextColor.BackColor
                TE.PnlTextOutlineColor = Form1.PnlTextOutlineColor.BackColor
                TE.RBblackWhiteTextColor = Form1.RBblackWhiteTextColor.Checked
                TE.RBcontrastTextColor = Form1.RBcontrastTextColor.Checked
                TE.RBfixedTextColor = Form1.RBfixedTextColor.Checked
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub setForm1WorkingLocation(Optional bResaveToStrings As Boolean = False)
        ' sets the location of the weighting of the text
        ' in a 0>100% range
        Try
            AppBusy = True
            ' The x and y at which the text box would sit exactly centred. They decide which side
            ' the position is measured from.
            Dim rectTextCenter As New PointF((TE.CanvasSize.Width - TextRectangle.Width) * 0.5, (TE.CanvasSize.Height - TextRectangle.Height) * 0.5)
            Dim ptTextLocation As New PointF(ptLocation.X, ptLocation.Y)
            Dim percentX As Double = 50
            Dim percentY As Double = 50
            Form1.RBtextCentreAcross.Checked = False
            Form1.RBtextCentreDown.Checked = False
            ' Converts the pixel position back into the percentages that getXlocation and
            ' getYlocation read. It selects whichever side the text is nearer to.
            If ptTextLocation.X > rectTextCenter.X Then
                Form1.RBtextLeft.Checked = False
                Form1.RBtextRight.Checked = True
                ' The distance is taken from the right edge, as a percentage of canvas width.
                ' Example: canvas 1000, text 200, x 700. The centre is 400, so the right side is
                ' used: (800-700)*0.1 = 10, which getXlocation maps back to 700.
                percentX = ((TE.CanvasSize.Width - TextRectangle.Width) - ptTextLocation.X) * (100 / TE.CanvasSize.Width)
                Form1.NUDtextRight.Value = CInt(percentX)
            Else
                Form1.RBtextRight.Checked = False
                Form1.RBtextLeft.Checked = True
                percentX = ptTextLocation.X * (100 / TE.CanvasSize.Width)
                Form1.NUDTextLeft.Value = CInt(percentX)
            End If
            ' Up is measured from the bottom edge and Down from the top, matching getYlocation.
            If ptTextLocation.Y > rectTextCenter.Y Then
                Form1.RBtextDown.Checked = False
                Form1.RBtextUp.Checked = True
                percentY = ((TE.CanvasSize.Height - TextRectangle.Height) - ptTextLocation.Y) * (100 / TE.CanvasSize.Height)
                Form1.NUDtextUP.Value = CInt(percentY)
            Else
                Form1.RBtextUp.Checked = False
                Form1.RBtextDown.Checked = True
                percentY = ptTextLocation.Y * (100 / TE.CanvasSize.Height)
                Form1.NUDtextDown.Value = CInt(percentY)
            End If
            ' The form values are copied into TE strings only on request, so a caller can update
            ' the controls without changing the saved location.
            If bResaveToStrings Then getForm1LocationSelection()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    Private Function getXlocation() As Integer
        Try
            Dim iReturnValue As Integer = 0
            ' String "-1" on both sides means centred. The comparison is textual, so the stored
            ' value must be exactly "-1".
            If TE.strTextLeft = "-1" And TE.strTextRight = "-1" Then
                ' Text Wm is Centre across
                iReturnValue = (TE.CanvasSize.Width - TE.TextSize.Width) * 0.5
            ElseIf TE.strTextLeft = "-1" Then
                Dim iSaved As Integer = CInt(TE.strTextRight)
                ' iSaved is an Integer, so the percentage-to-pixel product is rounded. Example:
                ' right 10 on a 1000-wide canvas with 200-wide text gives 100, and x = 800 - 100 =
                ' 700, floored at 0.
                iSaved = iSaved * 0.01 * TE.CanvasSize.Width 'saved % to pixels from the right
                iReturnValue = (TE.CanvasSize.Width - TE.TextSize.Width) - iSaved ' pixels from the left
                If iReturnValue < 0 Then iReturnValue = 0
            Else
                ' This branch runs whenever left is not "-1". Example: left 90 gives 900, which is
                ' capped at 1000 - 200 = 800 so the text stays inside, then floored at 0.
                iReturnValue = CDbl(TE.strTextLeft) * 0.01 * TE.CanvasSize.Width
                Dim iMaxLeft As Integer = TE.CanvasSize.Width - TE.TextSize.Width
                If iReturnValue > iMaxLeft Then iReturnValue = iMaxLeft
                If iReturnValue < 0 Then iReturnValue = 0
            End If
            Return iReturnValue
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return 0
    End Function
    Private Function getYlocation() As Integer
        Try
            Dim iReturnValue As Integer = 0
            ' Same scheme as getXlocation on the vertical axis. Down is a percentage from the top;
            ' Up is a percentage from the bottom.
            If TE.strTextDown = "-1" And TE.strTextUp = "-1" Then
                ' Text wm is centre down
                iReturnValue = (TE.CanvasSize.Height - TE.TextSize.Height) * 0.5
            ElseIf TE.strTextDown = "-1" Then
                Dim iSaved As Integer = CInt(TE.strTextUp)
                iSaved = iSaved * 0.01 * TE.CanvasSize.Height 'saved % to pixels from the bottom
                iReturnValue = (TE.CanvasSize.Height - TE.TextSize.Height) - iSaved ' pixels from the Top
                If iReturnValue < 0 Then iReturnValue = 0
            Else
                iReturnValue = CDbl(TE.strTextDown) * 0.01 * TE.CanvasSize.Height
                Dim iMaxTop As Integer = TE.CanvasSize.Height - TE.TextSize.Height
                If iReturnValue > iMaxTop Then iReturnValue = iMaxTop
                If iReturnValue < 0 Then iReturnValue = 0
            End If
            Return iReturnValue
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return 0
    End Function
    Public Sub updateMouseMovedLocation()
        ' Folds the offset into ptLocation by taking TextRectangle.Location, the value after
        ' arth.clampInsetLocation, and then zeroes the offset.
        ptLocation = TextRectangle.Location
        ptLocationOffset = New Point(0, 0)
        ptLocation = TextRectangle.Location
    End Sub
    Public Sub ColorChanged()
        Try
            ' Update text private variables
            TE.NUDtextTransparency = CInt(Form1.NUDtextTransparency.Value)
            TE.EditColor = True 'should alter the return color
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub LocationChanged()
        Try
            ' Update text private variables
            getForm1LocationSelection()
            TE.EditLocation = True 'This sets the coordinates
            ' that the watermark can be used for
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub SizeChanged(szCanvas As Size)
        Try
            ' Update text private variables
            TE.NUDtextSizePercent = CInt(Form1.NUDtextSizePercent.Value)
            TE.CmbBxTextHeightWidth = Form1.CmbBxTextHeightWidth.SelectedIndex
            TE.NUDtextDegrees = CInt(Form1.NUDtextDegrees.Value)
            TE.EditSize = True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub StringChanged(szCanvas As Size)
        Try
            ' Update text private variables
            TE.CBTextFillWaterMark = Form1.CBTextFillWaterMark.Checked
            TE.NUDtextFillRepeatLines = CInt(Form1.NUDTextFillRepeatLines.Value)
            TE.NUDtextFillLineSpacing = CInt(Form1.NUDtextFillLineSpacing.Value)
            SizeChanged(szCanvas)
            TE.EditString = True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Friend Function GetTextColor(bm As Bitmap) As Color
        ' either a fixed color
        ' the original color
        ' a contrast color for a range of colors
        ' and a black or white color
        ' for a range of colors
        GetTextColor = Color.Yellow
        Try
            If arth.bmValidSize(bm) Then
                If TE.RBfixedTextColor Then
                    GetTextColor = TE.PnlFixedTextColor
                Else
                    ' get the average color - based on whether
                    ' the area background color can change
                    Dim clrBackGround As Color = AverageOriginalColor
                    ' Non-fill text samples the canvas under TextRectangle, so TextLocation and
                    ' TE.TextSize must already be current. Fill text keeps AverageOriginalColor
                    ' because it covers the whole picture.
                    If Not TE.CBTextFillWaterMark Then

                        clrBackGround = txtClr.GetCanvasColor(bm, TextRectangle)
                    End If
                    clrAverageBackGround = clrBackGround

                    If TE.RBcontrastTextColor Then
                        'get a contrast text
                        GetTextColor = txtClr.GetTextContrastColor(clrBackGround)
                    Else
                        ' black / white only
                        ' Already the text colour: black over a light background, white over a dark one.
                        GetTextColor = txtClr.GetBlackWhiteCanvasColor(clrBackGround, CInt(TE.NUDtextBlackWhiteThreshold))
                    End If
                End If
            End If '  arth.bmValidSize
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Friend Function overLayText(ByRef bmWM As Bitmap, rectOutlineText As Rectangle) As Boolean
        ' Draws a box behind the text, rotated with the text and made partly transparent, into
        ' rectOutlineText. Nothing happens unless both the bitmap is valid and CBoutlineText is
        ' set.
        overLayText = False
        Try
            If arth.bmValidSize(bmWM) Then
                Dim fntSample As Font = TE.SampleFont
                Dim fntX As New Font(fntSample.FontFamily, FontSize, fntSample.Style, GraphicsUnit.Point)
                If TE.CBoutlineText Then
                    Dim szOutline As Size = TextRenderer.MeasureText(TE.TBwaterMarkText, fntX)
                    szOutline = bmpFns.getTextSize(TE.TBwaterMarkText, fntX)
                    OutlineTextColor = getOutlineTextColor(TextColor)
                    ' The box bitmap is sized to the text as measured at the current FontSize, in
                    ' TE.SampleFont's family and style.
                    Dim bmText As New Bitmap(szOutline.Width, szOutline.Height)
                    If bmpFns.createColoredBM(bmText, OutlineTextColor) Then
                        If TE.NUDTextOutlineCorners > 0 Then
                            bmpFns.roundCorners(bmText, TE.NUDTextOutlineCorners)
                        End If
                        If TE.NUDtextDegrees <> 0 Then
                            ri.rotateBM(bmText, CInt(TE.NUDtextDegrees))
                        End If
                        'Transparency for the outline is calculated %.
                        Dim outlineTransparency As Decimal = 0.7 * TE.NUDtextTransparency
                        bmpFns.editBMtransparency(bmText, CSng(outlineTransparency))
                        If bmpFns.addImageToCanvas(bmWM, bmText, rectOutlineText) Then
                            overLayText = True
                        End If
                    End If
                    bmText.Dispose()
                    bmText = Nothing
                End If
                fntX.Dispose()
                fntX = Nothing
                overLayText = True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    '**************************************************************
    Public Sub setForm1LocationSelection()
        ' Pushes the saved location strings onto the radio buttons and number boxes, the reverse
        ' of getForm1LocationSelection. All six buttons are cleared first so exactly one per axis
        ' ends up checked.
        Try
            AppBusy = True
            Dim NewTextLeft As Integer = CInt(TE.strTextLeft)
            Dim NewTextRight As Integer = CInt(TE.strTextRight)
            Dim NewTextDown As Integer = CInt(TE.strTextDown)
            Dim NewTextUp As Integer = CInt(TE.strTextUp)
            Form1.RBtextLeft.Checked = False
            Form1.RBtextCentreAcross.Checked = False
            Form1.RBtextRight.Checked = False
            Form1.RBtextDown.Checked = False
            Form1.RBtextCentreDown.Checked = False
            Form1.RBtextUp.Checked = False
            ' "-1" on both sides selects centre. A left value of 0 or more selects Left; otherwise
            ' Right is selected with its value. Each value is clamped to its control's range by
            ' arth.clampNUDvalue, then copied back into TE.
            If NewTextLeft = -1 And NewTextRight = -1 Then
                Form1.RBtextCentreAcross.Checked = True
            ElseIf NewTextLeft >= 0 Then
                Form1.RBtextLeft.Checked = True
                Form1.NUDTextLeft.Value = arth.clampNUDvalue(NewTextLeft, Form1.NUDTextLeft)
                TE.NUDTextLeft = Form1.NUDTextLeft.Value
            Else
                Form1.RBtextRight.Checked = True
                Form1.NUDtextRight.Value = arth.clampNUDvalue(NewTextRight, Form1.NUDtextRight)
                TE.NUDTextRight = Form1.NUDtextRight.Value
            End If
            If NewTextDown = -1 And NewTextUp = -1 Then
                Form1.RBtextCentreDown.Checked = True
            ElseIf NewTextDown >= 0 Then
                Form1.RBtextDown.Checked = True
                Form1.NUDtextDown.Value = arth.clampNUDvalue(NewTextDown, Form1.NUDtextDown)
                TE.NUDTextDown = Form1.NUDtextDown.Value
            Else
                Form1.RBtextUp.Checked = True
                Form1.NUDtextUP.Value = arth.clampNUDvalue(NewTextUp, Form1.NUDtextUP)
                TE.NUDTextUp = Form1.NUDtextUP.Value
            End If
            Form1.CBshowTextWM.Checked = TE.CBShowTextWM

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    Public Function getTextData() As String
        ' Joins 25 fields in a fixed order, separated by ItemBreak. The font string comes last
        ' with no trailing separator. The order must match the indices in setTextData.
        getTextData = ""
        Try
            getTextData = TE.strCBoutlineText & ItemBreak
            getTextData &= TE.strCBShowTextWM & ItemBreak
            getTextData &= TE.strCBTextFillWaterMark & ItemBreak
            getTextData &= TE.strCBTextOutlineColor & ItemBreak
            getTextData &= TE.strCmbBxSavedWaterMark & ItemBreak
            getTextData &= TE.strCmbBxTextHeightWidth & ItemBreak
            getTextData &= TE.strNUDtextBlackWhiteThreshold & ItemBreak
            getTextData &= TE.strNUDtextDegrees & ItemBreak
            getTextData &= TE.strTextLeft & ItemBreak
            getTextData &= TE.strTextRight & ItemBreak
            getTextData &= TE.strTextDown & ItemBreak
            getTextData &= TE.strTextUp & ItemBreak
            getTextData &= TE.strNUDtextFillLineSpacing & ItemBreak
            getTextData &= TE.strNUDtextFillRepeatLines & ItemBreak
            getTextData &= TE.strNUDTextOutlineCorners & ItemBreak
            getTextData &= TE.strNUDtextSizePercent & ItemBreak
            getTextData &= TE.strNUDtextTransparency & ItemBreak
            getTextData &= TE.strPnlFixedTextColor & ItemBreak
            getTextData &= TE.strPnlTextOutlineColor & ItemBreak
            getTextData &= TE.strRBblackWhiteTextColor & ItemBreak
            getTextData &= TE.strRBcontrastTextColor & ItemBreak
            getTextData &= TE.strRBfixedTextColor & ItemBreak
            getTextData &= TE.strTBtextWMname & ItemBreak
            getTextData &= TE.strTBwaterMarkText & ItemBreak
            getTextData &= TE.strfntFontSample
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Public Function setTextData(sData As String) As Boolean
        Try
            ' Restores TE from a string made by getTextData. Returns False, and leaves the form
            ' untouched, unless the string contains ItemBreak and splits into at least 25 parts.
            If sData.Contains(ItemBreak) Then
                Dim saData As String() = sData.Split(ItemBreak, StringSplitOptions.None)
                ' Parts beyond the 25th are ignored.
                If saData.Length >= 25 Then  ' as of version 1.5.0 25 items are saved
                    TE.strCBoutlineText = saData(0)
                    TE.strCBShowTextWM = saData(1)
                    TE.strCBTextFillWaterMark = saData(2)
                    TE.strCBTextOutlineColor = saData(3)
                    TE.strCmbBxSavedWaterMark = saData(4)
                    TE.strCmbBxTextHeightWidth = saData(5)
                    TE.strNUDtextBlackWhiteThreshold = saData(6)
                    TE.strNUDtextDegrees = saData(7)
                    TE.strTextLeft = saData(8)
                    TE.strTextRight = saData(9)
                    TE.strTextDown = saData(10)
                    TE.strTextUp = saData(11)
                    TE.strNUDtextFillLineSpacing = saData(12)
                    TE.strNUDtextFillRepeatLines = saData(13)
                    TE.strNUDTextOutlineCorners = saData(14)
                    TE.strNUDtextSizePercent = saData(15)
                    TE.strNUDtextTransparency = saData(16)
                    TE.strPnlFixedTextColor = saData(17)
                    TE.strPnlTextOutlineColor = saData(18)
                    TE.strRBblackWhiteTextColor = saData(19)
                    TE.strRBcontrastTextColor = saData(20)
                    TE.strRBfixedTextColor = saData(21)
                    TE.strTBtextWMname = saData(22)
                    TE.strTBwaterMarkText = saData(23)
                    TE.strfntFontSample = saData(24)
                    ' The font string is turned back into a Font by the same FontConverter that
                    ' wrote it. A string that cannot be converted throws, which is logged and
                    ' gives False.
                    TE.SampleFont = CType(cvt.ConvertFromString(TE.strfntFontSample), Font)
                    Return True
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Public Function getForm1Values() As Boolean
        ' Copies every form control into TE. The label font is cloned so TE's font can be disposed
        ' without affecting the form.
        Try
            TE.CBoutlineText = Form1.CBoutlineText.Checked
            TE.CBShowTextWM = Form1.CBshowTextWM.Checked
            TE.CBTextFillWaterMark = Form1.CBTextFillWaterMark.Checked
            TE.CBTextOutlineColor = Form1.CBtextOutlineColor.Checked
            TE.CmbBxTextHeightWidth = Form1.CmbBxTextHeightWidth.SelectedIndex
            TE.NUDtextBlackWhiteThreshold = Form1.NUDtextBlackWhiteThreshold.Value
            TE.NUDtextDegrees = Form1.NUDtextDegrees.Value
            TE.NUDtextFillLineSpacing = Form1.NUDtextFillLineSpacing.Value
            TE.NUDtextFillRepeatLines = Form1.NUDTextFillRepeatLines.Value
            TE.NUDTextOutlineCorners = Form1.NUDTextOutlineCorners.Value
            TE.NUDtextSizePercent = Form1.NUDtextSizePercent.Value
            TE.NUDtextTransparency = Form1.NUDtextTransparency.Value
            TE.PnlFixedTextColor = Form1.PnlFixedTextColor.BackColor
            TE.PnlTextOutlineColor = Form1.PnlTextOutlineColor.BackColor
            TE.RBblackWhiteTextColor = Form1.RBblackWhiteTextColor.Checked
            TE.RBcontrastTextColor = Form1.RBcontrastTextColor.Checked
            TE.RBfixedTextColor = Form1.RBfixedTextColor.Checked
            TE.TBtextWMname = Form1.TBtextWMname.Text
            TE.TBwaterMarkText = Form1.TBwaterMarkText.Text
            TE.SampleFont = CType(Form1.LblTextFontSample.Font.Clone, Font)
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    Public Function setForm1Values() As Boolean
        Try
            ' Pushes every TE setting onto the form, including the location through
            ' setForm1LocationSelection. AppBusy is raised while the controls change and is
            ' cleared on both the success and failure paths.
            AppBusy = True
            Form1.CBoutlineText.Checked = TE.CBoutlineText
            Form1.CBshowTextWM.Checked = TE.CBShowTextWM
            Form1.CBTextFillWaterMark.Checked = TE.CBTextFillWaterMark
            Form1.CBtextOutlineColor.Checked = TE.CBTextOutlineColor
            Form1.CmbBxTextHeightWidth.SelectedIndex = TE.CmbBxTextHeightWidth
            Form1.NUDtextBlackWhiteThreshold.Value = TE.NUDtextBlackWhiteThreshold
            Form1.NUDtextDegrees.Value = TE.NUDtextDegrees
            Form1.NUDtextFillLineSpacing.Value = TE.NUDtextFillLineSpacing
            Form1.NUDTextFillRepeatLines.Value = TE.NUDtextFillRepeatLines
            Form1.NUDTextOutlineCorners.Value = TE.NUDTextOutlineCorners
            Form1.NUDtextSizePercent.Value = TE.NUDtextSizePercent
            Form1.NUDtextTransparency.Value = TE.NUDtextTransparency
            Form1.PnlFixedTextColor.BackColor = TE.PnlFixedTextColor
            Form1.PnlTextOutlineColor.BackColor = TE.PnlTextOutlineColor
            Form1.RBblackWhiteTextColor.Checked = TE.RBblackWhiteTextColor
            Form1.RBcontrastTextColor.Checked = TE.RBcontrastTextColor
            Form1.RBfixedTextColor.Checked = TE.RBfixedTextColor
            Form1.TBtextWMname.Text = TE.TBtextWMname
            Form1.TBwaterMarkText.Text = TE.TBwaterMarkText
            setForm1LocationSelection()
            ' A clone is assigned so the label and TE never share one Font object.
            Form1.LblTextFontSample.Font = CType(TE.SampleFont.Clone, Font)
            AppBusy = False
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
        Return False
    End Function
    Public Property TextLocation As Point
        ' Form Coordinates - starts at 0,0 at top left of form
        Get
            ' The final location of the text
            ' as a combination - value used to check for out of bounds
            Dim ptR As Point
            ' The final position is ptLocation plus ptLocationOffset. This value is not clamped;
            ' TextRectangle is where the bounds are applied.
            ptR.X = ptLocation.X + ptLocationOffset.X
            ptR.Y = ptLocation.Y + ptLocationOffset.Y
            Return ptR
        End Get
        Set(value As Point)
            ptLocation = value
            ptLocationOffset = New Point(0, 0)
        End Set
    End Property
    Public Property TextRectangle As Rectangle
        ' coordinates of text on form 
        Get
            ' Combines TextLocation with TE.TextSize, then passes the result through
            ' arth.clampInsetLocation with the canvas size. The setter splits a rectangle back
            ' into location and TE.TextSize.
            Dim rectReturn As New Rectangle(TextLocation, TE.TextSize)
            rectReturn = arth.clampInsetLocation(TE.CanvasSize, rectReturn.Size, rectReturn.Location)
            Return rectReturn
        End Get
        Set(value As Rectangle)
            TextLocation = value.Location
            TE.TextSize = value.Size
        End Set
    End Property
    Public ReadOnly Property FillTextRectangle As Rectangle
        ' the location and size of the
        ' fill text, centred on 0,0
        Get
            ' Built from ptFillText and szFillText as last set by getFillText, so it is only
            ' meaningful after a fill pass.
            Dim rectTextFill As New Rectangle(ptFillText, szFillText)
            Return rectTextFill
        End Get
    End Property
    Private Property TargetTextSize As SizeF
        Get
            Return szTextTarget
        End Get
        Set(value As SizeF)
            szTextTarget = value
        End Set
    End Property
    Public Property TextColor As Color
        ' Color as a Color object + alpha byte
        Get
            Return colorText
        End Get
        Set(value As Color)
            colorText = value
        End Set
    End Property
    Public Property OutlineTextColor As Color
        ' Color as a Color object + alpha byte
        Get
            Return clrOutlineText
        End Get
        Set(value As Color)
            clrOutlineText = value
        End Set
    End Property
    Public Property WorkingString As String
        ' string is defined in properties as global
        ' to the textElement
        ' minimum working string is " "
        Get
            ' An empty string reads back as one space, so the drawing helpers never receive empty
            ' text.
            If sWorkingString.Length = 0 Then Return " "
            Return sWorkingString
        End Get
        Set(value As String)
            sWorkingString = value
        End Set
    End Property
    Public Property FontSize As Single
        ' probably for drawing fonts
        Get
            ' Clamped to 0.01 through 10000 on both read and write, so a zero or huge scale factor
            ' cannot produce an invalid font size.
            sngFontSize = arth.clampDouble(sngFontSize, 0.01, 10000)
            Return sngFontSize
        End Get
        Set(value As Single)
            sngFontSize = arth.clampDouble(value, 0.01, 10000)
        End Set
    End Property
    Public ReadOnly Property FontCalculated As Font
        ' creates a working font from the sample font
        ' and the calculated font size
        Get
            ' Each read disposes the font returned by the previous read and builds a new one at
            ' the current FontSize. A caller must not keep the returned Font across another read
            ' of this property.
            If fntWorkingSize IsNot Nothing Then
                fntWorkingSize.Dispose()
                fntWorkingSize = Nothing
            End If
            fntWorkingSize = New Font(TE.SampleFont.FontFamily, FontSize, TE.SampleFont.Style, GraphicsUnit.Point)
            sFontCalculated = cvt.ConvertToString(fntWorkingSize)
            Return fntWorkingSize
        End Get
    End Property
    Public ReadOnly Property TransparentTextColor As Color
        Get
            TransparentTextColor = TextColor
            ' Transparency is treated as a percentage of full opacity: 100 gives alpha 255, and 50
            ' gives 127.5, which CByte rounds to 128.
            TransparentTextColor = Color.FromArgb(CByte(TE.NUDtextTransparency * 2.55), TransparentTextColor.R, TransparentTextColor.G, TransparentTextColor.B)
        End Get
    End Property
    Public Property UseWidth As Boolean
        Get
            Return bUseWidth
        End Get
        Set(value As Boolean)
            bUseWidth = value
        End Set
    End Property
    Public Property FillLines As Integer
        Get
            ' Reads the repeat-line count from TE's string, clamped to the control's range,
            ' falling back to 7 when the string is not numeric.
            Return getNUDvalueFromString(TE.strNUDtextFillRepeatLines, Form1.NUDTextFillRepeatLines, 7)
        End Get
        Set(value As Integer)
            'update -> textElementData string
            ' + Form1.NUDTextFillRepeatLines numeric Up / down
            setNUDvalueFromString(TE.strNUDtextFillRepeatLines, value, Form1.NUDTextFillRepeatLines)
            ' Raising EditString makes the next draw re-read the fill text settings.
            TE.EditString = True
        End Set
    End Property
    Private Function getNUDvalueFromString(ByRef sValue As String, ByRef NUD As NumericUpDown, iDefault As Integer) As Integer
        Try
            ' sValue is ByRef, so when a TE property is passed in, Visual Basic writes the
            ' corrected string back into that property after the call. CInt rounds a numeric
            ' string: "7.6" gives 8.
            If IsNumeric(sValue) Then
                Dim temp As Decimal = CInt(sValue)
                If temp < NUD.Minimum Then
                    temp = NUD.Minimum
                    sValue = CInt(temp).ToString
                ElseIf temp > NUD.Maximum Then
                    temp = NUD.Maximum
                    sValue = CInt(temp).ToString
                End If
                Return CInt(temp)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' A non-numeric string, or an exception, resets the stored string to the default and
        ' returns it.
        sValue = iDefault.ToString
        Return iDefault
    End Function
    Private Sub setNUDvalueFromString(ByRef sValue As String, iValue As Integer, ByRef NUD As NumericUpDown)
        Try
            ' The value is clamped to the control's range before it is stored, so the TE string
            ' and the control always hold the same number.
            If iValue < CInt(NUD.Minimum) Then
                iValue = CInt(NUD.Minimum)
            ElseIf iValue > CInt(NUD.Maximum) Then
                iValue = CInt(NUD.Maximum)
            End If
            sValue = iValue.ToString
            ' AppBusy is raised only while the control value changes, and is cleared even if the
            ' assignment throws.
            AppBusy = True
            NUD.Value = iValue
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    Public Property ColorAverageBackGround As Color   ' global color used by Text
        Get
            Return clrAverageBackGround
        End Get
        Set(value As Color)
            clrAverageBackGround = value
        End Set
    End Property
    Public Property OutlineColor As Color   ' global color used by Text
        Get
            OutlineColor = colorOutline
            ' The outline alpha is 80% of the text transparency percentage: 100 gives 255 x 0.8,
            ' which is 204.
            OutlineColor = Color.FromArgb(CByte(TE.NUDtextTransparency * 0.8 * 2.55), OutlineColor.R, OutlineColor.G, OutlineColor.B)
        End Get
        Set(value As Color)
            colorOutline = value
        End Set
    End Property
    Private Function getFillText(sUserText As String, bmSize As Size) As String
        ' Line breaks are removed so the user text repeats as one unit. The font size is chosen so
        ' that the block of FillLines lines is as tall as the bitmap.
        getFillText = sUserText.Replace(vbCrLf, "")
        Try
            Dim sWorkLine As String = getFillText
            Dim sFillLine As String = getAllFillTextLines(sWorkLine)
            FontSize = getFillTextFontSize(bmSize.Height, sFillLine)
            Dim sNewLine As String = getFullTextLine(getFillText, bmSize)
            Dim szNew As SizeF
            If TE.NUDtextDegrees = 0 Then
                getFillText = getAllFillTextLines(sNewLine)
            Else
                ' For rotated fill, dblMult is the width-to-height ratio, but at least 1. Because
                ' dblMult is at least 1, dblN always clamps to 1, so each line repeats to four
                ' times the width. Example: for a 1600x900 bitmap with 7 repeat lines, dblMult is
                ' about 1.78 and the block has CInt(7 x 4.78) = 33 lines.
                Dim dblMult As Double = bmSize.Width / bmSize.Height
                If dblMult < 1 Then dblMult = 1
                Dim dblN As Double = 1 / dblMult
                If dblN < 1 Then dblN = 1
                sNewLine = getFullTextLine(getFillText, bmSize, dblN + 3)
                Dim iNumberOfLines As Integer = (TE.NUDtextFillRepeatLines * (dblMult + 3))
                getFillText = getAllFillTextLines(sNewLine, iNumberOfLines)
            End If
            ' The finished block is measured at the new font size. Its size and origin-centred
            ' location become FillTextRectangle.
            szNew = bmpFns.getTextSizeF(getFillText, FontCalculated, 0)
            szFillText = New Size(szNew.Width, szNew.Height)
            ' The integer division truncates toward zero. For example, a 3000x2000 block gets the
            ' location (-1500,-1000).
            ptFillText = New Point((-szFillText.Width) \ 2, (-szFillText.Height) \ 2)

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Private Function getAllFillTextLines(sOneLineText As String, Optional iNumberOfFillLines As Integer = -1) As String
        'Returns the string that lets a watermark by repepating the sOneText watermark
        'with line spacing described by the TE.NUDtextFillLineSpacing value
        getAllFillTextLines = ""
        Try
            Dim sWork As String = sOneLineText.Replace(vbCrLf, "")
            ' A count below 2, including the default -1, is replaced by FillLines.
            If iNumberOfFillLines < 2 Then iNumberOfFillLines = FillLines
            Dim iLineSpacingCount As Integer = TE.NUDtextFillLineSpacing
            For n As Integer = 1 To iNumberOfFillLines - 1
                getAllFillTextLines &= sWork
                For m As Integer = 1 To iLineSpacingCount
                    getAllFillTextLines &= vbCrLf
                Next
            Next
            getAllFillTextLines &= sWork         ' end the string with one line of text

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Private Function getFullTextLine(sUnitText As String, bmSize As Size, Optional dblMultiplier As Double = 1) As String
        'Returns the string that lets one line of text repeat beyond the right width of the picture
        ' based on bmSize and dblMultiplier
        ' doesnt use the sAllTextLines string so that it doesn't repeat the line spacing
        getFullTextLine = ""
        Try
            If arth.sizeValid(bmSize, MinimumImageSize) Then
                Dim szFull As SizeF = bmpFns.getTextSizeF(sUnitText, FontCalculated, 0)
                Dim iRepeatLine As Integer = dblMultiplier * bmSize.Width * 1 / szFull.Width
                For n As Integer = 0 To iRepeatLine
                    getFullTextLine &= sUnitText
                Next
            Else
                getFullTextLine = sUnitText
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
    Private Function getFillTextFontSize(dblTarget As Double, sText As String, Optional bTargetHeight As Boolean = True) As Single
        ' return the font Size to make sText either the Width (if !bTargetHeight) or Height (bTargetheight) = dblTarget
        getFillTextFontSize = 14.25
        Try
            Dim fntSample As Font = CType(TE.SampleFont.Clone, Font)
            getFillTextFontSize = fntSample.Size
            Dim dblFontChange As Double = 1
            Dim dblStepChange As Double = 1
            Dim dblChange As Double = 1
            ' Each pass multiplies the sample size by the running factor. The first pass is
            ' exact: starting at 14.25 and measuring 300 against a target of 900 gives a step of
            ' 3, so the next size is 42.75.
            For n As Integer = 0 To 20
                getFillTextFontSize = arth.clampDouble(fntSample.Size * dblFontChange, 0.01, 10000)
                Dim fntWork As New Font(fntSample.FontFamily, getFillTextFontSize, fntSample.Style, GraphicsUnit.Point)
                Dim sz As SizeF = bmpFns.getTextSizeF(sText, fntWork, 0)
                fntWork.Dispose()
                If bTargetHeight Then
                    dblChange = sz.Height
                Else
                    dblChange = sz.Width
                End If
                dblStepChange = dblTarget * (1 / dblChange)
                dblFontChange *= dblStepChange
                ' And binds tighter than Or, so the loop ends either when a step falls within 1%
                ' of 1 or on the last pass (n = 20). Only then is TE.TextSize stored.
                If dblStepChange > 0.99 And dblStepChange < 1.01 Or n = 20 Then
                    TE.TextSize = New Size(sz.Width, sz.Height)
                    Exit For
                End If
            Next
            fntSample.Dispose()

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Function
End Class
