''' <summary>
''' The settings of one text watermark. Each setting is kept once, as the str* string that
''' getTextData saves and setTextData loads; the typed members named after Form1's controls read
''' and write those same strings, so the two views never disagree. CanvasSize, TextSize and the
''' Edit* flags are working values and are not saved.
''' </summary>
Public Class TextElementData
    ''' <summary>
    ''' Turns SampleFont into the text kept in strfntFontSample and back again; one converter does
    ''' both directions, so a string it wrote reads back as an equal font.
    ''' </summary>
    Private ReadOnly cvt As New FontConverter
    ''' <summary>
    ''' Converts the two colour settings to and from their saved strings; the Pnl* colour properties
    ''' go through it on every read and write.
    ''' </summary>
    Private ReadOnly clrCtrl As New ColorControl
    ''' <summary>
    ''' The font last built or set; SampleFont owns it and disposes it when replacing it.
    ''' </summary>
    Private fntSample As Font
    ''' <summary>
    ''' The strfntFontSample text that fntSample was made from; when the two differ, the next
    ''' SampleFont read rebuilds the font.
    ''' </summary>
    Private sFontOfSample As String = ""

    ''' <summary>
    ''' Flag settings hold "TRUE" or "FALSE"; the getters upper-case before comparing, so a loaded
    ''' "true" also reads as set and any other text reads as clear.
    ''' </summary>
    Public strCBoutlineText As String = "FALSE"
    Public strCBShowTextWM As String = "TRUE"
    Public strCBTextFillWaterMark As String = "FALSE"
    Public strCBTextOutlineColor As String = "FALSE"
    Public strCmbBxSavedWaterMark As String = ""
    ''' <summary>
    ''' Holds an integer as text; CmbBxTextHeightWidth reads it with CInt, which throws if the
    ''' loaded string is not a whole number.
    ''' </summary>
    Public strCmbBxTextHeightWidth As String = "0"
    ''' <summary>
    ''' Number settings are written with Decimal.ToString and read with CDec, both in the current
    ''' culture; text that is not a number makes the getter throw.
    ''' </summary>
    Public strNUDtextBlackWhiteThreshold As String = "50"
    Public strNUDtextDegrees As String = "0"
    Public strTextLeft As String = "5"
    Public strTextRight As String = "-1"
    Public strTextDown As String = "5"
    Public strTextUp As String = "-1"
    Public strNUDtextFillLineSpacing As String = "0"
    Public strNUDtextFillRepeatLines As String = "1"
    Public strNUDTextOutlineCorners As String = "0"
    Public strNUDtextSizePercent As String = "20"
    Public strNUDtextTransparency As String = "100"
    Public strPnlFixedTextColor As String = "255;0;0;255"
    Public strPnlTextOutlineColor As String = "255;0;128;0"
    Public strRBblackWhiteTextColor As String = "FALSE"
    Public strRBcontrastTextColor As String = "TRUE"
    Public strRBfixedTextColor As String = "FALSE"
    Public strTBtextWMname As String = ""
    Public strTBwaterMarkText As String = ""
    ''' <summary>
    ''' Empty until the constructor assigns SampleFont, which fills it from the cloned default font.
    ''' </summary>
    Public strfntFontSample As String = ""

    ''' <summary>
    ''' Starts at the 10x10 MinimumImageSize; Size is a value type, so this is a copy and changing
    ''' it leaves the global alone.
    ''' </summary>
    Public CanvasSize As Size = MinimumImageSize
    Public TextSize As New Size(1, 1)
    Public EditString As Boolean = True
    Public EditSize As Boolean = True
    Public EditLocation As Boolean = True
    Public EditColor As Boolean = True

    ''' <summary>
    ''' The text is taken from the box once, so later edits to that box do not reach this object.
    ''' The default font is cloned so that disposing this object's font leaves the caller's font
    ''' usable.
    ''' </summary>
    Public Sub New(tbWaterMark As TextBox, fntDefault As Font)
        TBwaterMarkText = tbWaterMark.Text
        SampleFont = CType(fntDefault.Clone, Font)
    End Sub

    ''' <summary>
    ''' Frees the cached font and clears it, so the next SampleFont read rebuilds it from
    ''' strfntFontSample; the settings strings are untouched.
    ''' </summary>
    Public Sub Dispose()
        If fntSample IsNot Nothing Then fntSample.Dispose()
        fntSample = Nothing
    End Sub

    ''' <summary>
    ''' Gives the exact upper-case text that the flag getters test for.
    ''' </summary>
    Private Shared Function flagText(bValue As Boolean) As String
        If bValue Then Return "TRUE"
        Return "FALSE"
    End Function

    Public Property CBoutlineText As Boolean
        Get
            Return strCBoutlineText.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strCBoutlineText = flagText(value)
        End Set
    End Property
    Public Property CBShowTextWM As Boolean
        Get
            Return strCBShowTextWM.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strCBShowTextWM = flagText(value)
        End Set
    End Property
    Public Property CBTextFillWaterMark As Boolean
        Get
            Return strCBTextFillWaterMark.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strCBTextFillWaterMark = flagText(value)
        End Set
    End Property
    Public Property CBTextOutlineColor As Boolean
        Get
            Return strCBTextOutlineColor.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strCBTextOutlineColor = flagText(value)
        End Set
    End Property
    Public Property RBfixedTextColor As Boolean
        Get
            Return strRBfixedTextColor.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strRBfixedTextColor = flagText(value)
        End Set
    End Property
    Public Property RBcontrastTextColor As Boolean
        Get
            Return strRBcontrastTextColor.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strRBcontrastTextColor = flagText(value)
        End Set
    End Property
    Public Property RBblackWhiteTextColor As Boolean
        Get
            Return strRBblackWhiteTextColor.ToUpper = "TRUE"
        End Get
        Set(value As Boolean)
            strRBblackWhiteTextColor = flagText(value)
        End Set
    End Property

    ''' <summary>
    ''' Each number property parses its string afresh on every read, so a value loaded into the str*
    ''' field shows at once; for example, setting 45 stores "45" and the next read returns 45.
    ''' </summary>
    Public Property NUDtextDegrees As Decimal
        Get
            Return CDec(strNUDtextDegrees)
        End Get
        Set(value As Decimal)
            strNUDtextDegrees = value.ToString
        End Set
    End Property
    Public Property NUDtextSizePercent As Decimal
        Get
            Return CDec(strNUDtextSizePercent)
        End Get
        Set(value As Decimal)
            strNUDtextSizePercent = value.ToString
        End Set
    End Property
    Public Property NUDtextTransparency As Decimal
        Get
            Return CDec(strNUDtextTransparency)
        End Get
        Set(value As Decimal)
            strNUDtextTransparency = value.ToString
        End Set
    End Property
    Public Property NUDtextBlackWhiteThreshold As Decimal
        Get
            Return CDec(strNUDtextBlackWhiteThreshold)
        End Get
        Set(value As Decimal)
            strNUDtextBlackWhiteThreshold = value.ToString
        End Set
    End Property
    Public Property NUDtextFillLineSpacing As Decimal
        Get
            Return CDec(strNUDtextFillLineSpacing)
        End Get
        Set(value As Decimal)
            strNUDtextFillLineSpacing = value.ToString
        End Set
    End Property
    Public Property NUDtextFillRepeatLines As Decimal
        Get
            Return CDec(strNUDtextFillRepeatLines)
        End Get
        Set(value As Decimal)
            strNUDtextFillRepeatLines = value.ToString
        End Set
    End Property
    Public Property NUDTextOutlineCorners As Decimal
        Get
            Return CDec(strNUDTextOutlineCorners)
        End Get
        Set(value As Decimal)
            strNUDTextOutlineCorners = value.ToString
        End Set
    End Property
    Public Property NUDTextLeft As Decimal
        Get
            Return CDec(strTextLeft)
        End Get
        Set(value As Decimal)
            strTextLeft = value.ToString
        End Set
    End Property
    Public Property NUDTextRight As Decimal
        Get
            Return CDec(strTextRight)
        End Get
        Set(value As Decimal)
            strTextRight = value.ToString
        End Set
    End Property
    Public Property NUDTextUp As Decimal
        Get
            Return CDec(strTextUp)
        End Get
        Set(value As Decimal)
            strTextUp = value.ToString
        End Set
    End Property
    Public Property NUDTextDown As Decimal
        Get
            Return CDec(strTextDown)
        End Get
        Set(value As Decimal)
            strTextDown = value.ToString
        End Set
    End Property

    Public Property CmbBxTextHeightWidth As Integer
        Get
            Return CInt(strCmbBxTextHeightWidth)
        End Get
        Set(value As Integer)
            strCmbBxTextHeightWidth = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Each read makes a new Color from the string, so changing a returned Color does not change
    ''' the setting; it must be assigned back.
    ''' </summary>
    Public Property PnlFixedTextColor As Color
        Get
            Return clrCtrl.getColorFromString(strPnlFixedTextColor)
        End Get
        Set(value As Color)
            strPnlFixedTextColor = clrCtrl.setStringFromColor(value)
        End Set
    End Property
    Public Property PnlTextOutlineColor As Color
        Get
            Return clrCtrl.getColorFromString(strPnlTextOutlineColor)
        End Get
        Set(value As Color)
            strPnlTextOutlineColor = clrCtrl.setStringFromColor(value)
        End Set
    End Property

    Public Property TBwaterMarkText As String
        Get
            Return strTBwaterMarkText
        End Get
        Set(value As String)
            strTBwaterMarkText = value
        End Set
    End Property
    Public Property TBtextWMname As String
        Get
            Return strTBtextWMname
        End Get
        Set(value As String)
            strTBtextWMname = value
        End Set
    End Property

    ''' <summary>
    ''' The font is rebuilt from strfntFontSample whenever that string has changed since the last
    ''' read, so a font loaded by setTextData and one set here are the same setting.
    ''' </summary>
    Public Property SampleFont As Font
        Get
            ' Rebuilds when nothing is cached or when strfntFontSample was replaced, for example
            ' by loading saved settings; an unchanged string keeps returning the same Font
            ' instance.
            If fntSample Is Nothing OrElse sFontOfSample <> strfntFontSample Then
                ' The new font is made before the old one is freed, so if the string cannot be
                ' converted, the exception leaves the cached font in place.
                Dim fntNew As Font = CType(cvt.ConvertFromString(strfntFontSample), Font)
                ' Frees the old font; a caller still holding a Font from an earlier read now holds
                ' a disposed one, so read SampleFont again after a change.
                Dispose()
                fntSample = fntNew
                sFontOfSample = strfntFontSample
            End If
            Return fntSample
        End Get
        Set(value As Font)
            ' Assigning the font already held must not dispose it, because that is the one being
            ' kept; any other font frees the old one, and the assigned font becomes this object's
            ' to dispose.
            If value IsNot fntSample Then Dispose()
            fntSample = value
            ' The string and its marker are set together, so the next read finds them equal and
            ' returns this very font instead of rebuilding it.
            strfntFontSample = cvt.ConvertToString(value)
            sFontOfSample = strfntFontSample
        End Set
    End Property
End Class
