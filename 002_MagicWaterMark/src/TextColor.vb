Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class TextColor

    'Color of Transparent text
    Function GetTransparentColor(clr As Color, dblTransparency As Double) As Color

        ' Starts as the input colour, so the caller gets clr back unchanged if building the
        ' transparent colour throws.
        Dim clrBack As Color = clr

        ' The percentage is scaled by 2.55, so 100 becomes an alpha of 255 and 50 gives 127.
        ' The red, green and blue channels are copied from clr unchanged.
        Try

            'Just to show an example of a transparent color
            clrBack = Color.FromArgb(CInt(arth.clampDouble(dblTransparency, 0, 100) * 2.55), clr.R, clr.G, clr.B)

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrBack

    End Function

    'output color in a bitmap
    Function GetCanvasColor(ByRef bmCanvas As Bitmap, rectText As Rectangle) As Color

        '---get some random color as background

        Dim clrBack As Color = Color.Yellow

        ' This 1x1 bitmap is disposed at once inside the Try, and bm is then reassigned. That
        ' keeps bm non-null for the cleanup after the Try.
        Dim bm As New Bitmap(1, 1)

        Try

            bm.Dispose()

            ' Copies the text rectangle out of the canvas at the same pixel size. The average is
            ' then taken only from the pixels that will sit behind the text. The canvas itself is
            ' never changed.
            bm = (GetBMFromCanvas(bmCanvas, rectText))
            If arth.bmValidSize(bm) Then
                ' Samples at most 10000 pixels, so a large text area costs the same as a small
                ' one. If the copy is not a valid size, the result stays Color.Yellow.
                clrBack = GetBMcolor(bm, 10000)


            End If
        Catch ex As Exception
            errors.addError(ex)
        End Try

        ' Runs on success and after a caught error alike. The temporary bitmap is always released
        ' before the colour is returned.
        If IsNothing(bm) = False Then
            bm.Dispose()
            bm = Nothing
        End If

        Return clrBack


    End Function


    '----------------------------------------------------------------


    Function GetBlackWhiteCanvasColor(clrAverage As Color, iThreshold As Integer) As Color


        Dim clrBack As Color = Color.Black
        Dim dblH As Double = 0.5
        Dim dblS As Double = 0.5
        Dim dblL As Double = 0.5


        Try

            If GetHSLfromColor(clrAverage, dblH, dblL, dblS) Then

                ' iThreshold is a percentage and L runs from 0 to 1. With a threshold of 50, a
                ' lightness of 0.6 keeps black text, and 0.3 gives white text. A light background
                ' therefore gets dark text.
                If iThreshold * 0.01 <= dblL Then
                Else
                    clrBack = Color.White
                End If


            End If
        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrBack


    End Function

    ''' <summary>
    ''' Same decision as the overload above, except that the average colour is first measured from
    ''' the canvas under rectText.
    ''' </summary>
    Function GetBlackWhiteCanvasColor(ByRef bmCanvas As Bitmap, rectText As Rectangle, iThreshold As Integer) As Color


        Dim clrBack As Color = Color.Black
        Dim dblH As Double = 0.5
        Dim dblS As Double = 0.5
        Dim dblL As Double = 0.5


        Try

            clrBack = GetCanvasColor(bmCanvas, rectText)

            ' If the HSL conversion fails, clrBack keeps the averaged canvas colour itself rather
            ' than black or white.
            If GetHSLfromColor(clrBack, dblH, dblL, dblS) Then

                If iThreshold * 0.01 <= dblL Then
                Else
                    clrBack = Color.White
                End If

            End If
        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrBack


    End Function


    '----------------------------------------------------------------
    Function GetTextContrastColor(clrCanvas As Color, Optional bBlackWhite As Boolean = False) As Color

        '--- We will return the inversed color value
        Dim clrOutline As Color = Color.Yellow

        Try

            If bBlackWhite Then
                ' Color equality in .NET also compares the known-colour name. Only the named
                ' Color.Black, as returned by GetBlackWhiteCanvasColor, gives white here. A black
                ' built with Color.FromArgb gets black.
                If clrCanvas = Color.Black Then
                    clrOutline = Color.White
                Else
                    clrOutline = Color.Black
                End If
            Else
                ' Uses hue rotation instead of a plain black or white choice.
                clrOutline = GetContrastColor(clrCanvas)
            End If

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrOutline

    End Function


    '----------------------------------------------------------------
    Function GetOutlineColor(clrCanvas As Color, Optional bBlackWhite As Boolean = False, Optional iThreshold As Integer = 50) As Color

        '--- We will return the inversed color value
        Dim clrOutline As Color = Color.Blue

        Return clrOutline

    End Function

    '----------------------------------------------------------------
    Function GetTextBlackWhiteColor() As Color
        Dim clr As Color
        Return clr
    End Function

    Function GetOutlineBlackWhiteColor() As Color
        Dim clr As Color
        Return clr
    End Function


    '----------------------------------------------------------------
    Private Function GetBMFromCanvas(bmCanvas As Bitmap, rect As Rectangle) As Bitmap

        Dim bmNew As New Bitmap(1, 1)

        Try

            ' An invalid canvas leaves bmNew as the blank 1x1 bitmap. The caller owns the returned
            ' bitmap and must dispose it.
            If arth.bmValidSize(bmCanvas) Then

                ' Only the size is clamped to the canvas. The rectangle's X and Y are used as
                ' given.
                If rect.Width > bmCanvas.Width Then
                    rect.Width = bmCanvas.Width
                End If
                If rect.Height > bmCanvas.Height Then
                    rect.Height = bmCanvas.Height
                End If

                bmNew.Dispose()
                bmNew = New Bitmap(rect.Width, rect.Height)
                ' The source and destination rectangles are the same size, so DrawImage copies
                ' pixels without scaling.
                Dim rectDest As New Rectangle(0, 0, rect.Width, rect.Height)

                Dim g As Graphics = Graphics.FromImage(bmNew)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                g.CompositingQuality = CompositingQuality.HighQuality
                g.DrawImage(bmCanvas, rectDest, rect, GraphicsUnit.Pixel)
                g.Dispose()

            End If

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return bmNew

    End Function

    '--- average color of a number of sample pixels of the bitmap
    Private Function GetBMcolor(ByRef bm As Bitmap, Optional iNumberOfSamples As Integer = 10000) As Color

        Dim clrAverage As Color = Color.Red

        Try

            If arth.bmValidSize(bm) Then

                ' The sample count is capped at the pixel count, so iStep is at least 1 for any
                ' positive request. A request of 0 makes the CInt conversion below overflow, and
                ' the error is handled by the Catch.
                Dim iPixels As Integer = bm.Width * bm.Height
                If iNumberOfSamples > iPixels Then
                    iNumberOfSamples = iPixels
                End If

                Dim iWidth As Integer = bm.Width
                Dim iHeight As Integer = bm.Height
                ' This is the distance between samples in pixels. For example, 200x100 = 20000
                ' pixels with 10000 samples gives iStep = 2.
                Dim iStep As Integer = CInt(CLng(bm.Width) * CLng(bm.Height) / CLng(iNumberOfSamples))

                Dim iR As Integer = 0
                Dim iG As Integer = 0
                Dim iB As Integer = 0
                Dim iCount As Integer = 0
                Dim clrPixel As Color = Color.Red
                Dim iX As Integer = 0

                For y As Integer = 0 To iHeight - 1
                    ' The start column of each row is derived from where the previous row's walk
                    ' ended. With width 200 and step 2, row 0 samples columns 2, 4 and so on up to
                    ' 198. It ends at 200, resets iX to 0, and the next row starts at 2 again.
                    iX = iStep - iX
                    ' When the start column lies beyond the row, no pixel of this row is sampled,
                    ' and the next row starts the width nearer to it.
                    If iX >= iWidth Then
                        iX = iStep - (iX - iWidth)
                    Else
                        Do While iX < iWidth
                            clrPixel = bm.GetPixel(iX, y)
                            ' With the default 10000 samples, each sum stays at most 2,550,000,
                            ' well within Integer range.
                            iR = iR + clrPixel.R
                            iG = iG + clrPixel.G
                            iB = iB + clrPixel.B
                            iCount = iCount + 1
                            iX = iX + iStep
                        Loop
                        iX = iWidth - iX
                    End If
                Next

                If iCount > 0 Then
                    ' Multiplies by the reciprocal of the count, and CInt rounds to the nearest
                    ' whole value. Each average is 0 to 255, so CByte cannot overflow.
                    iR = CInt(iR * (1 / iCount))
                    iG = CInt(iG * (1 / iCount))
                    iB = CInt(iB * (1 / iCount))
                    clrAverage = Color.FromArgb(255, CByte(iR), CByte(iG), CByte(iB))
                End If

            Else
                clrAverage = Color.Red
            End If

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrAverage

    End Function


    '----------------------------------------------------------------
    Private Function GetContrastColor(clrAverage As Color) As Color

        Dim clrContrast As Color = Color.Yellow


        Dim dblH As Double = 0
        Dim dblS As Double = 0
        Dim dblL As Double = 0

        Try

            ' The three values are returned ByRef and then changed in place to build the
            ' contrasting colour.
            If GetHSLfromColor(clrAverage, dblH, dblS, dblL) Then


                '---invert the H Hue with the value of 180 degrees. it is enough to have the opposite color
                dblH = dblH + 180

                '---if the Hue is greater than 359 substracts 359 degrees
                If dblH > 359 Then dblH = dblH - 359

                '-change the luminanace with the inverted value
                dblS = (1 - dblS)
                If dblS >= 0.5 Then
                    dblS = dblS
                Else
                    dblS = dblS
                End If


                '-- the other value will be fixed to 0,8 (the first time i played with this some time ago works really well arround this value)
                dblL = 0.8
                dblL = dblL

                ' The colour is always fully opaque (alpha 255), whatever the alpha of the
                ' averaged colour.
                clrContrast = GetColorFromHSL(dblH, dblS, dblL, 255)

            End If


        Catch ex As Exception
            errors.addError(ex)
        End Try


        Return clrContrast

    End Function

    ''' <summary>
    ''' Scales each byte channel to the 0 to 1 range by multiplying by 1/255. It returns True unless
    ''' the conversion throws, and callers only use the outputs when it does.
    ''' </summary>
    Private Function GetHSLfromColor(clr As Color, ByRef H As Double, ByRef L As Double, ByRef S As Double) As Boolean

        Try
            Dim dblToRGB_Scale As Double = 1 / 255

            Dim r As Double = clr.R * dblToRGB_Scale
            Dim g As Double = clr.G * dblToRGB_Scale
            Dim b As Double = clr.B * dblToRGB_Scale

            RgbToHls(r, g, b, H, L, S)

            Return True

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return False

    End Function

    Private Function GetColorFromHSL(h As Double, L As Double, s As Double, Optional alpha As Byte = 255) As Color

        Dim clrNew As Color = Color.Red

        Try

            '-- Used for some weird cases in convert funcs
            Dim p2 As Double
            ' p2 is the upper channel value and p1 = 2L - p2 the lower one. For L = 0.8 and s =
            ' 0.5, p2 = 0.8 + 0.5 - 0.4 = 0.9 and p1 = 0.7.
            If L <= 0.5 Then

                p2 = L * (1 + s)

            Else

                p2 = L + s - L * s

            End If

            Dim p1 As Double = 2 * L - p2

            ' With zero saturation all channels equal the lightness. For L = 0.5, CByte(127.5)
            ' gives 128.
            If s = 0 Then

                '-- gray-scale color
                Dim b As Byte = CByte(L * 255)
                clrNew = Color.FromArgb(alpha, b, b, b)

            Else

                '---get the new colors
                Dim r As Double = QqhToRgb(p1, p2, h + 120)
                ' Red, green and blue sample the same ramp at hues shifted by +120, 0 and -120
                ' degrees.
                Dim g As Double = QqhToRgb(p1, p2, h)
                Dim b As Double = QqhToRgb(p1, p2, h - 120)

                clrNew = Color.FromArgb(alpha, CByte(255 * r), CByte(255 * g), CByte(255 * b))
            End If

        Catch ex As Exception
            errors.addError(ex)
        End Try

        Return clrNew

    End Function

    ''' <summary>
    ''' Converts RGB in the 0 to 1 range to hue in degrees (0 to 360) and lightness and saturation
    ''' in the 0 to 1 range. For r = 1, g = 0.5 and b = 0: L = 0.5, s = 1 and H = (1 - 0.5) * 60 =
    ''' 30.
    ''' </summary>
    Private Sub RgbToHls(r As Double, g As Double, b As Double, ByRef H As Double, ByRef L As Double, ByRef s As Double)

        '-maximum of the components
        Dim cMax As Double = r
        If cMax < g Then cMax = g
        If cMax < b Then cMax = b

        '-minimum of the components
        Dim cMin As Double = r
        If cMin > g Then cMin = g
        If cMin > b Then cMin = b

        Dim delta As Double = cMax - cMin

        '---calkulate the L luminance
        L = (cMax + cMin) / 2

        ' A near-zero spread means a grey. Leaving here also avoids dividing by delta below.
        If Math.Abs(delta) < 0.00001 Then
            s = 0
            H = 0 ' undefined
            Exit Sub
        End If

        '-determine the s - saturation

        'Saturation
        If L <= 0.5 Then
            s = delta / (cMax + cMin)
        Else
            s = delta / (2 - cMax - cMin)
        End If

        'H

        Dim deltaR As Double = (cMax - r) / delta
        Dim deltaG As Double = (cMax - g) / delta
        Dim deltaB As Double = (cMax - b) / delta

        ' The hue sector depends on which channel is largest: red gives -1 to 1, green 1 to 3 and
        ' blue 3 to 5, all in units of 60 degrees.
        If r = cMax Then
            H = deltaB - deltaG
        ElseIf g = cMax Then
            H = 2 + deltaR - deltaB
        Else
            H = 4 + deltaG - deltaR
        End If

        H = H * 60

        If H < 0 Then H = H + 360

    End Sub

    ''' <summary>
    ''' Same conversion as GetColorFromHSL, but always opaque, with the result passed back through
    ''' c. It has no error handling of its own.
    ''' </summary>
    Private Sub HlsToRgb(H As Double, L As Double, s As Double, ByRef c As Color)

        '-- Used for some weird cases in convert functions
        Dim p2 As Double

        If L <= 0.5 Then
            p2 = L * (1 + s)
        Else
            p2 = L + s - L * s
        End If

        Dim p1 As Double = 2 * L - p2
        Dim r, g, b As Double

        If s = 0 Then

            '--- gray-scale color
            Dim tb As Byte = CByte(L * 255)
            c = Color.FromArgb(255, tb, tb, tb)

            Exit Sub
        End If

        '--- get the new colors
        r = QqhToRgb(p1, p2, H + 120)
        g = QqhToRgb(p1, p2, H)
        b = QqhToRgb(p1, p2, H - 120)

        c = Color.FromArgb(255, CByte(255 * r), CByte(255 * g), CByte(255 * b))


    End Sub

    Private Function QqhToRgb(q1 As Double, q2 As Double, hue As Double) As Double

        ' One wrap is enough because callers pass the hue plus or minus 120. That keeps the input
        ' between -120 and 480.
        If hue > 360 Then
            hue -= 360
        ElseIf hue < 0 Then
            hue += 360
        End If

        ' Piecewise ramp: rising from q1 to q2 over 0 to 60 degrees, flat at q2 up to 180, falling
        ' back to q1 by 240, then q1. With q1 = 0.7, q2 = 0.9 and hue 30, the result is 0.7 + 0.2
        ' * 0.5 = 0.8.
        If hue < 60 Then
            Return q1 + (q2 - q1) * hue / 60
        End If

        If hue < 180 Then
            Return q2
        End If

        If hue < 240 Then
            Return q1 + (q2 - q1) * (240 - hue) / 60
        End If

        Return q1
    End Function
End Class
