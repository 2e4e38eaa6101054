Option Strict On
Option Explicit On
Option Infer Off
Option Compare Binary


''' <summary>
''' Draws the trial watermark. getFillText builds a block of repeated sample text sized to the
''' bitmap, and AddTextToBM paints that block rotated and semi-transparent. The fields below carry
''' the text, font and rectangle from one call to the next.
''' </summary>
Public Class TrialElement

    Private cc As New ColorControl
    ''' <summary>
    ''' Unit of text repeated along each line; any newlines in it are stripped before use.
    ''' </summary>
    Private strRepeatString As String = "trialstamp.example "
    Private strWorkingString As String = ""
    ''' <summary>
    ''' Rotation in degrees, passed to the drawing call as a Decimal; zero takes the unrotated
    ''' branch in getFillText.
    ''' </summary>
    Private iAngle As Integer = -45

    ''' <summary>
    ''' Number of newlines placed between repeated lines, which leaves blank rows between them.
    ''' </summary>
    Private iFillLineSpacing As Integer = 3
    ''' <summary>
    ''' Default number of lines in the block; it is also used whenever fewer than two lines are
    ''' requested.
    ''' </summary>
    Private iFillRepeatLines As Integer = 7

    Private fntSample As New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Replaced on each getFillText call with a font of the fitted pixel size, after the previous
    ''' one is disposed.
    ''' </summary>
    Private fontCalculated As New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold, GraphicsUnit.Pixel)
    Private sngFontSize As Single = 14.25!

    Private szFillText As Size = New Size(1, 1)
    Private ptFillText As Point = New Point(0, 0)
    ''' <summary>
    ''' Rectangle of the text block, centred on the origin; it is rebuilt from szFillText and
    ''' ptFillText before drawing.
    ''' </summary>
    Private rectToUseAngle As Rectangle = New Rectangle(ptFillText, szFillText)
    Private clrText As Color = Color.Crimson

    Public Function AddTrialTextToCanvas(ByRef bmCanvas As Bitmap) As Boolean

        Try
            ' Text is drawn only when the form title contains "trial" in any letter case;
            ' otherwise the method returns True and leaves the bitmap untouched.
            If Form1.Text.ToLower.Contains("trial") Then

                strWorkingString = getFillText(strRepeatString, bmCanvas.Size)
                Dim sizeToUse As System.Drawing.SizeF = bmpFns.getTextSizeF(strWorkingString, fontCalculated, 0)
                szFillText = New System.Drawing.Size(CInt(sizeToUse.Width), CInt(sizeToUse.Height))
                ' Halving the negated size centres the block on (0,0); for example, a 3000x2000
                ' block starts at (-1500,-1000).
                ptFillText = New Point((-szFillText.Width) \ 2, (-szFillText.Height) \ 2)

                rectToUseAngle = New Rectangle(ptFillText, szFillText)
                ' A failed draw jumps to failure, as any exception does, so the caller gets False.
                If Not AddTextToBM(bmCanvas) Then
                    GoTo failure
                End If

                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
failure:
        Return False
    End Function

    Private Function AddTextToBM(ByRef bmCanvas As Bitmap) As Boolean

        Try
            rectToUseAngle = New Rectangle(ptFillText, szFillText)

            clrText = cc.getBMcontrastColor(AverageOriginalColor)
            ' An alpha of 76 out of 255 leaves the contrasting colour at about 30% opacity, so the
            ' photo stays visible underneath.
            clrText = Color.FromArgb(76, clrText.R, clrText.G, clrText.B)

            If bmpFns.addRotatedTextToBM(bmCanvas, strWorkingString, clrText, rectToUseAngle, fontCalculated, CDec(iAngle)) Then
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Also sets fontCalculated, szFillText, ptFillText and rectToUseAngle, so it must run before
    ''' AddTextToBM. On an exception it returns the last string it assigned.
    ''' </summary>
    Private Function getFillText(ByVal sUserText As String, ByVal bmSize As System.Drawing.Size) As String
        Dim strWorkingString As String = sUserText.Replace(ControlChars.NewLine, "")
        Dim strUnitLineText As String
        Dim strFullLineText As String
        Dim strBaseAllFillLines As String

        Try
            ' The font is fitted first, so that a block of the default line count is as tall as
            ' the image. The lines are then lengthened using that font.
            strUnitLineText = strWorkingString

            'get the allFillTextLines for the unit line text - to get the best font size estimate for the repeat style font size
            strBaseAllFillLines = getAllFillTextLines(strUnitLineText)
            ' now get the actual font size ....
            sngFontSize = getFillTextFontSize(bmSize.Height, strBaseAllFillLines, True)

            'create the actual font for scaling
            If fontCalculated Is Nothing = False Then
                ' The previous font is released before it is replaced.
                fontCalculated.Dispose()
                fontCalculated = Nothing
            End If
            fontCalculated = New Font(fntSample.FontFamily, sngFontSize, fntSample.Style, GraphicsUnit.Pixel)

            'now apply the font size and get the full single pixel line
            strFullLineText = getFullTextLine(strWorkingString, bmSize, 3.0)
            If iAngle = 0 Then
                strWorkingString = getAllFillTextLines(strFullLineText)
            Else
                ' add the angle
                Dim dblHeightScale As Double = CDbl(bmSize.Width / bmSize.Height)
                ' A portrait image, where width over height is below 1, is raised to 1, so only
                ' wide images gain extra lines.
                If dblHeightScale < 1 Then
                    dblHeightScale = 1
                End If
                ' dblHeightScale is at least 1, so this value is at most 1 and the clamp below
                ' always leaves 1; each line therefore spans three image widths.
                Dim dblWidthScale As Double = 1 / dblHeightScale
                If dblWidthScale < 1 Then
                    dblWidthScale = 1
                End If
                strFullLineText = getFullTextLine(strWorkingString, bmSize, dblWidthScale + 2)

                ' For example, 1200x800 gives a scale of 1.5 and CInt(7 * 3.5), which rounds half
                ' to even, gives 24 lines; any portrait image gets 21.
                Dim iUseLines As Integer = CInt(iFillRepeatLines * (dblHeightScale + 2))

                strWorkingString = getAllFillTextLines(strFullLineText, iUseLines)
            End If


            ' The final block is measured with the new font to size the drawing rectangle.
            Dim sizeToUse As System.Drawing.SizeF = bmpFns.getTextSizeF(strWorkingString, fontCalculated, 0)
            szFillText = New System.Drawing.Size(CInt(sizeToUse.Width), CInt(sizeToUse.Height))
            ptFillText = New Point((-szFillText.Width) \ 2, (-szFillText.Height) \ 2)

            rectToUseAngle = New Rectangle(ptFillText, szFillText)

        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return strWorkingString
    End Function

    ''' <summary>
    ''' Joins the copies with iFillLineSpacing newlines between each and none after the last one.
    ''' With 7 copies and a spacing of 3, that gives 6 gaps and 18 line breaks.
    ''' </summary>
    Private Function getAllFillTextLines(ByVal sOneLineText As String, Optional ByVal iNumberOfFillLines As Integer = -1) As String
        Dim strAllLinesText As String = ""
        Try
            Dim tempText As String = sOneLineText.Replace(ControlChars.NewLine, "")
            If iNumberOfFillLines < 2 Then
                iNumberOfFillLines = iFillRepeatLines
            End If

            Dim iLineSpaces As Integer = iFillLineSpacing
            For i As Integer = 1 To iNumberOfFillLines - 1
                strAllLinesText &= tempText
                For t1 As Integer = 1 To iLineSpaces
                    strAllLinesText &= ControlChars.NewLine
                Next
            Next
            strAllLinesText &= tempText
        Catch ex As Exception
            Errors.addError(ex)
        End Try

        Return strAllLinesText
    End Function

    ''' <summary>
    ''' Repeats the unit text iLoops + 1 times, where iLoops = CInt(multiplier * width / unit
    ''' width). For example, a width of 1200, a unit width of 200 and a multiplier of 3 give 18, so
    ''' 19 copies.
    ''' </summary>
    Private Function getFullTextLine(ByVal sUnitText As String, ByVal bmSize As Size, Optional ByVal dblMultiplier As Double = 1.0) As String
        Dim dLineText As String = ""
        Try
            ' A size that fails arth.sizeValid gets the unit text once.
            If arth.sizeValid(bmSize, MinimumImageSize) Then
                Dim sizeToUse As System.Drawing.SizeF = bmpFns.getTextSizeF(sUnitText, fontCalculated, 0)

                '   how many sUnitText's do we need to fit the full width
                Dim dblNoLines As Double = dblMultiplier
                Dim iwidth As Integer = bmSize.Width
                Dim iLoops As Integer = CInt(dblNoLines * iwidth * (1.0 / sizeToUse.Width))
                For i1 As Integer = 0 To iLoops
                    dLineText &= sUnitText
                Next
            Else
                dLineText = sUnitText
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return dLineText
    End Function


    ''' <summary>
    ''' Fits the font by measuring again and again. Each pass multiplies a running scale by target
    ''' over measured size, then resizes the font. The loop stops when a pass's factor is within 1%
    ''' of 1, or after 21 passes.
    ''' </summary>
    Private Function getFillTextFontSize(ByVal dblTarget As Double, ByVal sText As String, Optional ByVal bTargetHeight As Boolean = True) As Single
        Dim sngSize As Single = 14.25!
        Try

            Dim fntOriginal As Font = CType(fntSample.Clone(), Font)
            sngSize = fntOriginal.Size

            Dim dblSizeScaleFactor As Double = 1
            Dim dblScaleFactor As Double = 1
            Dim dblSizeToUse As Double = 1
            Dim szOriginal As SizeF = New SizeF(14.25!, 14.25!)

            For i As Integer = 0 To 20
                'scale the font size
                sngSize = CSng(arth.clampDouble((fntOriginal.Size * dblSizeScaleFactor), 0.01, 10000))

                Dim fntTemp As New Font(fntOriginal.FontFamily, sngSize, fntOriginal.Style, GraphicsUnit.Pixel)
                Dim sizeToUse As System.Drawing.SizeF = bmpFns.getTextSizeF(sText, fntTemp, 0)
                fntTemp.Dispose()

                If bTargetHeight Then
                    dblSizeToUse = CDbl(sizeToUse.Height)
                Else
                    dblSizeToUse = CDbl(sizeToUse.Width)
                End If

                dblScaleFactor = CDbl(dblTarget * (1 / dblSizeToUse))

                dblSizeScaleFactor *= dblScaleFactor

                ' And binds tighter than Or, so the last pass always exits here; szFillText takes
                ' the block size from that last measurement.
                If dblScaleFactor > 0.99 And dblScaleFactor < 1.01 Or i = 20 Then
                    szFillText = New Size(CInt(sizeToUse.Width), CInt(sizeToUse.Height))
                    Exit For
                End If
            Next
            fntOriginal.Dispose()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' On an exception, the size reached so far is returned, or the sample size if no pass
        ' completed.
        Return sngSize
    End Function

End Class
