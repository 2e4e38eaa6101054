Option Explicit On
Imports System.IO
''' <summary>
''' Every method wraps its work in Try/Catch, passes any exception to Errors.addError and returns a
''' fallback value instead of throwing, so callers must spot failure by that fallback (often a 1 by
''' 1 size, 16 by 16 size, 1.0 ratio, -1 index or False).
''' </summary>
Public Class Arithmetic
    Public Sub New()

    End Sub

    Public Function sizeToSizeF(ByVal szToConvert As Size) As SizeF
        Dim retVal As New SizeF(1, 1)
        Try

            ' The fallback New SizeF(1, 1) is returned only if the conversion throws.
            retVal = New SizeF(CSng(szToConvert.Width), CSng(szToConvert.Height))

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function sizefToSize(ByVal szToConvert As SizeF) As Size
        Dim retVal As New Size(1, 1)
        Try
            ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4; a dimension beyond the
            ' Integer range throws OverflowException and the 1 by 1 fallback is returned.
            retVal = New Size(CInt(szToConvert.Width), CInt(szToConvert.Height))
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function sizeWidthLimited(ByVal szCanvas As Size, ByVal szInset As Size) As Boolean
        Dim retVal As Boolean = True
        Try

            ' When either size is below MinimumImageSize, the default True is returned without
            ' comparing ratios.
            If sizeValid(szCanvas, MinimumImageSize) AndAlso sizeValid(szInset, MinimumImageSize) Then

                'ensures that the width of the canvas > limiting image
                Dim ratioW As Double = szInset.Width / szCanvas.Width
                ' Integer operands with / give a Double, so the ratios are not truncated. For
                ' canvas 800x600 and inset 400x100, ratioW is 0.5 and ratioH about 0.167, so width
                ' limits and True is returned; inset 100x300 gives 0.125 against 0.5, so False.
                Dim ratioH As Double = szInset.Height / szCanvas.Height
                ' Equal ratios keep True, so a proportional inset counts as width limited.
                If ratioH > ratioW Then retVal = False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function sizeWidthLimited(ByVal szfCanvas As SizeF, ByVal szfInset As SizeF) As Boolean
        Dim retVal As Boolean = True
        Try
            ' Validity is judged on the rounded sizes, so a SizeF dimension just under the minimum
            ' can pass after rounding.
            If sizeValid(sizefToSize(szfCanvas), MinimumImageSize) AndAlso sizeValid(sizefToSize(szfInset), MinimumImageSize) Then

                'ensures that the width of the canvas > limiting image
                Dim ratioW As Double = CDbl(szfInset.Width) / CDbl(szfCanvas.Width)
                Dim ratioH As Double = CDbl(szfInset.Height) / CDbl(szfCanvas.Height)
                If ratioH > ratioW Then retVal = False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function sizesEqual(ByVal sz1 As Size, ByVal sz2 As Size) As Boolean

        Try
            If sz1.Width = sz2.Width AndAlso sz1.Height = sz2.Height Then Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Function sizeTooLarge(ByVal sizeTest As Size, ByVal sizeLimit As Size) As Boolean
        Try
            ' Equal dimensions are within the limit; only a width or height strictly larger than
            ' the limit makes the result True.
            If sizeTest.Width <= sizeLimit.Width AndAlso sizeTest.Height <= sizeLimit.Height Then
                Return False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Keeps at least a 1 by 1 rectangle inside the container; the location is clamped first
    ''' because the largest allowed width and height depend on the clamped X and Y.
    ''' </summary>
    Public Function clampRectangle(ByVal rect As Rectangle, ByVal szContainer As Size) As Rectangle
        Dim r As Rectangle = rect
        Try
            'Clamp the location of the rectangle
            If r.X < 0 Then
                r.X = 0
            ElseIf r.X > szContainer.Width - 2 Then
                ' Capping X at Width - 2 leaves at least two pixels of width available, so clampW
                ' below is at least 2 for a container wider than 1.
                r.X = szContainer.Width - 2
            End If

            If r.Y < 0 Then
                r.Y = 0
            ElseIf r.Y > szContainer.Height - 2 Then
                r.Y = szContainer.Height - 2
            End If

            'Clamp the size of the rectangle and return it
            Dim clampW = szContainer.Width - r.X
            ' Container 100x50 and rect (120, -5, 30, 80) give X 98, Y 0, width capped at 2 and
            ' height at 50, so (98, 0, 2, 50).
            If r.Width < 1 Then
                r.Width = 1
            ElseIf r.Width > clampW Then
                r.Width = clampW
            End If

            Dim clampH = szContainer.Height - r.Y
            If r.Height < 1 Then
                r.Height = 1
            ElseIf r.Height > clampH Then
                r.Height = clampH
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return r
    End Function

    Public Function getSizeRatio(ByVal szTest As Size, ByVal szLimit As Size) As Double
        Dim retVal As Double = 1
        Try
            ' With scale up on, a small szTest is first enlarged, then fitted inside szLimit. Test
            ' 200x100 in limit 800x600 becomes 1200x600, then fits to 800x400; both ratios are
            ' 4.0, so 4.0 is returned.
            Dim szLarge As Size = getLargestSize(szLimit, szTest, True) 'scales szTest out to largest possible size
            Dim ratioW As Double = szLarge.Width * 1.0R / szTest.Width
            Dim ratioH As Double = szLarge.Height * 1.0R / szTest.Height
            ' Taking the smaller of the two ratios guards against the rounding in getLargestSize
            ' making one axis slightly larger than the other.
            If ratioW < ratioH Then
                retVal = ratioW
            Else
                retVal = ratioH
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function scaleRectangle(ByVal rect As Rectangle, ByVal dblRatio As Double) As Rectangle
        Dim r As Rectangle = New Rectangle(0, 0, 1, 1)
        Try
            ' Each field is rounded with CInt on its own, so X + Width can differ by one from the
            ' scaled right edge.
            r.X = CInt(rect.X * dblRatio)
            r.Y = CInt(rect.Y * dblRatio)
            r.Width = CInt(rect.Width * dblRatio)
            r.Height = CInt(rect.Height * dblRatio)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Shrinks szToTest proportionally until it fits within szLimit and never enlarges it; sizes
    ''' below the minimum are returned unchanged.
    ''' </summary>
    Public Function clampSize(ByVal szToTest As Size, ByVal szLimit As Size) As Size
        Dim szRetVal As Size = szToTest
        Try
            If sizeValid(szToTest, MinimumImageSize) AndAlso sizeValid(szLimit, MinimumImageSize) Then
                Dim NoScale As Boolean = True
                'ensure width is not too long
                If szToTest.Width > szLimit.Width Then
                    szRetVal.Width = szLimit.Width
                    NoSCale = False
                End If
                'ensure height is not too long
                If szToTest.Height > szLimit.Height Then
                    szRetVal.Height = szLimit.Height
                    NoSCale = False
                End If
                ' When neither dimension exceeds the limit, the input size is returned untouched.
                If NoSCale Then
                    Return szRetVal
                End If
                ' Test 1000x500 with limit 400x400 first becomes 400x400; ratioW 0.4 is smaller
                ' than ratioH 0.8, so height is recomputed as 500 * 0.4 = 200, giving 400x200.
                Dim ratioW As Double = szLimit.Width / szToTest.Width
                Dim ratioH As Double = szLimit.Height / szToTest.Height
                ' The axis with the smaller ratio was overflowing most and has already been set to
                ' the limit, so only the other axis is rescaled.
                If ratioW < ratioH Then
                    szRetVal.Height = CInt(szToTest.Height * ratioW)
                Else
                    szRetVal.Width = CInt(szToTest.Width * ratioH)
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return szRetVal
    End Function

    ''' <summary>
    ''' Moves rectInset in place through ByRef so it lies inside the canvas; the size is never
    ''' changed. Returns True unless an exception occurred.
    ''' </summary>
    Public Function clampInset(ByVal szCanvas As Size, ByRef rectInset As Rectangle) As Boolean
        Try
            Dim ptbrInset As Point = New Point(szCanvas.Width - rectInset.Width, szCanvas.Height - rectInset.Height)
            ' The upper bound is tested before the lower one, so an inset wider than the canvas
            ' ends with X at the negative difference rather than 0.
            If rectInset.X > ptbrInset.X Then
                'canvas shrunk too small for location
                rectInset.X = ptbrInset.X
            ElseIf rectInset.X < 0 Then
                rectInset.X = 0
            End If
            If rectInset.Y > ptbrInset.Y Then
                'canvas shrunk too small
                rectInset.Y = ptbrInset.Y
            ElseIf (rectInset.Y < 0) Then
                rectInset.Y = 0
            End If
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Builds a new rectangle with size szInset at ptRect, moved inside the canvas with the same
    ''' upper bound first, lower bound second order as clampInset.
    ''' </summary>
    Public Function clampInsetLocation(ByVal szCanvas As Size, ByVal szInset As Size, ByVal ptRect As Point) As Rectangle
        Dim retVal As New Rectangle(0, 0, 1, 1)
        Try
            retVal.Size = szInset 'restors size
            Dim maxX As Integer = szCanvas.Width - szInset.Width
            If ptRect.X > maxX Then
                retVal.X = maxX
            ElseIf ptRect.X < 0 Then
                retVal.X = 0
            Else
                retVal.X = ptRect.X
            End If
            Dim maxY As Integer = szCanvas.Height - szInset.Height
            If ptRect.Y > maxY Then
                retVal.Y = maxY
            ElseIf ptRect.Y < 0 Then
                retVal.Y = 0
            Else
                retVal.Y = ptRect.Y
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function clampLocation(ByVal szContainser As Size, ByVal szInset As Size, ByVal ptInset As Point) As Point
        Dim retVal = New Point(0, 0)
        Try
            ' The maximum location stays 0 on any axis where the inset is not smaller than the
            ' container, so such an axis is always clamped to 0. For container width 100 and inset
            ' width 150, X 30 becomes 0.
            Dim ptbrContainer As Point = New Point(0, 0) 'maximum available location
            retVal = ptInset
            If szContainser.Width > szInset.Width Then
                ptbrContainer.X = szContainser.Width - szInset.Width
            End If
            If szContainser.Height > szInset.Height Then
                ptbrContainer.Y = szContainser.Height - szInset.Height
            End If

            If ptInset.X > ptbrContainer.X Then
                retVal.X = ptbrContainer.X
            ElseIf ptInset.X < 0 Then
                retVal.X = 0
            End If
            If ptInset.Y > ptbrContainer.Y Then
                retVal.Y = ptbrContainer.Y
            ElseIf ptInset.Y < 0 Then
                retVal.Y = 0
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' szContainer is passed ByRef but is only read. Original 1600x1200 in container 800x800 fits
    ''' to 800x600, so 0.5 is returned.
    ''' </summary>
    Public Function getRatioBMs(ByVal szOriginal As Size, ByRef szContainer As Size) As Double
        Try
            ' With two arguments, VB picks the overload that has no optional parameter, so no
            ' scale up step is applied here. The two argument overload still enlarges a small
            ' image to the container.
            Dim szLarge As Size = getLargestSize(szContainer, szOriginal) 'scales szOriginal out to largest possible iniside szContainer bounds
            Dim ratioW As Double = szLarge.Width * (1.0R / szOriginal.Width)
            Dim ratioH As Double = szLarge.Height * (1.0R / szOriginal.Height)
            If ratioW < ratioH Then
                Return ratioW
            Else
                Return ratioH
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return 1.0
    End Function

    Public Function validImageFile(ByVal sFileName As String) As Boolean
        Try
            If My.Computer.FileSystem.FileExists(sFileName) Then
                ' Path.GetExtension returns only the last extension, so this strips its leading
                ' dot and lowercases it for the comparison.
                Dim sExt As String = Path.GetExtension(sFileName).Replace(".", "").ToLower
                ' The check is a substring test on the joined list, not a match on whole entries,
                ' so "tif" also passes because it lies inside "tiff".
                If "jpg;jpeg;jpe;jif;jfif;jfi;bmp;png;tiff".ToLower.Contains(sExt) Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Function bmValidSize(ByRef bm As Bitmap) As Boolean
        ' AndAlso short-circuits, so Size is never read from a Nothing bitmap.
        If bm IsNot Nothing AndAlso sizeValid(bm.Size, MinimumImageSize) Then
            Return True
        End If
        Return False
    End Function

    Public Function sizeValid(ByVal szToTest As Size, ByVal szMinimum As Size) As Boolean
        ' The minimum is inclusive on both axes.
        If (szToTest.Width >= szMinimum.Width AndAlso szToTest.Height >= szMinimum.Height) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' When bScaleUp is True and the container is larger on either axis, the image is first
    ''' enlarged by the larger of the two axis ratios so that it covers the container. It is then
    ''' handed to the two argument overload, which fits it back inside.
    ''' </summary>
    Public Function getLargestSize(ByVal szContainer As Size, ByVal szImage As Size, Optional ByVal bScaleUp As Boolean = False) As Size
        Try
            ' And and Or do not short-circuit in VB, but all operands here are plain comparisons,
            ' so that has no effect.
            If szImage.Width >= MinimumImageSize.Width And szImage.Height >= MinimumImageSize.Height Then
                If bScaleUp = True And (szContainer.Width > szImage.Width Or szContainer.Height > szImage.Height) Then
                    'scale up small picture
                    Dim ratioW As Double = szContainer.Width / szImage.Width
                    Dim ratioH As Double = szContainer.Height / szImage.Height
                    'scale to largest size we can
                    If ratioW > ratioH Then
                        szImage = New Size(CInt(szImage.Width * ratioW), CInt(szImage.Height * ratioW))
                    Else
                        szImage = New Size(CInt(szImage.Width * ratioH), CInt(szImage.Height * ratioH))
                    End If
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' This call has two arguments, so it resolves to the overload without the optional
        ' parameter and does not recurse. It runs even after a caught exception.
        Return getLargestSize(szContainer, szImage)
    End Function

    ''' <summary>
    ''' Fits szImage inside szContainer with its aspect ratio kept, scaling up or down. Image
    ''' 400x300 in container 800x800 first tries height 800 and width 1067, which is too wide, so
    ''' width becomes 800 and height 600. Images below the minimum get the fixed 16x16 result
    ''' whatever the container.
    ''' </summary>
    Public Function getLargestSize(ByVal szContainer As Size, ByVal szImage As Size) As Size
        Dim retVal As New Size(16, 16)
        Dim width, height As Integer
        Try
            If szImage.Width >= MinimumImageSize.Width And szImage.Height >= MinimumImageSize.Height Then
                height = szContainer.Height

                'find width
                width = CInt((height / szImage.Height) * szImage.Width)
                If width > szContainer.Width Then
                    width = szContainer.Width 'scaled width too long
                    height = CInt((width / szImage.Width) * (szImage.Height)) 'resize height
                End If
                retVal = New Size(width, height)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    Public Function getLargestSizeF(ByVal szFContainer As SizeF, ByVal szFImage As SizeF, Optional ByVal bScaleUp As Boolean = False) As SizeF
        Try
            If szFImage.Width >= MinimumImageSize.Width And szFImage.Height >= MinimumImageSize.Height Then
                If bScaleUp = True And (szFContainer.Width > szFImage.Width Or szFContainer.Height > szFImage.Height) Then
                    'scale up small picture
                    Dim ratioW As Double = szFContainer.Width / szFImage.Width
                    Dim ratioH As Double = szFContainer.Height / szFImage.Height
                    'scale to largest size we can
                    If ratioW > ratioH Then
                        ' The scaled image is built as an integer Size and widened back to SizeF,
                        ' so the fractional parts are dropped here.
                        szFImage = New Size(CInt(szFImage.Width * ratioW), CInt(szFImage.Height * ratioW))
                    Else
                        szFImage = New Size(CInt(szFImage.Width * ratioH), CInt(szFImage.Height * ratioH))
                    End If
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return getLargestSizeF(szFContainer, szFImage)
    End Function

    Public Function getLargestSizeF(ByVal szFContainer As SizeF, ByVal szFImage As SizeF) As SizeF
        Dim retVal As New SizeF(16, 16)
        Dim width, height As Single
        Try
            If szFImage.Width >= MinimumImageSize.Width And szFImage.Height >= MinimumImageSize.Height Then
                height = szFContainer.Height

                'find width
                width = CInt((height / szFImage.Height) * szFImage.Width)
                If width > szFContainer.Width Then
                    width = szFContainer.Width 'scaled width too long
                    height = CInt((width / szFImage.Width) * (szFImage.Height)) 'resize height
                End If
                retVal = New SizeF(width, height)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Returns a usable index or -1. A non-negative iSelection overrides SelectedIndex; an empty
    ''' list, Nothing, or an out-of-range index all give -1.
    ''' </summary>
    Public Function validListBoxSelection(ByRef lstBox As ListBox, Optional ByVal iSelection As Integer = -1) As Integer
        Try
            If lstBox IsNot Nothing Then
                Dim iTest As Integer = lstBox.SelectedIndex
                If iSelection >= 0 Then
                    iTest = iSelection
                End If
                Dim iCount = lstBox.Items.Count
                If iTest >= 0 And iTest < iCount Then
                    Return iTest
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Same range test as the overload above, but only on the given index, and answering as a
    ''' Boolean.
    ''' </summary>
    Public Function validListBoxSelection(ByVal iSelection As Integer, ByRef lstBox As ListBox) As Boolean
        Try
            If lstBox IsNot Nothing Then
                Dim iCount = lstBox.Items.Count
                If iSelection >= 0 And iSelection < iCount Then Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Sizes the inset as szPercent of the canvas while keeping the inset's aspect ratio. Percent
    ''' outside 1 to 100 or sizes below the minimum give 1x1.
    ''' </summary>
    Public Function getInsetSize(ByVal szCanvas As Size, ByVal szInset As Size, ByVal szPercent As Integer, ByVal iHeightWidth As Integer) As Size
        Dim retVal As New Size(1, 1)
        Try
            If (arth.sizeValid(szCanvas, Globals.MinimumImageSize) AndAlso
                    arth.sizeValid(szInset, Globals.MinimumImageSize) AndAlso
                    (szPercent >= 1 And szPercent <= 100)) Then
                Dim dblWidth, dblHeight As Double
                dblWidth = szPercent * 0.01 * szCanvas.Width
                dblHeight = szPercent * 0.01 * szCanvas.Height

                ' ratioW scales the inset to the target width, ratioH to the target height.
                Dim ratioW As Double = dblWidth * 1.0R / szInset.Width
                Dim ratioH As Double = dblHeight * 1.0R / szInset.Height

                Dim szInW As Size = New Size(CInt(szInset.Width * ratioW), CInt(szInset.Height * ratioW))
                Dim szInH As Size = New Size(CInt(szInset.Width * ratioH), CInt(szInset.Height * ratioH))

                retVal = szInW 'width specified
                ' And binds tighter than Or, so mode 1 uses the height fit, mode 2 uses the
                ' smaller ratio so both targets are met, and any other value uses the width fit. A
                ' 100x100 inset at 50% on a 1000x500 canvas gives 500x500 by width or 250x250 by
                ' height, and mode 2 returns 250x250.
                If iHeightWidth = 1 Or iHeightWidth = 2 And ratioH < ratioW Then retVal = szInH
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function
    Public Function getValidNUDvalueFromString(ByRef sValue As String, ByRef NUD As NumericUpDown, ByVal decDefault As Decimal) As Decimal
        Try
            If IsNumeric(sValue) Then
                ' CInt rounds half to even, so "2.5" becomes 2; a number beyond the Integer range
                ' throws, and the catch falls through to the default.
                Dim decValue As Decimal = CInt(sValue)
                If decValue < NUD.Minimum Then
                    decValue = NUD.Minimum
                    ' sValue is rewritten through ByRef only when clamping changed the value, so
                    ' the caller's text matches what is returned.
                    sValue = Convert.ToInt32(decValue).ToString
                ElseIf decValue > NUD.Maximum Then
                    decValue = NUD.Maximum
                    sValue = Convert.ToInt32(decValue).ToString
                End If
                ' A fractional NUD.Minimum or Maximum is rounded here, so the result is always a
                ' whole number.
                Return CInt(decValue)
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Non-numeric input, or an exception, resets the caller's text to the rounded default.
        sValue = Convert.ToInt32(decDefault).ToString
        Return decDefault
    End Function
    Public Function getIntegerFromString(ByVal sString As String, Optional ByVal iDefault As Integer = 0) As Integer
        Try
            If IsNumeric(sString) Then Return CInt(sString)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return iDefault
    End Function
    ''' <summary>
    ''' Parses the "integer;shift" text written by setDecimalToString: "125;2" is multiplied by 0.1
    ''' twice, giving 1.25. A shift outside 1 to 5 leaves the integer unscaled, and text without
    ''' exactly two parts returns decDefault.
    ''' </summary>
    Public Function getDecimalFromString(ByVal sString As String, Optional ByVal decDefault As Decimal = 0) As Decimal
        Dim decValue As Decimal = decDefault
        Try
            If sString.Contains(";") Then
                Dim sArray() As String = sString.Split(";"c)
                If sArray.Length = 2 Then
                    Dim iVal As Integer = getIntegerFromString(sArray(0))
                    decValue = iVal
                    Dim iDecimation As Integer = getIntegerFromString(sArray(1))
                    ' A zero mantissa skips scaling, so "0;3" returns 0.
                    If Math.Abs(decValue) > 0 Then
                        If iDecimation > 0 And iDecimation < 6 Then
                            For i As Integer = 1 To iDecimation
                                decValue *= 0.1
                            Next
                        End If
                    End If
                    Return decValue
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return decDefault
    End Function
    ''' <summary>
    ''' Encodes a value as an integer mantissa and a count of decimal places, the inverse of
    ''' getDecimalFromString.
    ''' </summary>
    Public Function setDecimalToString(ByVal decValue As Decimal, Optional ByVal sDefault As String = "0;0") As String
        Dim sValue As String = sDefault
        Try
            ' Magnitudes below one millionth are written as "0;0".
            If Math.Abs(decValue) < 1 / 1000000 Then
                Return "0;0"
            End If
            Dim shift As Integer = 0
            Dim decAbs As Decimal = Math.Abs(decValue)
            ' Multiplies by 10 until no fraction remains. 1.25 becomes 12.5 and then 125, giving
            ' "125;2". A value that still has a fraction at the check made when i is 5 returns
            ' sDefault, so at most five decimal places are encoded.
            For i = 0 To 5
                If decAbs - Math.Truncate(decAbs) = 0 Then
                    Exit For
                Else
                    decValue *= 10
                    decAbs *= 10
                    shift += 1
                End If
                If i = 5 Then
                    Return sDefault
                End If
            Next
            ' Convert.ToInt32 throws for a scaled value beyond the Integer range, and the catch
            ' then returns sDefault.
            sValue = Convert.ToInt32(decValue).ToString & ";" & shift.ToString
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sValue
    End Function
    Public Function clampNUDvalue(ByVal decTest As Decimal, ByRef NUD As NumericUpDown) As Decimal
        Try
            ' Values equal to Minimum or Maximum pass unchanged; NUD must not be Nothing, or the
            ' catch returns decTest.
            If decTest < NUD.Minimum Then
                Return NUD.Minimum
            ElseIf decTest > NUD.Maximum Then
                Return NUD.Maximum
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return decTest
    End Function
    Public Function clampInteger(ByVal iTest As Integer, ByVal iMin As Integer, ByVal iMax As Integer) As Integer
        Try
            ' The minimum is checked first, so when iMin is greater than iMax, a value below iMin
            ' returns iMin.
            If iTest < iMin Then
                Return iMin
            ElseIf iTest > iMax Then
                Return iMax
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return iTest
    End Function
    Public Function clampDouble(ByVal dblTest As Double, ByVal dblMin As Double, ByVal dblMax As Double) As Double
        Try
            ' A NaN fails both comparisons and is returned unchanged.
            If dblTest < dblMin Then
                Return dblMin
            ElseIf dblTest > dblMax Then
                Return dblMax
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return dblTest
    End Function
    ''' <summary>
    ''' Adds the points component by component, for example to turn a location relative to a
    ''' container into an absolute one.
    ''' </summary>
    Public Function AddLocations(ByVal pt1 As Point, ByVal pt2 As Point) As Point
        Dim ptRetVal As Point = pt1
        Try
            ptRetVal.X += pt2.X
            ptRetVal.Y += pt2.Y
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ptRetVal
    End Function

    Public Function AddSize(ByVal sz1 As Size, ByVal sz2 As Size) As Size
        Dim szRetVal As Size = sz1
        Try
            szRetVal.Width += sz2.Width
            szRetVal.Height += sz2.Height
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return szRetVal
    End Function

    Public Function PointWithinRectangle(ByVal pt As Point, ByVal rect As Rectangle) As Boolean
        Dim retVal As Boolean = False
        Try
            ' Unlike Rectangle.Contains, the right and bottom edges count as inside: for rect (10,
            ' 10, 5, 5), point (15, 15) returns True.
            If pt.X >= rect.X AndAlso
                        pt.Y >= rect.Y AndAlso
                        pt.X <= rect.X + rect.Width AndAlso
                        pt.Y <= rect.Y + rect.Height Then
                retVal = True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return retVal
    End Function

End Class
