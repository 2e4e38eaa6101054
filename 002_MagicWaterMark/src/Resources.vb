' Supplies both resource pictures as blank 40x40 bitmaps; every read builds a new one, so each
' caller owns and disposes its own copy.
Namespace My.Resources
    ''' <summary>
    ''' The program's pictures, as blank placeholders.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property MagicWaterMark As Bitmap
            Get
                Return New Bitmap(40, 40)
            End Get
        End Property
        Friend ReadOnly Property colourmagic_40x40 As Bitmap
            Get
                Return New Bitmap(40, 40)
            End Get
        End Property
    End Module
End Namespace
