''' <summary>
''' Rotates a bitmap by a whole number of degrees onto a new transparent bitmap just large enough to
''' hold it. getCorners centres the four corners on the origin, rotates them, shifts them to
''' non-negative coordinates and creates the output bitmap at the bounding size. The two-bitmap
''' rotateBM then draws the image into three of those corners. The one-bitmap rotateBM wraps that
''' call and swaps the caller's bitmap for the rotated one.
''' </summary>
Public Class RotateImage

    '' Function name: RotateBM
    '' Description: Rotate a bitmap (supplied as a ref param
    '' the original will be disposed and replaced with the rotated version

    '' param ref bmInOut as a bitmap
    '' param iAngle the angle in degrees to rotate
    Public Function rotateBM(ByRef bmInOut As Drawing.Bitmap, iAngle As Integer) As Boolean
        Try
            ' This bitmap only fills the slot: the inner rotateBM disposes it and, through its
            ' ByRef parameter, replaces it with a bitmap of the rotated size.
            Dim bmOut As New Bitmap(1, 1)
            If rotateBM(bmInOut, bmOut, iAngle) Then ''not smart if rotate failed
                bmInOut.Dispose()
                ' The caller's variable is repointed to a copy of the result, so any other
                ' reference to the old bitmap now holds a disposed object.
                bmInOut = bmOut.Clone
                bmOut.Dispose()
                Return True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return False
    End Function

    '' Function name: rotateBM
    '' Description: The original bitmap bmOriginal is rotate through a given angle
    '' the bmRotated is supplied as a param so it can
    '' be disposed and reused although it will be disposed
    '' if not set to Nothing

    '' param bmOriginal as a bitmap
    '' param ref bmRotated as bitmap as an out with rotated bitmap
    '' param iAngle the angle in degrees to rotate
    Public Function rotateBM(ByRef bmOriginal As Drawing.Bitmap, ByRef bmRotated As Drawing.Bitmap, iAngle As Integer) As Boolean
        Dim bOK As Boolean = False
        Try
            If bmOriginal IsNot Nothing Then ''do we have an original bitmap
                ' The copy is taken before bmRotated is disposed, and the drawing reads only from
                ' the copy.
                Dim bmTempOriginal As New Bitmap(bmOriginal) ''yes copy it
                If bmRotated IsNot Nothing Then bmRotated.Dispose() ''delete ready for rotated versions

                '' generate the start, end and mid points of the 3 sides of the bitmap
                Dim ptSMETriangle() As Point = getCorners(bmOriginal.Size, iAngle, bmRotated)

                '' Make the array into a parallelogram.
                ReDim Preserve ptSMETriangle(2)

                '' Draw the result onto the output bitmap.
                Dim gr_rotated As Graphics = Graphics.FromImage(bmRotated)
                With gr_rotated
                    ' Parts of the bounding box outside the rotated picture stay transparent.
                    .Clear(Color.Transparent)
                    ' DrawImage with three points maps the source upper-left, upper-right and
                    ' lower-left corners onto them and infers the fourth corner, which is why only
                    ' the first three points from getCorners are kept.
                    .DrawImage(bmTempOriginal, ptSMETriangle)
                    gr_rotated.Dispose()
                End With
                bmTempOriginal.Dispose() ''free the original
                bOK = True
            End If
        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return bOK
    End Function

    '' Function name: getCorners
    '' Description: Given a size and angle get the 4 corner points of the rotated
    '' original

    '' param sz as a structure of the size of the original bitmap
    '' param iAngle the angle in degrees to rotate
    '' param bmRotated as an out bitmap
    '' return as a collection of points of the start, end and mid point of the
    '' 3 sides so that it can be DrawPath as the destination parallelogram
    '' in the DrawImage method.

    Private Function getCorners(sz As Drawing.Size, iAngle As Integer, ByRef bmRotated As Bitmap) As Drawing.Point()
        Dim ptRotxy As Drawing.Point()
        Try
            Dim fWidth As Single = sz.Width
            Dim fHeight As Single = sz.Height

            ''Make an array of points that define the corners of the original image
            ptRotxy = New Point() {
                New Point(0, 0),
                New Point(fWidth, 0),
                New Point(0, fHeight),
                New Point(fWidth, fHeight)
            }

            ''Translate to center the bounding box at the origin.
            Dim cx As Single = fWidth / 2
            Dim cy As Single = fHeight / 2
            ' Centring first makes the rotation turn about the middle of the image rather than its
            ' top-left corner.
            For i As Long = 0 To 3
                ptRotxy(i).X -= cx
                ptRotxy(i).Y -= cy
            Next i

            ' Negating the angle makes a positive iAngle turn the picture clockwise on screen,
            ' where Y grows downwards.
            iAngle = -iAngle  '' rotate the image the other way
            '' Rotate.
            Dim theta As Single = iAngle * Math.PI / 180.0  '' Math uses radians.
            Dim sin_theta As Single = CSng(Math.Sin(theta))
            Dim cos_theta As Single = CSng(Math.Cos(theta))
            Dim X As Single
            Dim Y As Single
            For i As Long = 0 To 3
                X = ptRotxy(i).X
                Y = ptRotxy(i).Y
                ' Corners are Points, so each rotated coordinate is rounded to a whole pixel.
                ptRotxy(i).X = CInt(X * cos_theta + Y * sin_theta)
                ptRotxy(i).Y = CInt(-X * sin_theta + Y * cos_theta)
            Next i

            '' Translate so X >= 0, Y >= 0 for all corners.
            Dim xmin As Single = ptRotxy(0).X
            ' Because the corners were rotated about the centre, they sit symmetrically around the
            ' origin. So -2 times these minimums gives the full bounding width and height used for
            ' the output bitmap.
            Dim ymin As Single = ptRotxy(0).Y
            For i As Long = 1 To 3
                If xmin > ptRotxy(i).X Then xmin = ptRotxy(i).X
                If ymin > ptRotxy(i).Y Then ymin = ptRotxy(i).Y
            Next i
            ' Example: a 100 by 50 image at 90 degrees has centred corners (-50,-25), (50,-25),
            ' (-50,25) and (50,25), which rotate to (25,-50), (25,50), (-25,-50) and (-25,50).
            ' xmin is -25 and ymin is -50, so the shift gives (50,0), (50,100), (0,0) and (0,100)
            ' on a 50 by 100 bitmap, and the top edge now runs down the right side.
            For i As Long = 0 To 3
                ptRotxy(i).X -= xmin
                ptRotxy(i).Y -= ymin
            Next i

            ''Create the output Bitmap.
            bmRotated = New Bitmap(CInt(-2 * xmin),
                    CInt(-2 * ymin))
            ''end the getPoint function which call is getCorners
            Return ptRotxy

        Catch ex As Exception
            Globals.Errors.addError(ex)
        End Try
        Return Nothing
    End Function

End Class
