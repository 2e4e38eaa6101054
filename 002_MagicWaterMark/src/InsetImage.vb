Imports System.Drawing.Imaging
Imports System.Windows.Forms

''' <summary>
''' Holds one picture inset's settings as strings and turns them into a sized bitmap and a pixel
''' position on a canvas. Settings arrive either as an 11-field ItemBreak-delimited string or, for a
''' bare file name, from the main window's controls, and they can be written back to those controls.
''' Rendering runs as a fixed chain: CheckOrientation copies the loaded file into bmOriented and
''' applies rounded corners and rotation, CheckSize scales that into bmInsetSized with transparency,
''' and CheckLocation turns the edge percentages into a pixel point. Three edit flags gate the
''' chain, and each stage raises the next stage's flag, so property setters only mark work and the
''' Check calls do it. Dragging goes through getMouseMovedRectangle and updateMouseMovedLocation,
''' which turn a pixel point back into percentages.
''' </summary>
Public Class InsetImage
    Private sBMfileName As String = ""
    ''' <summary>
    ''' bmFile is the picture as loaded, bmOriented its cornered and rotated copy, and bmInsetSized
    ''' the scaled, transparent copy that is drawn; the 1x1 starting bitmaps keep them non-null
    ''' before the first load.
    ''' </summary>
    Private bmFile As Bitmap = New Bitmap(1, 1)
    Public bmOriented As Bitmap = New Bitmap(1, 1)
    Public bmInsetSized As Bitmap = New Bitmap(1, 1)
    Private pbOriented As PictureBox
    Private LblBusyOrienting As Label
    ''' <summary>
    ''' Edge offsets are stored as percent-of-canvas strings. "-1" marks a side as unused, and both
    ''' sides of one axis at "-1" centres the inset on that axis.
    ''' </summary>
    Public sLeft As String = "0"
    Public sRight As String = "-1"
    Public sDown As String = "0"
    Public sUp As String = "-1"
    Private sCorners As String = "0"
    Private sAngle As String = "0"
    Private sSizePercent As String = "25"
    ''' <summary>
    ''' 0 sizes by width, 1 by height, 2 picks whichever scale is smaller so the inset fits both.
    ''' </summary>
    Private sHeightWidth As String = "2"
    Private sTransparency As String = "100"
    Public sUseInset As String = "TRUE"
    Private rectLocationClamp As Rectangle = New Rectangle(0, 0, 1, 1)
    Private szCanvas As Size = New Size(1, 1)
    ''' <summary>
    ''' All three flags start True so the first pass through the Check chain computes everything.
    ''' </summary>
    Private bEditLocation As Boolean = True
    Private bEditOrientation As Boolean = True
    Private bEditResize As Boolean = True
    Private bEditSize As Boolean = True
    Private ptLocation As Point = New Point(0, 0)
    ''' <summary>
    ''' Added to ptLocation by InsetLocation while a drag is in progress.
    ''' </summary>
    Private ptLocationOffset As Point = New Point(0, 0)
    Private szInset As Size = New Size(1, 1)

    ' Constructors
    Public Sub New(sData As String, ByRef PBorntd As PictureBox, ByRef lblOrienting As Label, iInsetNo As Integer, bForm1Sync As Boolean)
        Try
            pbOriented = PBorntd
            LblBusyOrienting = lblOrienting
            ' Settings are loaded first because CheckOrientation reads Corners and Angle, and
            ' EditOrientation starts True so orientation runs once here.
            UpdateAllInsetData(sData, iInsetNo)

            ' If the file fails to open, orientation is skipped and bmOriented stays 1x1.
            If bmpFns.openImageBM(FileName, bmFile, True) Then CheckOrientation()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ' Methods
    Public Sub dispose()
        ' Each bitmap is released and cleared, so a repeated call skips whatever is already gone.
        Try
            If bmFile IsNot Nothing Then
                bmFile.Dispose()
                bmFile = Nothing
            End If

            If bmOriented IsNot Nothing Then
                bmOriented.Dispose()
                bmOriented = Nothing
            End If

            If bmInsetSized IsNot Nothing Then
                bmInsetSized.Dispose()
                bmInsetSized = Nothing
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Size must be checked before location, because CheckSize sets szInset and raises
    ''' EditLocation, which CheckLocation then consumes.
    ''' </summary>
    Public Sub Selected(NewCanvasSize As Size)
        Try
            pbOriented.Image = Nothing  ' Remove old Image in case current image is invalid.
            If arth.bmValidSize(bmOriented) Then pbOriented.Image = bmOriented

            CanvasSize = NewCanvasSize  ' This forces the next update.
            EditSize = True ' Forces the next Check.
            CheckSize()
            CheckLocation()
            setForm1CharacteristicValues()
            setForm1InsetLocationValues()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' getForm1CharacteristicValues runs its setters, which raise edit flags. The assignments after
    ''' it overwrite those flags, so the caller's booleans decide, except that a changed canvas size
    ''' raises EditSize again.
    ''' </summary>
    Public Sub ChangeInsetValues(bUse As Boolean, szNewCanvas As Size, Optional bOrientationChanged As Boolean = False, Optional bSizeChanged As Boolean = False, Optional bLocationChanged As Boolean = False)
        Try
            UseInset = bUse
            getForm1CharacteristicValues()
            EditOrientation = bOrientationChanged
            EditSize = bSizeChanged
            CanvasSize = szNewCanvas
            EditLocation = bLocationChanged
            ' Order matters: each Check clears its own flag and raises the next, so an orientation
            ' change reaches size, and a size change reaches location, in one pass.
            CheckOrientation()
            CheckSize()
            CheckLocation(True)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A canvas of a new size raises EditSize through CanvasSize, which cascades into a new
    ''' location before the bitmap is drawn.
    ''' </summary>
    Public Sub AddInsetToCanvas(ByRef bmCanvas As Bitmap)
        Try
            CanvasSize = bmCanvas.Size
            CheckSize()
            CheckLocation()
            bmpFns.addImageToCanvas(bmCanvas, bmInsetSized, InsetRectangle)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Commits a drag. The clamped end point becomes the base location and the offset is cleared so
    ''' InsetRectangle reflects it. The position is then written to the controls as percentages and
    ''' read back into the offset strings.
    ''' </summary>
    Public Sub updateMouseMovedLocation(ptLast As Point)
        ptLocation = arth.clampLocation(CanvasSize, InsetSize, ptLast)
        ptLocationOffset = New Point(0, 0)
        setForm1WorkingLocation()
        getForm1InsetLocationValues()
    End Sub

    Public Function getMouseMovedRectangle(xOffset As Integer, yOffset As Integer) As Rectangle
        ' The function name serves as the result variable; the stored ptLocation and szInset are
        ' the starting point.
        getMouseMovedRectangle = New Rectangle(ptLocation, szInset) ' Used by Form1 - this changes the image location.
        ' The unclamped target point is kept in ptLocationOffset before the returned location is
        ' replaced by arth.clampLocation's result.
        ptLocationOffset = New Point(getMouseMovedRectangle.X + xOffset, getMouseMovedRectangle.Y + yOffset)
        getMouseMovedRectangle.Location = arth.clampLocation(CanvasSize, InsetSize, ptLocationOffset)
    End Function

    Public Function getAllInsetValues() As String
        Try
            ' Field order here is the order setAllInsetValues reads back: four offsets, corners,
            ' angle, size percent, height/width mode, transparency, file name, use flag.
            Return sLeft & ItemBreak & sRight & ItemBreak & sDown & ItemBreak & sUp & ItemBreak & sCorners _
                    & ItemBreak & sAngle & ItemBreak & sSizePercent & ItemBreak & sHeightWidth _
                    & ItemBreak & sTransparency & ItemBreak & sBMfileName & ItemBreak & sUseInset
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return ""
    End Function

    Public Function setAllInsetValues(sValues As String) As Boolean
        Try
            ' EditSize is raised even when parsing fails, so the next CheckSize recomputes either
            ' way.
            EditSize = True
            If sValues.Contains(ItemBreak) Then
                Dim sArray As String() = sValues.Split(ItemBreak)
                ' Any field count other than 11 leaves every setting unchanged and returns False.
                If sArray.Length = 11 Then
                    sLeft = sArray(0)
                    sRight = sArray(1)
                    sDown = sArray(2)
                    sUp = sArray(3)
                    sCorners = sArray(4)
                    sAngle = sArray(5)
                    sSizePercent = sArray(6)
                    sHeightWidth = sArray(7)
                    sTransparency = sArray(8)
                    sBMfileName = sArray(9)
                    sUseInset = sArray(10)
                    Return True
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
        Return False
    End Function

    ''' <summary>
    ''' Decodes the offset strings into radio buttons and boxes. Example: sLeft "-1" with sRight
    ''' "10" checks Right and shows 10. On each axis, a non-negative left or down value wins over
    ''' the opposite side.
    ''' </summary>
    Public Sub setForm1InsetLocationValues()
        Try
            AppBusy = True
            ' A non-numeric string throws here. The error is logged, and AppBusy is still lowered
            ' because the reset sits after the Try.
            Dim iLeft As Integer = CInt(sLeft)
            Dim iRight As Integer = CInt(sRight)
            Dim iDown As Integer = CInt(sDown)
            Dim iUp As Integer = CInt(sUp)

            ' All six buttons are cleared first so exactly one per axis ends up checked.
            Form1.RBimageLeft.Checked = False
            Form1.RBimageCentreAcross.Checked = False
            Form1.RBimageRight.Checked = False
            Form1.RBimageTopDown.Checked = False
            Form1.RBimageCentreDown.Checked = False
            Form1.RBimageBottomUp.Checked = False
            If iLeft = -1 And iRight = -1 Then
                Form1.RBimageCentreAcross.Checked = True

            ElseIf iLeft >= 0 Then
                Form1.RBimageLeft.Checked = True
                Form1.NUDimageLeft.Value = arth.clampNUDvalue(iLeft, Form1.NUDimageLeft)

            Else
                Form1.RBimageRight.Checked = True
                Form1.NUDimageRight.Value = arth.clampNUDvalue(iRight, Form1.NUDimageRight)

            End If

            If iDown = -1 And iUp = -1 Then
                Form1.RBimageCentreDown.Checked = True

            ElseIf iDown >= 0 Then
                Form1.RBimageTopDown.Checked = True
                Form1.NUDimageTopDown.Value = arth.clampNUDvalue(iDown, Form1.NUDimageTopDown)

            Else
                Form1.RBimageBottomUp.Checked = True
                Form1.NUDimageBottomUp.Value = arth.clampNUDvalue(iUp, Form1.NUDimageBottomUp)

            End If

            Form1.CBincludeImageWM.Checked = (sUseInset = "TRUE")
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub

    ' Private methods

    Private Function UpdateAllInsetData(sInsetData As String, iInsetNo As Integer) As Boolean
        Try
            If sInsetData.Contains(ItemBreak) Then
                If setAllInsetValues(sInsetData) Then Return True
            Else
                getForm1CharacteristicValues()
                getForm1InsetLocationValues()
                ' Staggers new insets in a grid of six rows. Inset 0 gives down 5, left 5; inset 1
                ' gives down 13, left 5; inset 6 gives down 5, left 13. Left wins over any right
                ' value read from the controls, because getXlocation only looks at sRight when
                ' sLeft is "-1".
                sDown = (5 + ((iInsetNo + 6) Mod 6) * 8).ToString
                sLeft = (-3 + ((iInsetNo + 6) \ 6) * 8).ToString
                sBMfileName = sInsetData
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Sub setInsetLocation(szNewCanvas As Size)
        Try
            ' An invalid new canvas size keeps the previous szCanvas.
            If arth.sizeValid(szNewCanvas, MinimumImageSize) Then szCanvas = szNewCanvas
            szInset = bmInsetSized.Size

            ptLocation.X = getXlocation(szCanvas.Width, szInset.Width)
            ptLocation.Y = getYlocation(szCanvas.Height, szInset.Height)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of setForm1InsetLocationValues. The checked button on each axis decides which string
    ''' takes the box value, and the other side becomes "-1". When neither centre nor left/top is
    ''' checked, right/bottom is assumed.
    ''' </summary>
    Private Sub getForm1InsetLocationValues()
        Try
            If Form1.RBimageCentreAcross.Checked Then
                sLeft = "-1"
                sRight = "-1"
            ElseIf Form1.RBimageLeft.Checked Then
                sLeft = Convert.ToInt32(Form1.NUDimageLeft.Value).ToString
                sRight = "-1"
            Else
                sLeft = "-1"
                sRight = Convert.ToInt32(Form1.NUDimageRight.Value).ToString
            End If

            If Form1.RBimageCentreDown.Checked Then
                sDown = "-1"
                sUp = "-1"
            ElseIf Form1.RBimageTopDown.Checked Then
                sDown = Convert.ToInt32(Form1.NUDimageTopDown.Value).ToString
                sUp = "-1"
            Else
                sDown = "-1"
                sUp = Convert.ToInt32(Form1.NUDimageBottomUp.Value).ToString
            End If

            If Form1.CBincludeImageWM.Checked Then
                sUseInset = "TRUE"
            Else
                sUseInset = "FALSE"
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Converts the offset percentages to a left pixel. For canvas 1000 and inset 200: centred
    ''' gives 400; sRight "10" gives 1000-200-100 = 700; sLeft "95" gives 950, which is clamped to
    ''' 800.
    ''' </summary>
    Private Function getXlocation(widthCanvas As Integer, widthInset As Integer) As Integer
        'This can be called as many as 1-million times, so be efficient.
        Try
            Dim iLeft As Integer = 0
            If sLeft = "-1" And sRight = "-1" Then
                iLeft = CInt(((widthCanvas - widthInset) * 0.5))
            ElseIf sLeft = "-1" Then
                Dim iRight As Integer = CInt(sRight)
                iRight = CInt((iRight * 0.01 * widthCanvas))
                iLeft = widthCanvas - widthInset - iRight
                If iLeft < 0 Then iLeft = 0
            Else
                iLeft = CInt(CDbl(sLeft) * 0.01 * widthCanvas)
                Dim iWidth As Integer = widthCanvas - widthInset
                If iLeft > iWidth Then iLeft = iWidth
                If iLeft < 0 Then iLeft = 0
            End If
            Return iLeft
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Same rules as getXlocation, with down in place of left and up in place of right. Right/up
    ''' results are only clamped at 0, while left/down results are clamped at both ends.
    ''' </summary>
    Private Function getYlocation(heightCanvas As Integer, heightInset As Integer) As Integer
        Try
            Dim iDown As Integer = 0
            If sDown = "-1" And sUp = "-1" Then
                iDown = CInt(((heightCanvas - heightInset) * 0.5))
            ElseIf sDown = "-1" Then
                Dim iUp As Integer = CInt(sUp)
                iUp = CInt((iUp * 0.01 * heightCanvas))
                iDown = heightCanvas - heightInset - iUp
                If iDown < 0 Then iDown = 0
            Else
                iDown = CInt(CDbl(sDown) * 0.01 * heightCanvas)
                Dim iHeight As Integer = heightCanvas - heightInset
                If iDown > iHeight Then iDown = iHeight
                If iDown < 0 Then iDown = 0
            End If
            Return iDown
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Each setter clamps its value and raises the edit flag for the stage it affects.
    ''' </summary>
    Private Sub getForm1CharacteristicValues()
        Try
            Angle = CInt(Form1.NUDimageDegrees.Value)
            Corners = CInt(Form1.NUDinsetRoundCorners.Value)
            SizePercent = CInt(Form1.NUDimageSizePercent.Value)
            Transparency = CInt(Form1.NUDimageTransparency.Value)
            HeightWidth = Form1.CmbBxImageHeightWidth.SelectedIndex
            UseInset = Form1.CBincludeImageWM.Checked
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    Private Sub setForm1CharacteristicValues()
        Try
            ' AppBusy stays raised while the controls are written, and it is lowered even after a
            ' caught error.
            AppBusy = True
            Form1.NUDimageDegrees.Value = Angle
            Form1.NUDinsetRoundCorners.Value = Corners
            Form1.NUDimageSizePercent.Value = SizePercent
            Form1.NUDimageTransparency.Value = Transparency
            Form1.CmbBxImageHeightWidth.SelectedIndex = HeightWidth
            Form1.CBincludeImageWM.Checked = UseInset
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub

    ''' <summary>
    ''' Turns the current pixel rectangle back into percentages from the nearer edge. For canvas
    ''' width 1000, inset width 200 and X 700: the centre threshold is 400, so Right is checked with
    ''' (800-700)*0.1 = 10, which getXlocation maps back to 700.
    ''' </summary>
    Private Sub setForm1WorkingLocation()
        Try

            AppBusy = True
            Dim szLeftTop As Size = InsetRectangle.Size
            Dim ptCanvasCentre As PointF = New PointF((szCanvas.Width - szLeftTop.Width) * 0.5, (szCanvas.Height - szLeftTop.Height) * 0.5)
            Dim ptInsetCentre As PointF = New PointF(InsetRectangle.X, InsetRectangle.Y)
            Dim dPercent As Double = 50.0

            Form1.RBimageCentreAcross.Checked = False
            Form1.RBimageCentreDown.Checked = False
            If ptInsetCentre.X > ptCanvasCentre.X Then
                Form1.RBimageLeft.Checked = False
                Form1.RBimageRight.Checked = True
                dPercent = ((szCanvas.Width - szLeftTop.Width) - ptInsetCentre.X) * (100 / szCanvas.Width)
                Form1.NUDimageRight.Value = CInt(dPercent)
            Else
                Form1.RBimageRight.Checked = False
                Form1.RBimageLeft.Checked = True
                dPercent = ptInsetCentre.X * (100 / szCanvas.Width)
                Form1.NUDimageLeft.Value = CInt(dPercent)
            End If
            If ptInsetCentre.Y > ptCanvasCentre.Y Then
                Form1.RBimageTopDown.Checked = False
                Form1.RBimageBottomUp.Checked = True
                dPercent = ((szCanvas.Height - szLeftTop.Height) - ptInsetCentre.Y) * (100 / szCanvas.Height)
                Form1.NUDimageBottomUp.Value = CInt(dPercent)
            Else
                Form1.RBimageBottomUp.Checked = False
                Form1.RBimageTopDown.Checked = True
                dPercent = ptInsetCentre.Y * (100 / szCanvas.Height)
                Form1.NUDimageTopDown.Value = CInt(dPercent)
            End If
            ' The boxes are read back so the offset strings match what was just shown.
            getForm1InsetLocationValues()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub

    ''' <summary>
    ''' Returns True when no orientation work is pending. Reorientation raises EditSize, because the
    ''' oriented bitmap's dimensions may have changed.
    ''' </summary>
    Private Function CheckOrientation() As Boolean
        Dim bSuccess As Boolean = True
        Try
            If EditOrientation Then
                EditOrientation = False
                EditSize = True
                If arth.bmValidSize(bmFile) Then
                    ' The preview is cleared so a failed orientation leaves nothing shown rather
                    ' than the old image.
                    pbOriented.Image = Nothing  ' Remove old Image, in case Orientation is bad.

                    If bmpFns.copyBM(bmFile, bmOriented) Then
                        LblBusyOrienting.Visible = True
                        LblBusyOrienting.BringToFront()
                        LblBusyOrienting.Refresh()

                        ' Perform orientation modifications.
                        If Corners <> 0 Then
                            ' Rounded corners apply only for these VersionToUse values; for any
                            ' other value the step is skipped without marking failure.
                            If RunVersion.VersionToUse = RunVersion.versions.Standard Or RunVersion.VersionToUse = RunVersion.versions.StandardTrial Or RunVersion.VersionToUse = RunVersion.versions.Premium Or RunVersion.VersionToUse = RunVersion.versions.PremiumTrial Then
                                If Not bmpFns.roundCorners(bmOriented, Corners) Then bSuccess = False
                            End If
                        End If
                        If Angle <> 0 Then
                            If Not bmpFns.rotateBM(bmOriented, Angle) Then bSuccess = False
                        End If
                        ' The preview is only set when every step succeeded.
                        If bSuccess Then pbOriented.Image = bmOriented
                    End If
                Else
                    bSuccess = False
                End If
            End If
            LblBusyOrienting.Visible = False
            pbOriented.Refresh()
            Return bSuccess
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' After an exception the busy label is hidden and bmOriented is restored to 1x1 if it was
        ' left as Nothing.
        LblBusyOrienting.Visible = False
        If bmOriented Is Nothing Then
            bmOriented = New Bitmap(1, 1)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Scales bmOriented by SizePercent of the canvas. Canvas 800x600 at 25 gives targets 200 and
    ''' 150. A 400x100 bitmap gives Wscale 0.5 (200x50) and Hscale 1.5 (600x150). Mode 2 keeps the
    ''' width result because Hscale is not smaller.
    ''' </summary>
    Private Function CheckSize() As Boolean
        Try
            If EditSize Then
                EditSize = False
                ' A new size moves the inset, so the location stage is flagged next.
                EditLocation = True

                Dim dWidth As Double = SizePercent * 0.01 * CanvasSize.Width
                Dim dHeight As Double = SizePercent * 0.01 * CanvasSize.Height
                Dim Wscale As Double = dWidth * 1.0 / bmOriented.Width
                Dim Hscale As Double = dHeight * 1.0 / bmOriented.Height
                Dim szW As New Size(CInt(bmOriented.Width * Wscale), CInt(bmOriented.Height * Wscale))
                Dim szH As New Size(CInt(bmOriented.Width * Hscale), CInt(bmOriented.Height * Hscale))

                Dim szSelected As Size = szW
                ' And binds tighter than Or: mode 1 always uses height, while mode 2 uses height
                ' only when its scale is smaller.
                If HeightWidth = 1 Or HeightWidth = 2 And Hscale < Wscale Then
                    szSelected = szH
                Else
                    ' Default to Width.
                End If

                szInset = szSelected
                ' Transparency is applied during this copy, so a transparency change needs only
                ' this stage, not reorientation.
                If bmpFns.copyBMwithTransparency(bmOriented, bmInsetSized, szInset, Transparency) Then Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Function CheckLocation(Optional bUpdateFromForm1 As Boolean = False) As Boolean
        Try
            If EditLocation Then
                ' The flag is cleared before the checks, so an invalid size returns False and
                ' leaves the old location until the flag is raised again.
                EditLocation = False ' reset flag in case of error.
                ' Only ChangeInsetValues passes True, rereading the location controls before
                ' computing.
                If bUpdateFromForm1 Then getForm1InsetLocationValues()
                If Not (arth.sizeValid(szCanvas, MinimumImageSize) AndAlso arth.sizeValid(szInset, MinimumImageSize)) Then Return False
                ptLocation.X = getXlocation(szCanvas.Width, szInset.Width)
                ptLocation.Y = getYlocation(szCanvas.Height, szInset.Height)
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Property FileName() As String
        Get
            Return sBMfileName
        End Get
        Set(ByVal value As String)
            sBMfileName = value
        End Set
    End Property

    Public Property InsetImageData() As String
        Get
            Return getAllInsetValues()
        End Get
        Set(ByVal value As String)
            setAllInsetValues(value)
        End Set
    End Property

    Private Property CanvasSize() As Size
        Get
            ' Setting an unchanged size raises nothing, so repeated calls with the same canvas
            ' skip rescaling.
            Return szCanvas
        End Get
        Set(ByVal value As Size)
            If Not arth.sizesEqual(szCanvas, value) Then
                szCanvas = value
                EditSize = True
            End If
        End Set
    End Property

    Public Property UseInset() As Boolean
        Get
            ' Reads case-insensitively; the setter always writes upper case.
            Return (sUseInset.ToUpper = "TRUE")
        End Get
        Set(ByVal value As Boolean)
            If value Then
                sUseInset = "TRUE"
            Else
                sUseInset = "FALSE"
            End If
        End Set
    End Property

    Private Property HeightWidth() As Integer
        Get
            ' Throws on a non-numeric string; the setter only ever stores "0", "1" or "2".
            Return CInt(sHeightWidth)
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Or Value > 2 Then
                sHeightWidth = "2"
            Else
                sHeightWidth = Value.ToString
            End If
            EditSize = True
        End Set
    End Property

    Private Property Angle() As Integer
        Get
            ' A non-numeric stored angle is reset to "0" before being returned.
            If Not IsNumeric(sAngle) Then sAngle = "0"
            Return CInt(sAngle)
        End Get
        Set(ByVal Value As Integer)
            ' The result stays within -90 to 90 degrees, and any change raises EditOrientation.
            If Value < -90 Then
                sAngle = "-90"
            ElseIf Value > 90 Then
                sAngle = "90"
            Else
                sAngle = Value.ToString
            End If
            EditOrientation = True
        End Set
    End Property

    Private Property Corners() As Integer
        Get
            ' The property name serves as a local here; a non-numeric string yields 0 without
            ' rewriting sCorners.
            Corners = 0
            If IsNumeric(sCorners) Then Corners = CInt(sCorners)
            Return Corners
        End Get
        Set(ByVal Value As Integer)
            ' Corner values are held between 0 and 50.
            If Value < 0 Then
                sCorners = "0"
            ElseIf Value > 50 Then
                sCorners = "50"
            Else
                sCorners = Value.ToString
            End If
            EditOrientation = True
        End Set
    End Property

    Private Property SizePercent() As Integer
        Get
            ' A non-numeric stored value is reset to the default "25".
            If Not IsNumeric(sSizePercent) Then sSizePercent = "25"
            Return CInt(sSizePercent)
        End Get
        Set(ByVal Value As Integer)
            ' Held between SizePercentMinimum and 100; raises EditSize only, since scaling does
            ' not need reorientation.
            If Value < SizePercentMinimum Then
                sSizePercent = SizePercentMinimum.ToString
            ElseIf Value > 100 Then
                sSizePercent = "100"
            Else
                sSizePercent = Value.ToString
            End If
            EditSize = True
        End Set
    End Property

    Private Property Transparency() As Integer
        Get
            ' A non-numeric stored value is reset to "100".
            If Not IsNumeric(sTransparency) Then sTransparency = "100"
            Return CInt(sTransparency)
        End Get
        Set(ByVal Value As Integer)
            ' Held between TransparencyMinimum and 100; raises EditSize because transparency is
            ' applied during scaling.
            If Value < TransparencyMinimum Then
                sTransparency = TransparencyMinimum.ToString
            ElseIf Value > 100 Then
                sTransparency = "100"
            Else
                sTransparency = Value.ToString
            End If
            EditSize = True
        End Set
    End Property

    Private Property EditLocation() As Boolean
        Get
            Return bEditLocation
        End Get
        Set(ByVal value As Boolean)
            bEditLocation = value
        End Set
    End Property

    Private Property EditOrientation() As Boolean
        Get
            Return bEditOrientation
        End Get
        Set(ByVal value As Boolean)
            bEditOrientation = value
        End Set
    End Property

    Private Property EditSize() As Boolean
        Get
            Return bEditSize
        End Get
        Set(ByVal value As Boolean)
            bEditSize = value
        End Set
    End Property

    Private ReadOnly Property InsetSize() As Size
        Get
            Return szInset
        End Get
    End Property

    Private ReadOnly Property InsetLocation() As Point
        Get
            ' The drag offset is added to the computed location; it is zero except while a drag is
            ' in progress.
            Return New Point(ptLocation.X + ptLocationOffset.X,
                             ptLocation.Y + ptLocationOffset.Y)
        End Get
    End Property

    Public ReadOnly Property InsetRectangle() As Rectangle
        Get
            'This can be called as many as 1-million times, so be efficient.
            InsetRectangle = New Rectangle(InsetLocation, InsetSize)
            ' The raw rectangle is passed through arth.clampInsetLocation, and its result is
            ' returned.
            InsetRectangle = arth.clampInsetLocation(CanvasSize, InsetRectangle.Size, InsetRectangle.Location)
        End Get
    End Property

    ''' <summary>
    ''' Lets callers set the drag offset directly; updateMouseMovedLocation resets it to zero.
    ''' </summary>
    Public Property LocationOffset() As Point
        Get
            Return ptLocationOffset
        End Get
        Set(ByVal value As Point)
            ptLocationOffset = value
        End Set
    End Property

End Class
