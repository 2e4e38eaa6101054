Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.IO

''' <summary>
''' Groups bitmap and text helpers that nearly all follow one pattern: the work runs inside a Try,
''' exceptions are handed to Globals.Errors, and the method returns True or False instead of
''' throwing, so callers branch on the Boolean. Methods that take a ByRef bitmap dispose what it
''' held before assigning a new bitmap, so the caller's variable ends up holding the only reference
''' to the result.
''' </summary>
Public Class BMfunctions

    ''' <summary>
    ''' Supplies the file and bitmap-size checks that gate most methods here.
    ''' </summary>
    Private arth As New Arithmetic
    ''' <summary>
    ''' rotateBM hands all rotation work to this instance.
    ''' </summary>
    Private ri As RotateImage = New RotateImage

    ''' <summary>
    ''' The old bitmap is disposed only after validImageFile accepts the file; if the check fails,
    ''' bm is left untouched. Past that point a failure can leave bm holding the newly loaded
    ''' bitmap. So callers must check the result before using bm. True is returned only when the
    ''' loaded bitmap passes bmValidSize and orientation correction also returns True.
    ''' </summary>
    Public Function openImageBM(sFilename As String, ByRef bm As Bitmap, Optional ByVal bCanvas As Boolean = True) As Boolean
        Try
            If arth.validImageFile(sFilename) Then
                If bm IsNot Nothing Then
                    bm.Dispose()
                    bm = Nothing
                End If
                ' A Bitmap built from a file name keeps that file locked until the bitmap is
                ' disposed. That is one reason the previous bitmap is released first.
                bm = New Bitmap(sFilename)
                If arth.bmValidSize(bm) Then
                    If bm Is Nothing = False Then
                        If New CorrectImageOrientation().correctOrientation(bm) Then
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Leaves a 1x1 bitmap instead of Nothing, so after success the variable can still be measured
    ''' or drawn on without a null check.
    ''' </summary>
    Public Function resetBM(ByRef bm As Bitmap) As Boolean
        Try
            If bm IsNot Nothing Then
                bm.Dispose()
                bm = Nothing
            End If
            bm = New Bitmap(1, 1)
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Only the extension is compared: it is lower-cased and stripped of its dot, and the file
    ''' contents are never read. For example, 'Photo.JPG' gives 'jpg' and matches, while 'scan.tif'
    ''' gives 'tif', which is not in the list and fails. The same list string is reused in the
    ''' message, so editing it changes both the check and the text shown.
    ''' </summary>
    Public Function checkFileType(sFileName As String, Optional bAllowMessage As Boolean = True) As Boolean
        Try
            Dim allowedfiletypes As String = "jpg;jpeg;jpe;jif;jfif;jfi;bmp;png;tiff"
            Dim arrfiletypes() As String = allowedfiletypes.ToLower.Replace(" ", "").Split(";"c)
            Dim sFileExt As String = Path.GetExtension(sFileName).Replace(".", "").ToLower
            If arrfiletypes.Length > 0 Then
                For Index As Integer = 0 To arrfiletypes.Length - 1
                    If sFileExt = arrfiletypes(Index) Then Return True
                Next
            End If
            If bAllowMessage Then
                ' TopMost is raised around the message box so it appears over the main form, then
                ' cleared again.
                Form1.TopMost = True
                MsgBox("Please select a supported image file type:" & vbCrLf & allowedfiletypes.ToLower.Replace(";", ", ") & vbCrLf & "The selected '" & sFileExt & "' file type is not supported", vbInformation, "File Type Not Supported")
                Form1.TopMost = False
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        ' Cleared again here as well, so an exception while the message is shown cannot leave the
        ' form pinned on top.
        Form1.TopMost = False
        Return False
    End Function

    ''' <summary>
    ''' An angle of exactly zero draws straight text at the rectangle's top-left. Any other value,
    ''' negative included, rotates the text about the rectangle's centre. The GoTo sends a failed
    ''' straight draw to the single disposal of the cloned font.
    ''' </summary>
    Public Function addTextToBM(ByRef bm As Bitmap, sText As String, clr As Color, rectText As Rectangle, fntIn As Font, angle As Decimal) As Boolean
        Dim sText_OnImg As String = sText
        Try
            Dim rect_OnImg As Rectangle = rectText
            Dim fnt_OnImg As Font = fntIn.Clone
            If angle = 0 Then
                If Not addTextToBM(bm, sText_OnImg, clr, rect_OnImg, fnt_OnImg) Then GoTo LabelError
                fnt_OnImg.Dispose()
                Return True
            Else
                If addRotatedTextToBM(bm, sText_OnImg, clr, rect_OnImg, fntIn, angle) Then
                    fnt_OnImg.Dispose()
                    Return True
                End If
            End If
LabelError:
            fnt_OnImg.Dispose()
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Draws at rectText.Location only. The rectangle's size is not used, so the text is neither
    ''' wrapped nor clipped to it. The font is cloned, so the caller's Font stays usable after this
    ''' call disposes its own copy.
    ''' </summary>
    Public Function addTextToBM(ByRef bm As Bitmap, sText As String, clr As Color, rectText As Rectangle, fntIn As Font) As Boolean
        Try
            Dim fnt_OnImg As Font = fntIn.Clone
            Dim sldbr As SolidBrush = New SolidBrush(clr)
            Dim g As Graphics = Graphics.FromImage(bm)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality
            g.DrawString(sText, fnt_OnImg, sldbr, rectText.Location)
            g.Dispose()
            sldbr.Dispose()
            fnt_OnImg.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Rotates text about the centre of rectText. The origin is moved to that centre, the drawing
    ''' space is turned by angle degrees (clockwise on screen, because y grows downward), and the
    ''' string is drawn offset by half its measured size so its own centre lands on the origin.
    ''' Example: a 200x50 rectangle at (100,100) has centre (200,125). Text measuring 80x20 is then
    ''' drawn at (-40,-10) in the rotated space.
    ''' </summary>
    Public Function addRotatedTextToBM(ByRef bm As Bitmap, sText As String, clr As Color, rectText As Rectangle, fntIn As Font, angle As Decimal) As Boolean
        Try
            Dim fnt As Font = fntIn.Clone
            Dim sldbr As SolidBrush = New SolidBrush(clr)
            Dim g As Graphics = Graphics.FromImage(bm)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality
            Dim szText As New SizeF
            Dim ptf_Location As PointF : Dim ptf_Center As PointF
            szText = getTextSize(sText, fnt)
            ptf_Location = New PointF(-szText.Width * 0.5, -szText.Height * 0.5)
            ' The centre uses the rectangle's full size, so the rectangle only has to enclose the
            ' text, not match it.
            ptf_Center = New PointF(rectText.X + (rectText.Width * 0.5), rectText.Y + (rectText.Height * 0.5))
            g.CompositingQuality = CompositingQuality.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.SmoothingMode = SmoothingMode.HighQuality
            ' Translate must come before Rotate: in the other order the text would swing around
            ' the bitmap's top-left corner instead of its own centre.
            g.TranslateTransform(ptf_Center.X, ptf_Center.Y)
            g.RotateTransform(angle)
            g.DrawString(sText, fnt, sldbr, ptf_Location)
            g.Dispose()
            sldbr.Dispose()
            fnt.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Converts the measured SizeF to Integers by VB's implicit rounding. If measuring throws, it
    ''' falls back to 1x1.
    ''' </summary>
    Public Function getTextSize(sText As String, fntIn As Font) As Size
        Dim szText As Size = New Size(1, 1)
        Try
            Dim szfText As SizeF = getTextSizeF(sText, fntIn, 0)
            szText = New Size(szfText.Width, szfText.Height)
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return szText
    End Function


    ''' <summary>
    ''' Same as the two-argument overload, but returns the bounding box of the text turned by
    ''' degrees.
    ''' </summary>
    Public Function getTextSize(sText As String, fntIn As Font, degrees As Integer) As Size
        Dim szText As Size = New Size(1, 1)
        Try
            Dim szfText As SizeF = getTextSizeF(sText, fntIn, degrees)
            szText = New Size(szfText.Width, szfText.Height)
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return szText
    End Function

    ''' <summary>
    ''' MeasureString needs a Graphics, so a throwaway 300x300 bitmap supplies one; the bitmap's
    ''' size does not limit the measurement. A missing font returns a fixed 40x100 instead of
    ''' failing. A non-zero angle turns the straight text box into its rotated bounding box.
    ''' </summary>
    Public Function getTextSizeF(sText As String, fntIn As Font, degrees As Integer) As SizeF
        Dim szText As SizeF = New SizeF(1, 1)
        Try
            If fntIn Is Nothing Then
                Return New SizeF(40, 100)
            End If
            Dim fntImg As Font = fntIn.Clone
            Dim bmTemp As Bitmap = New Bitmap(300, 300)
            Dim g As Graphics = Graphics.FromImage(bmTemp)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality
            Dim sizeF_NonRotated As SizeF = g.MeasureString(sText, fntImg)
            If degrees <> 0 Then
                szText = getRotatedSize(sizeF_NonRotated, degrees)
            Else
                szText = sizeF_NonRotated
            End If
            g.Dispose()
            bmTemp.Dispose()
            fntImg.Dispose()
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return szText
    End Function

    ''' <summary>
    ''' Gives the bounding box of a w x h box turned by degrees: width = |h sin| + |w cos| and
    ''' height = |w sin| + |h cos|. Taking each term's absolute value keeps the result positive in
    ''' every quadrant. Example: 100x20 at 90 degrees gives 20x100; at 45 degrees both sides are
    ''' about 84.85.
    ''' </summary>
    Private Function getRotatedSize(szF As SizeF, degrees As Integer) As SizeF
        Try
            'Prepare the angle value in radians
            Dim angl As Double = degrees * (Math.PI / 180.0F)
            ' Calculate bitmap rotated size
            Dim height As Double = Math.Abs(szF.Width * Math.Sin(angl)) + Math.Abs(szF.Height * Math.Cos(angl))
            Dim width As Double = Math.Abs(szF.Height * Math.Sin(angl)) + Math.Abs(szF.Width * Math.Cos(angl))
            szF = New SizeF(width, height)
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return szF
    End Function

    ''' <summary>
    ''' Wraps the RotateImage call so callers get the same error reporting; the rotated bitmap comes
    ''' back through bmInOut.
    ''' </summary>
    Public Function rotateBM(ByRef bmInOut As Bitmap, iAngle As Integer) As Boolean
        Try
            If ri.rotateBM(bmInOut, iAngle) Then
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the pixels inside rect to the top-left of a new bitmap of rect's size. The source is
    ''' checked before the destination is disposed, so a rejected source leaves bmResult untouched.
    ''' </summary>
    Public Function cutRectFromBM(bmOriginal As Bitmap, ByRef bmResult As Bitmap, rect As Rectangle) As Boolean
        Try
            If arth.bmValidSize(bmOriginal) Then
                If bmResult IsNot Nothing Then
                    bmResult.Dispose()
                    bmResult = Nothing
                End If
                bmResult = New Bitmap(rect.Width, rect.Height)
                Dim gCut As Graphics = Graphics.FromImage(bmResult)
                gCut.DrawImage(bmOriginal, 0, 0, rect, GraphicsUnit.Pixel)
                gCut.Dispose()
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Replaces the target with a new bitmap of sz filled with clr. A zero or negative size makes
    ''' the Bitmap constructor throw; that is caught and returns False, with the target already
    ''' disposed and set to Nothing.
    ''' </summary>
    Public Function CreateColoredBitmap(ByRef bmColored As Bitmap, clr As Color, sz As Size) As Boolean
        Try
            If bmColored IsNot Nothing Then
                bmColored.Dispose()
                bmColored = Nothing
            End If
            bmColored = New Bitmap(sz.Width, sz.Height)
            Dim g As Graphics = Graphics.FromImage(bmColored)
            g.Clear(clr)
            g.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Builds a blank layer of sz whose pixels are all Color.Transparent, for drawing over another
    ''' image.
    ''' </summary>
    Public Function CreateTransparentBitmap(sz As Size, ByRef bmResult As Bitmap) As Boolean
        Try
            If CreateColoredBitmap(bmResult, Color.Transparent, sz) Then Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' bmCanvasPB.Size is read as an argument before CreateColoredBitmap disposes the bitmap, so
    ''' the canvas keeps its dimensions but loses its content. A Nothing bitmap throws when Size is
    ''' read and returns False.
    ''' </summary>
    Public Function createColoredBM(ByRef bmCanvasPB As Bitmap, clr As Color) As Boolean
        Try
            If CreateColoredBitmap(bmCanvasPB, clr, bmCanvasPB.Size) Then
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Draws onto a copy of bmCanvas returned in bmResult, so the canvas itself is never changed.
    ''' Only a positive angle takes the rotated path; zero or negative angles draw straight text at
    ''' the rectangle's top-left.
    ''' </summary>
    Public Function overlayInsetText(bmCanvas As Bitmap, fntIn As Font, sText As String, clr As Color, decDegrees As Decimal, ByRef bmResult As Bitmap, rectText As Rectangle) As Boolean
        Try
            Dim fntOnImg As Font = fntIn.Clone
            copyBM(bmCanvas, bmResult)
            If arth.bmValidSize(bmCanvas) Then
                If decDegrees > 0 Then
                    If addRotatedTextToBM(bmResult, sText, clr, rectText, fntOnImg, decDegrees) Then
                        fntOnImg.Dispose()
                        Return True
                    End If
                Else
                    If addTextToBM(bmResult, sText, clr, rectText, fntOnImg) Then
                        fntOnImg.Dispose()
                        Return True
                    End If
                End If
            End If
            fntOnImg.Dispose()
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Draws the inset straight onto bmCanvas, stretched to fill rectInset, so the canvas changes
    ''' in place; overlayInsetImage keeps the original instead. The inset's alpha is blended over
    ''' the canvas, which is how transparency set by editBMtransparency shows through.
    ''' </summary>
    Public Function addImageToCanvas(ByRef bmCanvas As Bitmap, ByRef bmInset As Bitmap, rectInset As Rectangle) As Boolean
        Try
            If arth.bmValidSize(bmCanvas) Then
                Dim g As Graphics = Graphics.FromImage(bmCanvas)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.TextRenderingHint = TextRenderingHint.AntiAlias
                g.CompositingQuality = CompositingQuality.HighQuality
                g.DrawImage(bmInset, rectInset)
                g.Dispose()
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does the same drawing as addImageToCanvas, but on a clone of bmCanvas. There is no size
    ''' check here, so a Nothing canvas throws at Clone; it then returns False with bmResult already
    ''' disposed and set to Nothing.
    ''' </summary>
    Public Function overlayInsetImage(bmCanvas As Bitmap, ByRef bmInset As Bitmap, ByRef bmResult As Bitmap, rectInset As Rectangle) As Boolean
        Try
            If bmResult IsNot Nothing Then
                bmResult.Dispose()
                bmResult = Nothing
            End If
            bmResult = bmCanvas.Clone
            Dim g As Graphics = Graphics.FromImage(bmResult)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality
            g.DrawImage(bmInset, rectInset)
            g.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' sngleTransparency is an opacity percentage. It is scaled by 0.01 into Matrix33, the alpha
    ''' multiplier of the colour matrix. So 100 keeps alpha as it is, 40 leaves each pixel with 40%
    ''' of its former alpha, and 0 makes the image invisible. A value of exactly 100 returns at once
    ''' with the bitmap unchanged.
    ''' </summary>
    Public Function editBMtransparency(ByRef bm As Bitmap, sngleTransparency As Single) As Boolean
        Try
            If sngleTransparency = 100 Then
                Return True
            End If
            If arth.bmValidSize(bm) Then
                Dim cm As ColorMatrix = New ColorMatrix
                ' Change last element of the color matrix
                Dim alphaValue As Single = sngleTransparency * 0.01
                cm.Matrix33 = alphaValue

                ' Prepare image attributes
                Dim imgAttributes As ImageAttributes = New ImageAttributes
                imgAttributes.SetColorMatrix(cm, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

                ' Draw modified image
                Dim bm2 As Bitmap = bm.Clone
                Dim sz As Size = bm2.Size
                Dim bmResult As Bitmap = New Bitmap(sz.Width, sz.Height)
                ' The original can be disposed here because the drawing reads from its clone, bm2.
                bm.Dispose()
                Dim g As Graphics = Graphics.FromImage(bmResult)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.TextRenderingHint = TextRenderingHint.AntiAlias
                g.CompositingQuality = CompositingQuality.HighQuality
                g.DrawImage(bm2,
                    New Rectangle(0, 0, sz.Width, sz.Height),
                    0, 0, sz.Width, sz.Height, GraphicsUnit.Pixel, imgAttributes)
                ' bm receives a clone of the result, so bmResult, bm2, the Graphics and the
                ' attributes can all be released on the next line.
                bm = bmResult.Clone
                g.Dispose() : bm2.Dispose() : bmResult.Dispose() : imgAttributes.Dispose()
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Changes the bitmap in place: the other overload builds the rounded copy, which is then
    ''' swapped into bmOriginal. Convert.ToInt32 rounds the percentage, so 0.4 becomes 0; anything
    ''' that rounds below 1 leaves the bitmap untouched and still counts as success. On failure the
    ''' GoTo skips the swap, so bmOriginal is kept.
    ''' </summary>
    Public Function roundCorners(ByRef bmOriginal As Bitmap, decCornersPercent As Decimal) As Boolean
        Try
            Dim iCorners As Integer = Convert.ToInt32(decCornersPercent)
            If iCorners < 1 Then
                Return True
            End If
            'Round corners
            If iCorners > 50 Then iCorners = 50
            Dim bmCorners As Bitmap = New Bitmap(1, 1)
            If Not roundCorners(bmOriginal, bmCorners, iCorners) Then GoTo errorRound
            bmOriginal.Dispose()
            bmOriginal = bmCorners.Clone
            bmCorners.Dispose()
            Return True
errorRound:
            bmCorners.Dispose()
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Shows Form1's wait cursor while drawing and restores it on both the success and the
    ''' exception path.
    ''' </summary>
    Public Function roundCorners(bmOriginal As Bitmap, ByRef bmRoundedCorners As Bitmap, decCornersPercent As Decimal) As Boolean
        Try
            Form1.Cursor = Cursors.WaitCursor

            Dim CornerDiameter As Integer = 0
            If bmOriginal.Width < bmOriginal.Height Then
                ' The diameter is twice the percentage of the shorter side, converted to Integer,
                ' so each corner radius equals that percentage. Example: a 400x300 image at 10
                ' percent gives 2 * 10 * 300 * 0.01 = 60, which is a 30 pixel radius.
                CornerDiameter = 2 * (Convert.ToDouble(decCornersPercent) * bmOriginal.Width) * 0.01
            Else
                CornerDiameter = 2 * (Convert.ToDouble(decCornersPercent) * bmOriginal.Height) * 0.01
            End If


            If bmRoundedCorners IsNot Nothing Then
                bmRoundedCorners.Dispose()
                bmRoundedCorners = Nothing
            End If
            bmRoundedCorners = New Bitmap(bmOriginal.Width, bmOriginal.Height)
            Dim g As Graphics = Graphics.FromImage(bmRoundedCorners)
            ' Anything outside the rounded shape keeps this transparent fill, which is what makes
            ' the corners see-through.
            g.Clear(Color.Transparent)

            g.SmoothingMode = SmoothingMode.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality

            ' The brush tiles the original from (0,0), and the target is the same size, so each
            ' pixel inside the path maps one-to-one to the source.
            Dim br As TextureBrush = New TextureBrush(bmOriginal)


            Dim path As GraphicsPath = New GraphicsPath()
            ' Adds the four arcs clockwise from the top-left. The open figure joins each arc to
            ' the next with a straight edge, and FillPath closes it, giving one rounded rectangle.
            path.AddArc(0, 0, CornerDiameter, CornerDiameter, 180, 90)
            path.AddArc(0 + bmRoundedCorners.Width - CornerDiameter, 0,
           CornerDiameter, CornerDiameter, 270, 90)
            path.AddArc(0 + bmRoundedCorners.Width - CornerDiameter, 0 +
           bmRoundedCorners.Height - CornerDiameter, CornerDiameter,
           CornerDiameter, 0, 90)
            path.AddArc(0, 0 + bmRoundedCorners.Height -
           CornerDiameter,
           CornerDiameter, CornerDiameter, 90, 90)
            g.FillPath(br, path)
            path.Dispose() : g.Dispose() : br.Dispose()
            Form1.Cursor = Cursors.Default
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
            Form1.Cursor = Cursors.Default
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each sum is rounded to Integer: height = |w sin| + |h cos| and width = |h sin| + |w cos|.
    ''' Example: 100x20 at 90 degrees gives width 20 and height 100.
    ''' </summary>
    Public Function getRotatedSize(sz As Size, degrees As Decimal) As Size
        Dim rSz As Size = sz
        Try
            'Prepare the angle value in radians
            Dim angle As Double = degrees * (Math.PI / 180.0F)
            ' Calculate bitmap rotated size
            Dim m_height As Integer = Math.Abs(sz.Width * Math.Sin(angle)) + Math.Abs(sz.Height * Math.Cos(angle))
            Dim m_width As Integer = Math.Abs(sz.Height * Math.Sin(angle)) + Math.Abs(sz.Width * Math.Cos(angle))
            rSz = New Size(m_width, m_height)
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return rSz
    End Function

    ''' <summary>
    ''' Resizes first and then applies the opacity percentage to the resized copy, so the
    ''' colour-matrix pass runs on the smaller image and bmOriginal is never changed. A zero or
    ''' negative width in szResized gives an unscaled clone.
    ''' </summary>
    Public Function copyBMwithTransparency(bmOriginal As Bitmap, ByRef bmResized As Bitmap, szResized As Size, decTransparency As Decimal) As Boolean
        Try
            If copyBM(bmOriginal, bmResized, szResized) Then
                Dim fTrans As Single = decTransparency * 1.0
                If editBMtransparency(bmResized, fTrans) Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Gives the same result as CreateColoredBitmap: the old canvas is disposed and replaced by a
    ''' new bitmap of sz cleared to clr.
    ''' </summary>
    Public Function getColorCanvas(ByRef bmCanvas As Bitmap, sz As Size, clr As Color) As Boolean
        Try
            If bmCanvas IsNot Nothing Then
                bmCanvas.Dispose()
                bmCanvas = Nothing
            End If
            bmCanvas = New Bitmap(sz.Width, sz.Height)
            Dim g As Graphics = Graphics.FromImage(bmCanvas)
            g.Clear(clr)
            g.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Makes a full-size clone. The source is checked before the destination is disposed, so a
    ''' rejected source leaves bmCopy untouched, and the clone is checked again before True is
    ''' returned.
    ''' </summary>
    Public Function copyBM(bmOriginal As Bitmap, ByRef bmCopy As Bitmap) As Boolean
        Try
            If arth.bmValidSize(bmOriginal) Then
                If bmCopy IsNot Nothing Then
                    bmCopy.Dispose()
                    bmCopy = Nothing
                End If
                bmCopy = bmOriginal.Clone
                If arth.bmValidSize(bmCopy) Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Resizes to whatever size arth.getLargestSize returns for the container szPB and the source
    ''' size, passing bScaleUp through unchanged.
    ''' </summary>
    Public Function copyBMtoFit(bmOriginal As Bitmap, ByRef bmCopy As Bitmap, szPB As Size, Optional bScaleUp As Boolean = False) As Boolean
        Try
            If bmOriginal Is Nothing = False Then
                If arth.bmValidSize(bmOriginal) Then
                    Dim szToFit As Size = arth.getLargestSize(szPB, bmOriginal.Size, bScaleUp) 'Get the largest we can make the inset Bitmap file
                    If copyBM(bmOriginal, bmCopy, szToFit) Then
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Multiplies both sides by dblRatio and rounds to Integer. Example: 1920x1080 at 0.25 gives
    ''' 480x270. A ratio small enough to round the width to 0 makes the sized overload return an
    ''' unscaled clone.
    ''' </summary>
    Public Function copyBM(bmOriginal As Bitmap, ByRef bmCopy As Bitmap, dblRatio As Double) As Boolean
        Try
            If bmOriginal Is Nothing = False Then
                If arth.bmValidSize(bmOriginal) Then
                    Dim szReduced As New Size(bmOriginal.Width * dblRatio, bmOriginal.Height * dblRatio)
                    If copyBM(bmOriginal, bmCopy, szReduced) Then
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' A width below 1 means no target size, so a plain clone is returned. Otherwise the
    ''' Bitmap(Image, Size) constructor resamples the whole source to sz, ignoring its aspect ratio.
    ''' </summary>
    Public Function copyBM(bmOriginal As Bitmap, ByRef bmCopy As Bitmap, sz As Size) As Boolean
        Try
            If bmOriginal Is Nothing = False Then
                If arth.bmValidSize(bmOriginal) Then
                    If bmCopy IsNot Nothing Then
                        bmCopy.Dispose()
                    End If
                    If sz.Width < 1 Then
                        bmCopy = bmOriginal.Clone
                        Return True
                    End If
                    bmCopy = New Bitmap(bmOriginal, sz)
                    Return True
                End If
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Scales the rectangle and the bitmap by the same ratio from arth.getRatioBMs. Scaling both
    ''' together keeps the rectangle on the same spot of the scaled image. Example: at ratio 0.5, a
    ''' 200x100 box at (400,300) becomes 100x50 at (200,150). Returns the ratio on success and -1 on
    ''' failure. rectPB is written before the copy, so it changes even when -1 is returned.
    ''' </summary>
    Public Function resizeRectFontBM(bmOriginal As Bitmap, rectOriginal As Rectangle, snglFontOriginal As Single, ByRef bmPB As Bitmap, ByRef rectPB As Rectangle, ByRef snglFontPB As Single, szContainer As Size) As Double
        Try
            Dim dblRatio As Double = arth.getRatioBMs(bmOriginal.Size, szContainer)
            snglFontPB = dblRatio * snglFontOriginal
            rectPB.Location = New Point(rectOriginal.X * dblRatio, rectOriginal.Y * dblRatio)
            rectPB.Size = New Size(rectOriginal.Width * dblRatio, rectOriginal.Height * dblRatio)
            If copyBM(bmOriginal, bmPB, dblRatio) Then
                Return dblRatio
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Copies rect into a new bitmap at 1:1 scale. Width and height are capped at the canvas size,
    ''' but X and Y are not moved, so part of the result can fall outside the canvas and stay
    ''' transparent. Example: on a 500x400 canvas, rect (300,0,800,200) becomes 500x200, and only
    ''' its left 200 columns receive pixels.
    ''' </summary>
    Public Function getRectFromCanvas(bmCanvas As Bitmap, rect As Rectangle, ByRef bmResult As Bitmap) As Boolean
        Try
            If bmResult IsNot Nothing Then
                bmResult.Dispose()
                bmResult = Nothing
            End If
            If rect.Width > bmCanvas.Width Then rect.Width = bmCanvas.Width
            If rect.Height > bmCanvas.Height Then rect.Height = bmCanvas.Height
            bmResult = New Bitmap(rect.Width, rect.Height)
            Dim rectDest As New Rectangle(0, 0, rect.Width, rect.Height)
            Dim g As Graphics = Graphics.FromImage(bmResult)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.CompositingQuality = CompositingQuality.HighQuality
            g.DrawImage(bmCanvas, rectDest, rect, GraphicsUnit.Pixel)
            g.Dispose()
            Return True
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

End Class
