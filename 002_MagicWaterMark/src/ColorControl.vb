''' <summary>
''' Holds only the Arth helper and two fixed sizes, so one instance can serve any number of calls;
''' every public method catches its own exceptions, logs them through Errors.addError and returns a
''' fixed fallback colour instead of throwing.
''' </summary>
Public Class ColorControl
    ''' <summary>
    ''' Helper whose bmValidSize, sizeTooLarge and getSizeRatio checks decide whether a bitmap or
    ''' rectangle gets sampled or scaled.
    ''' </summary>
    Dim Arth As New Arithmetic
    ''' <summary>
    ''' Largest sample area getRectangleColor aims for: 200 x 200 = 40000 pixels.
    ''' </summary>
    Dim szRectTest As New Size(200, 200)
    ''' <summary>
    ''' Floor each side is raised to after shrinking, so a long thin rectangle still keeps at least
    ''' 50 pixels per side.
    ''' </summary>
    Dim szRectMin As New Size(50, 50)

    ''' <summary>
    '''     get A RGB color from a string made from a color, seperated by a ";"
    ''' </summary>
    ''' <param name="sColor"> 
    '''     string in the format 255;0;255;255 (Alpha;Red;Green;Blue)
    ''' </param>
    ''' <returns> converted color </returns>
    Public Function getColorFromString(sColor As String) As Color

        ' Blue is what the caller gets when the text has no ";", has other than four parts, or a
        ' part fails to convert.
        Dim clr As Color = Color.Blue
        Try
            ' The parts are in Alpha;Red;Green;Blue order, the same order setStringFromColor
            ' writes them in.
            If sColor.Contains(";") Then
                Dim colours() As String = sColor.Split(";")
                If colours.Length = 4 Then
                    ' A part that is not a number from 0 to 255 throws here, so the catch below
                    ' logs it and Blue is returned.
                    Dim iAlpha As Byte = colours(0)
                    Dim iRed As Integer = CByte(colours(1))
                    Dim iGreen As Integer = CByte(colours(2))
                    Dim iBlue As Integer = CByte(colours(3))
                    clr = Color.FromArgb(iAlpha, iRed, iGreen, iBlue)
                End If
            End If

        Catch ex As Exception
            'NB DO NOT EXIT with false, as the
            '   program will crash
            Errors.addError(ex)
        End Try

        Return clr
    End Function

    ''' <summary>
    '''     convert a color into a string building from it's ARGB component
    ''' </summary>
    ''' <param name="clr"> input to be used </param>
    ''' <returns>
    '''     a string with ";" between parts of the color
    ''' </returns>
    Public Function setStringFromColor(clr As Color) As String

        ' Stays empty only if reading the colour throws.
        Dim sColor As String = ""
        Try
            Dim iAlpha As Integer = clr.A
            Dim iRed As Integer = clr.R
            Dim iGreen As Integer = clr.G
            Dim iBlue As Integer = clr.B
            ' For example, ARGB (255, 255, 165, 0) gives "255;255;165;0", which getColorFromString
            ' turns back into the same colour.
            sColor = iAlpha & ";" & iRed & ";" & iGreen & ";" & iBlue
        Catch ex As Exception
            'NB DO NOT EXIT with false, as the
            '   program will crash
            Errors.addError(ex)
        End Try
        Return sColor
    End Function

    ''' <summary>
    '''   Finds teh colour of a part of an image, created by an outline,
    '''   returning it's mean colour
    ''' </summary>
    ''' <param name="bm">        BM to search </param>
    ''' <param name="rectSample"> NB rect will be updated if it is too large </param>
    ''' <returns> a mean averaged color </returns>
    ''' <remarks>
    '''     NB rectSample is expected to be in absolute canvas size
    '''        NO we are not saving to disk here
    ''' </remarks>
    Public Function getRectangleColor(ByRef bm As Bitmap, rectSample As Rectangle) As Color

        ' Beige is returned for an invalid bitmap, for a rectangle under 4 pixels on either side,
        ' or when the cut from the canvas fails.
        Dim clr As Color = Color.Beige
        Try
            If Arth.bmValidSize(bm) = False Then
                Return clr
            End If

            If (rectSample.Width < 4) Or (rectSample.Height < 4) Then
                Return clr
            End If

            'NB 1,1 created so that it can be assigned below
            Dim bmRect As New Bitmap(1, 1)

            'reduce the size of rectTEST if necessary - maximum 200 x 200
            Dim iTotalPixels As Integer = rectSample.Width * rectSample.Height
            ' With szRectTest at 200 x 200 this is 40000 pixels.
            Dim iMaxSize As Integer = szRectTest.Width * szRectTest.Height

            ' The area ratio is applied to each side, so a 400 x 300 rectangle (120000 pixels)
            ' gets a ratio of 1/3 and becomes 133 x 100. Each side is then raised to at least 50.
            If (iTotalPixels > iMaxSize) Then
                Dim dblRatio As Double = (iMaxSize) / (iTotalPixels)
                rectSample.Width = rectSample.Width * dblRatio
                If (rectSample.Width < szRectMin.Width) Then rectSample.Width = szRectMin.Width

                rectSample.Height = rectSample.Height * dblRatio
                If (rectSample.Height < szRectMin.Height) Then rectSample.Height = szRectMin.Height
            End If

            ' Only a successful cut into bmRect is averaged; otherwise clr keeps its Beige
            ' default.
            If bmpFns.getRectFromCanvas(bm, rectSample, bmRect) Then
                'test size of the rectangle - if it's too large then squash to 200 x 200
                If Arth.sizeTooLarge(rectSample.Size, szRectTest) Then
                    Dim dblRatio As Double = Arth.getSizeRatio(rectSample.Size, szRectTest)

                    Dim bmTest As New Bitmap(1, 1)
                    If bmpFns.copyBM(bmRect, bmTest, dblRatio) Then
                        ' At most 2000 pixels are read from the scaled copy.
                        clr = getBMcolor(bmTest, 2000)
                        bmTest.Dispose()
                    End If
                Else
                    clr = getBMcolor(bmRect, 2000)
                End If
            End If

            ' bmRect is released on every path that reaches here, whether or not the cut and the
            ' averaging succeeded.
            If Not bmRect Is Nothing Then
                bmRect.Dispose()
            End If

            'OK - we have the average color of the area !!!!!!!!!!!!!

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return clr
    End Function

    ''' <summary>
    '''    Get the average color of the BM given, testing only some of its pixels
    ''' </summary>
    ''' <param name="bm">BM to search</param>
    ''' <param name="iNumberOfSamples">largest number of pixels to test</param>
    ''' <returns>a mean averaged color</returns>
    Public Function getBMcolor(ByRef bm As Bitmap, Optional iNumberOfSamples As Integer = 10000) As Color

        ' Red is returned for a bitmap that fails bmValidSize, and also when no pixel is sampled.
        Dim clrAverage As Color = Color.Red
        Try
            If Arth.bmValidSize(bm) Then
                Dim iTotalPixels As Integer = bm.Width * bm.Height
                ' Capping the samples at the pixel count keeps the stride below at one or more.
                If iNumberOfSamples > iTotalPixels Then iNumberOfSamples = iTotalPixels
                Dim iBitmapWidth As Integer = bm.Width
                Dim iBitmapHeight As Integer = bm.Height
                'test every so many pixels - not all
                Dim iSkipPixels As Integer = (CLng(bm.Width) * bm.Height) / CLng(iNumberOfSamples)
                Dim iRed As Integer = 0
                Dim iGreen As Integer = 0
                Dim iBlue As Integer = 0
                Dim iCount As Integer = 0
                Dim clrBM As Color = Color.Red
                Dim iSkipped As Integer = 0
                For y As Integer = 0 To iBitmapHeight - 1
                    'start each row at the correct place
                    iSkipped = iSkipPixels - iSkipped
                    If iSkipped >= iBitmapWidth Then
                        'skip the entire row
                        iSkipped = iSkipPixels - (iSkipped - iBitmapWidth)
                        Continue For
                    End If

                    While (iSkipped < iBitmapWidth)
                        clrBM = bm.GetPixel(iSkipped, y)
                        iRed += clrBM.R
                        iGreen += clrBM.G
                        iBlue += clrBM.B
                        iCount += 1
                        iSkipped += iSkipPixels
                    End While
                    'move till the end of the row
                    iSkipped = iBitmapWidth - iSkipped
                Next

                ' Multiplying by 1/iCount and storing in an Integer rounds the mean. A red sum of
                ' 1000 over 3 samples becomes 333.
                If iCount > 0 Then
                    iRed = iRed * (1 / iCount)
                    iGreen = iGreen * (1 / iCount)
                    iBlue = iBlue * (1 / iCount)
                    ' Alpha is always 255 regardless of the source pixels, since only R, G and B
                    ' were summed.
                    clrAverage = Color.FromArgb(255, CByte(iRed), CByte(iGreen), CByte(iBlue))
                End If
            Else
                clrAverage = Color.Red
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return clrAverage
    End Function

    ''' <summary>
    ''' Create a rainbow effect in a bitmap using Hls modification
    ''' </summary>
    ''' <param name="bm">Bitmap to build into</param>
    ''' <param name="sz">Size of bitmap to build</param>
    ''' <param name="dblColourStart">Hue to start the rainbow at</param>
    Public Function rainbowBM(ByRef bm As Bitmap, sz As Size, dblColourStart As Double) As Boolean

        ' Stays False unless the whole gradient is drawn.
        rainbowBM = False
        Try
            ' The caller's bitmap is released and its ByRef reference cleared first, so if drawing
            ' then throws, the caller is left holding Nothing.
            If Not bm Is Nothing Then
                bm.Dispose()
                bm = Nothing
            End If

            ' Hue step per column: a width of 360 gives 1 degree per column, so the hue runs once
            ' round the circle across the width.
            Dim dblHue As Double = 360 / (sz.Width)
            Dim H As Double = dblColourStart
            Dim l As Color = Color.Red
            Dim bmPart As New Bitmap(sz.Width, sz.Height)
            Dim g As Graphics = Graphics.FromImage(bmPart)

            ' Each pass draws from column i to i + 1, so the loop stops one short of the last
            ' column.
            For i As Integer = 0 To sz.Width - 2
                'calculate a new color
                HlsToRgb(H, 0.5, 1, l)
                ' A pen twice the bitmap height, centred vertically, covers the whole column.
                Dim p As New Pen(l, sz.Height * 2)

                ' Height >> 1 is half the height, the vertical centre of the line.
                g.DrawLine(p, i, sz.Height >> 1, i + 1, sz.Height >> 1)
                p.Dispose()

                'calculate new value
                H += dblHue
            Next
            g.Dispose()
            g = Nothing

            ' The caller now owns the new bitmap and must dispose it.
            bm = bmPart
            Return True

        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Function
    '-----------------------------------------------------------------------------------
    '                               CONTROLS TO THIS CLASS
    '-----------------------------------------------------------------------------------
    ''' <summary>
    '''    Get a contrast color from the average BM color given (Mostly for font colour)
    '''    NB - Changes Hue only, inverts luminence, and sets saturation to 80%
    ''' </summary>
    ''' <param name="clrAverage">Average color to compare from</param>
    ''' <returns>A color shifted 180 degrees</returns>
    Public Function getBMcontrastColor(clrAverage As Color) As Color

        ' Yellow is returned if the HSL conversion fails or anything throws.
        Dim clrReturnColor As Color = Color.Yellow
        Try
            Dim H As Double = 0
            Dim L As Double = 0
            Dim S As Double = 0
            If getHSLfromColor(clrAverage, H, L, S) Then
                '-------------------------
                'Contrast is a change in hue of + 180 degrees
                H = H + 180
                If H >= 360 Then H = H - 360
                '------------------------- 
                'just invert the luminosity
                L = 1 - L
                '-------------------------
                'Saturation is just set to 80%
                S = 0.8
                '-------------------------

                clrReturnColor = getColorFromHSL(H, L, S)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return clrReturnColor
    End Function
    ''' <summary>
    '''    Get a contrast black/white from the average BM color given (Mostly for font colour)
    '''    
    ''' </summary>
    ''' <param name="clrAverage">Average color to compare from</param>
    ''' <returns>A color </returns>
    Public Function getBlackWhiteContrast(clrAverage As Color, Optional iThreshold As Integer = 50) As Color

        Try
            Dim H As Double = 0
            Dim L As Double = 0
            Dim S As Double = 0
            If getHSLfromColor(clrAverage, H, L, S) Then
                '-------------------------
                'light colours get black, dark ones white
                If CInt(L * 100) > iThreshold Then Return Color.Black
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' White is also what a failed conversion yields.
        Return Color.White
    End Function

    '-----------------------------------------------------------------------------------
    '                               CONTROLS TO THIS CLASS
    '-----------------------------------------------------------------------------------
    ''' <summary>
    '''    Get a contrast color from the BM given (Mostly for font colour)
    '''    NB - Changes Hue only, inverts luminence, and sets saturation to 80%
    '''     - iNumberOfSamples - largest number of samples in the bitmap that can be used
    '''     - bClampBMsize - the contrast calculated will ALWAYS be the result of 500 width or height
    ''' </summary>
    ''' <returns>A color shifted 180 degrees</returns>
    Public Function getBMcontrastColor(ByRef bm As Bitmap,
                                       iNumberOfSamples As Integer,
                                       Optional bClampBMsize As Boolean = True) As Color

        Dim clr As Color = Color.Yellow
        Try
            ' bClampBMsize defaults to True here, so the bitmap is fitted to 500 x 500 before
            ' sampling, unlike the False default of getAverageBMcolor.
            Dim clrAverage As Color = getAverageBMcolor(bm, iNumberOfSamples, bClampBMsize)
            clr = getBMcontrastColor(clrAverage)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return clr
    End Function

    ''' <summary>
    '''    Get average color from the BM given
    '''     - iNumberOfSamples - largest number of samples in the bitmap that can be used
    '''     - bClampBMsize - the size calculated will ALWAYS be the result of 500 width or height
    ''' </summary>
    ''' <returns>a 32 bpp ARGB color</returns>
    Public Function getAverageBMcolor(ByRef bm As Bitmap,
                                      Optional iNumberOfTests As Integer = 100000,
                                      Optional bClampSize As Boolean = False) As Color

        ' Blue is returned if the fitted copy cannot be made or anything throws.
        Dim clrAverage As Color = Color.Blue
        Try
            If bClampSize Then
                Dim szTest As New Size(500, 500)
                Dim bmTEST As New Bitmap(1, 1)  'OK - just so it can be reassigned

                ' Sampling a copy fitted to 500 x 500 keeps the cost bounded for large images; bm
                ' itself is not changed.
                If bmpFns.copyBMtoFit(bm, bmTEST, szTest) Then
                    clrAverage = getAverageBMcolour(bmTEST, iNumberOfTests)
                End If

                ' The copy is released whether or not the fit succeeded.
                bmTEST.Dispose()
                bmTEST = Nothing
                Return clrAverage
            Else
                clrAverage = getAverageBMcolour(bm, iNumberOfTests)
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return clrAverage
    End Function

    ''' <summary>
    ''' Same row walk as getBMcolor, but it demands at least 100 tests, computes the pixel total as
    ''' a Long, and skips fully transparent pixels.
    ''' </summary>
    Public Function getAverageBMcolour(ByRef bm As Bitmap, iNumberOfTests As Integer) As Color

        ' Green survives when every sampled pixel is transparent or an exception occurs; an
        ' invalid bitmap gives Red.
        Dim clrAverage As Color = Color.Green
        Try
            'test - start
            If Arth.bmValidSize(bm) Then
                Dim iBitmapWidth As Integer = bm.Width
                Dim iBitmapHeight As Integer = bm.Height
                ' Computing the total as a Long keeps width times height from overflowing an
                ' Integer on very large bitmaps.
                Dim iTotalPixels As Long = CLng(bm.Width) * bm.Height

                If iNumberOfTests < 100 Then iNumberOfTests = 100
                'test every so many pixels - not all
                Dim iSkipPixels As Integer = (iTotalPixels \ iNumberOfTests)
                ' A 50 x 50 bitmap gives 2500 \ 100000 = 0, so the stride is raised to 1 and every
                ' pixel along the walk is read.
                If iSkipPixels < 1 Then iSkipPixels = 1
                Dim iRed As Integer = 0
                Dim iGreen As Integer = 0
                Dim iBlue As Integer = 0
                Dim iCount As Integer = 0
                Dim clrBM As Color = Color.Red
                Dim iSkipped As Integer = 0
                For y = 0 To iBitmapHeight - 1
                    'start each row at the correct place
                    iSkipped = iSkipPixels - iSkipped
                    If iSkipped >= iBitmapWidth Then
                        'skip the entire row
                        iSkipped = iSkipPixels - (iSkipped - iBitmapWidth)
                        Continue For
                    End If

                    While (iSkipped < iBitmapWidth)
                        clrBM = bm.GetPixel(iSkipped, y)
                        ' Pixels with alpha 0 add to neither the sums nor the count, so
                        ' transparent areas do not pull the mean.
                        If clrBM.A > 0 Then 'that's just to test that the pixel is visible
                            iRed += clrBM.R
                            iGreen += clrBM.G
                            iBlue += clrBM.B
                            iCount += 1
                        End If
                        iSkipped += iSkipPixels
                    End While
                    'move till the end of the row
                    iSkipped = iBitmapWidth - iSkipped
                Next

                ' iCount is zero when every sampled pixel was transparent, leaving the Green
                ' default.
                If iCount > 0 Then
                    iRed = iRed * (1 / iCount)
                    iGreen = iGreen * (1 / iCount)
                    iBlue = iBlue * (1 / iCount)
                    clrAverage = Color.FromArgb(255, CByte(iRed), CByte(iGreen), CByte(iBlue))
                End If
            Else
                clrAverage = Color.Red
            End If

            'bm is good to go !!!!!!!!!!!

        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return clrAverage
    End Function

    ''' <summary>
    '''   Get hue (0 to 360), luminescence and saturation (0 to 1)
    '''   from a 32 bpp ARGB or any other BM - 
    '''   sample code from - https://docs.microsoft.com/en-us/troubleshoot/developer/visualstudio/csharp/language-compilers/convert-rgb-to-hsl
    ''' </summary>
    ''' <param name="clr">   Color to query </param>
    ''' <param name="H">     ref Hue </param>
    ''' <param name="L">     ref Luminance </param>
    ''' <param name="S">     ref Saturation </param>
    ''' <returns></returns>
    Public Function getHSLfromColor(clr As Color, ByRef H As Double, ByRef L As Double, ByRef S As Double) As Boolean

        Try

            '----------------------------------------------------------------------------
            ' Convert each color to a double value that ranges from 0 to 1
            Dim divisor As Double = 1.0 / 255
            ' Channels are scaled to 0 to 1; alpha plays no part in the result.
            Dim r As Double = clr.R * divisor
            Dim g As Double = clr.G * divisor
            Dim b As Double = clr.B * divisor

            '----------------------------------------------------------------------------
            ' Calculate new values and set them of the color that was tested
            RgbToHls(r, g, b, H, L, S)

            ' True on every path that does not throw; the contrast methods only build a colour
            ' when this is True.
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False

    End Function
    '------------------------------------------------------------------------------------------------
    '        contrast color coding - returns a new color
    '------------------------------------------------------------------------------------------------
    Public Function getColorFromHSL(h As Double, L As Double, s As Double, Optional ByVal alpha As Byte = 255) As Color

        ' Red is returned if a channel falls outside 0 to 255 and CByte throws, for example with L
        ' or s outside 0 to 1.
        Dim clr As Color = Color.Red
        Try
            Dim q As Double
            Dim p As Double
            ' q is the top of the channel range and p the bottom. With L 0.25 and s 1, q is 0.5
            ' and p is 0.
            If L <= 0.5 Then
                q = L * (1.0 + s)
            Else
                q = L + s - L * s
            End If

            p = 2.0 * L - q
            If s = 0.0 Then
                ' Zero saturation gives grey. L 0.5 gives 127.5, which Math.Round turns into 128.
                Dim c As Byte = Math.Round(L * 255)
                clr = Color.FromArgb(alpha, c, c, c)
            Else
                ' Red, green and blue read the same hue curve at offsets of +120, 0 and -120
                ' degrees.
                clr = Color.FromArgb(alpha,
                    CByte(255 * QqhToRgb(p, q, h + 120)),
                    CByte(255 * QqhToRgb(p, q, h)),
                    CByte(255 * QqhToRgb(p, q, h - 120)))
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return clr
    End Function

    ''' <summary>
    '''  get A HSL  color from A RGB color
    '''  
    ''' </summary>
    ''' <param name="H">     ref Hue, scaled by dblScale </param>
    ''' <param name="L">     ref Luminance, scaled by dblScale </param>
    ''' <param name="S">     ref Saturation, scaled by dblScale </param>
    ''' <param name="clr">   color to convert </param>
    ''' <param name="dblScale">   Optional Scale factor of HSL - default is 200 </param>
    ''' <returns> True if the color was converted </returns>
    Public Function getHSLfromColor(ByRef H As Double, ByRef L As Double, ByRef S As Double, clr As Color, Optional dblScale As Double = 200) As Boolean

        ' This overload takes the outputs first and the colour fourth, which is how calls tell it
        ' apart from the overload above.
        Try

            ' Convert each color to a double value that ranges from 0 to 1
            Dim divisor As Double = 1.0 / 255
            Dim r As Double = clr.R * divisor
            Dim g As Double = clr.G * divisor
            Dim b As Double = clr.B * divisor

            ' Calculate new values and set them of the color that was tested
            Dim Htest As Double = 1
            Dim Ltest As Double = 1
            Dim Stest As Double = 1
            RgbToHls(r, g, b, Htest, Ltest, Stest)
            ' All three results are rescaled to 0 to dblScale. With the default of 200, H 180
            ' becomes 100, L 0.5 becomes 100 and S 1 becomes 200.
            H = Htest * (dblScale * (1 / 360))
            L = Ltest * dblScale
            S = Stest * dblScale

            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False 'oh dear!!

    End Function

    ''' <summary>
    ''' Inputs must be in 0 to 1. H comes back in degrees from 0 up to 360, and L and S from 0 to 1.
    ''' </summary>
    Public Sub RgbToHls(R As Double, G As Double, B As Double, ByRef H As Double, ByRef L As Double, ByRef S As Double)

        Dim max As Double = R
        If max < G Then max = G
        If max < B Then max = B

        Dim min As Double = R
        If min > G Then min = G
        If (min > B) Then min = B

        Dim diff As Double = max - min
        L = (max + min) / 2
        ' When the channels are within 0.00001 of each other the colour is treated as grey:
        ' saturation 0 and hue 0.
        If (Math.Abs(diff) < 0.00001) Then
            S = 0
            H = 0 ' H is really undefined
        Else
            ' The saturation formula depends on which half of the lightness range the colour is
            ' in, which keeps S within 0 to 1.
            If (L <= 0.5) Then
                S = diff / (max + min)
            Else
                S = diff / (2 - max - min)
            End If

            ' Each distance is how far that channel sits below the maximum, as a share of the
            ' spread.
            Dim r_dist As Double = (max - R) / diff
            Dim g_dist As Double = (max - G) / diff
            Dim b_dist As Double = (max - B) / diff

            ' For (1, 0.5, 0) red is largest, g_dist is 0.5 and b_dist is 1, so H is 0.5, or 30
            ' degrees, with L 0.5 and S 1.
            If (R = max) Then
                H = b_dist - g_dist
            ElseIf (G = max) Then
                H = 2 + r_dist - b_dist
            Else
                H = 4 + g_dist - r_dist
            End If

            H = H * 60
            ' A red maximum with blue above green gives a negative hue. For (1, 0, 0.5) H is -30,
            ' which becomes 330.
            If (H < 0) Then
                H = H + 360
            End If
        End If
    End Sub
    ''' <summary>
    '''    Converts HLS values to an RGB color
    '''    gray colors can be obtained with h=0 and l=greyscale value while s=0
    ''' </summary>
    ''' <param name="H">     Hue </param>
    ''' <param name="L">     Luminance </param>
    ''' <param name="S">     Saturation </param>
    ''' <param name="c">     Color that receives the result </param>
    Private Sub HlsToRgb(H As Double, L As Double, S As Double, ByRef c As Color)

        ' Same maths as getColorFromHSL, but alpha is always 255, grey uses CByte, and the result
        ' goes back through c. rainbowBM uses it for each column.
        Dim p2 As Double
        If (L <= 0.5) Then
            p2 = L * (1 + S)
        Else
            p2 = L + S - L * S
        End If

        Dim p1 As Double = 2 * L - p2

        If S = 0 Then
            Dim grey As Byte = CByte(L * 255)
            c = Color.FromArgb(255, grey, grey, grey)
            Return
        End If

        c = Color.FromArgb(255,
            CByte(255 * QqhToRgb(p1, p2, H + 120)),
            CByte(255 * QqhToRgb(p1, p2, H)),
            CByte(255 * QqhToRgb(p1, p2, H - 120)))
    End Sub

    ''' <summary>
    ''' Returns a channel level between q1 and q2: rising over hue 0 to 60, at q2 from 60 to 180,
    ''' falling from 180 to 240, and at q1 from 240 to 360.
    ''' </summary>
    Private Function QqhToRgb(q1 As Double, q2 As Double, hue As Double) As Double

        'I assume that's what it should do
        If (hue > 360) Then
            ' Every whole turn of 360 is removed from a hue above 360; a negative hue gets one turn
            ' added, so it is brought into range from -360.
            hue = hue Mod 360
        ElseIf (hue < 0) Then
            hue += 360
        End If
        ' With q1 0.1, q2 0.9 and hue 30, the result is 0.1 + 0.8 × 30 / 60 = 0.5.
        QqhToRgb = If(hue < 60,
            q1 + (q2 - q1) * hue / 60,
            If(hue < 180,
            q2,
            If(hue < 240,
            q1 + (q2 - q1) * (240 - hue) / 60,
            q1)))
    End Function


End Class
