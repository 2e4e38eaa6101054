Imports System.Drawing
Imports System.Drawing.Imaging
''' <summary>
''' Turns a bitmap upright by reading its EXIF orientation tag (property id 274) and applying the
''' matching rotate/flip to a clone.
''' </summary>
Public Class CorrectImageOrientation

#Region "Enums"
    Private Enum ExifOrientations As Byte
        Unknown = 0
        TopLeft = 1
        TopRight = 2
        BottomRight = 3
        BottomLeft = 4
        LeftTop = 5
        RightTop = 6
        RightBottom = 7
        LeftBottom = 8
    End Enum
#End Region


    'http://stackoverflow.com/questions/9835757/how-to-draw-an-image-in-correct-orientation-based-on-exif-orientation-tag-witho


    Private Const OrientationId As Integer = 274

    ''' <summary>
    ''' Returns True when no change is needed or the transform succeeded, and False only when an
    ''' exception was caught and logged to Globals.Errors. On success the ByRef bmIn is disposed and
    ''' replaced with a new clone, so any other reference the caller held to the old bitmap points
    ''' at a disposed object.
    ''' </summary>
    Public Function correctOrientation(ByRef bmIn As Bitmap) As Boolean

        Dim bResult As Boolean = False

        Try
            ' The transform runs on a clone, so if RotateFlip throws, bmIn is still intact.
            Dim bmTemp As Bitmap = bmIn.Clone()

            Select Case ImageOrientation(bmTemp)

                Case ExifOrientations.TopRight
                    bmTemp.RotateFlip(RotateFlipType.Rotate180FlipY)

                Case ExifOrientations.BottomRight
                    bmTemp.RotateFlip(RotateFlipType.Rotate180FlipNone)

                Case ExifOrientations.BottomLeft
                    bmTemp.RotateFlip(RotateFlipType.Rotate180FlipX)

                Case ExifOrientations.LeftTop
                    bmTemp.RotateFlip(RotateFlipType.Rotate90FlipX)

                Case ExifOrientations.RightTop
                    bmTemp.RotateFlip(RotateFlipType.Rotate90FlipNone)

                Case ExifOrientations.RightBottom
                    bmTemp.RotateFlip(RotateFlipType.Rotate270FlipX)

                Case ExifOrientations.LeftBottom
                    bmTemp.RotateFlip(RotateFlipType.Rotate270FlipNone)

                ' Unknown, TopLeft and any tag value outside 1-8 land here: the clone is discarded
                ' and bmIn is returned unchanged.
                Case Else
                    'do nothing
                    bmTemp.Dispose()

                    Return True 'no need to rotate nor flip

            End Select

            ' The original is disposed only after the transform has succeeded on the clone.
            bmIn.Dispose()

            bmIn = bmTemp
            bResult = True

        Catch ex As Exception

            Globals.Errors.addError(ex)

        End Try

        Return bResult

    End Function
    ''' <summary>
    ''' Returns Unknown when the image carries no orientation tag. Otherwise only the first byte of
    ''' the tag's raw value is cast to the enum.
    ''' </summary>
    Private Function ImageOrientation(img As Image) As ExifOrientations

        If Array.IndexOf(img.PropertyIdList, OrientationId) < 0 Then
            Return ExifOrientations.Unknown
        End If

        Dim item As PropertyItem

        item = img.GetPropertyItem(OrientationId)

        Return CType(item.Value(0), ExifOrientations)

    End Function

End Class
