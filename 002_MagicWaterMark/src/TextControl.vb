Imports System.Drawing
Imports System.Windows.Forms
''' <summary>
''' Keeps one TextElement per text watermark, with txtElmt(i) always paired with item i of
''' CmbBxTextElement, so the combo box item count is the number of defined watermarks. WorkingText
''' picks the element being edited. AddAllTextsToCanvas records each drawn element's rectangle in
''' rectTxt, and SelectText later reads those rectangles to turn a click into a selection.
''' </summary>
Public Class TextControl

    'TextControl class handles all adjustments tothe Textwatermarks.  It controls most of the appearances of the 
    'watermarks.  It uses insets to expressed percents to define a TextWatermark. Insets are related to the Locations 
    'with respect to left to right and top to bottom.  All insets are percents, between 0.0 and 1.0. Of Image Height or Width
    'Insets go from 0.0 (Left or Top) to 1.0 (Right or Bottom). A WaterMark is expressed it as X and Y. X go from 0.0 (Left)
    'to 1.0 (Right) of input image and bitmap.  Y goes from 0.0 (Top) to 1.0 (Bottom)
    'Check the comments under EditControls.vb in MagicWaterMark for a better discussion on the use of the terms 'insets'
    'and 'location'.

    Dim iMaxTextWMs As Integer = 30
    Dim sDefaultWaterMarks(iMaxTextWMs - 1) As String

    ''' <summary>
    ''' Used only by getDebugData, to turn colors into strings.
    ''' </summary>
    Dim cc As New ColorControl

    ''' <summary>
    ''' These controls belong to the form and are passed in through the constructor; this class only
    ''' keeps references to them.
    ''' </summary>
    Private lblFontSample As Label                'Form1.lbl_font_sample
    Private PBdisplay As PictureBox, BtnAddWM As Button, BtnRemoveWM As Button, TBxWMtext As TextBox, TBxWMname As TextBox
    ''' <summary>
    ''' Its item count is treated everywhere as the number of defined text watermarks, and its
    ''' selected index follows WorkingText.
    ''' </summary>
    Private WithEvents CmbBxTextElement As ComboBox

    ''' <summary>
    ''' Fixed at 30 slots and filled from index 0 upward with no gaps, so loops here stop at the
    ''' first Nothing. How many are actually created is also capped by
    ''' RunVersion.MaxNoTextWatermarks.
    ''' </summary>
    Public txtElmt(iMaxTextWMs - 1) As TextElement
    ''' <summary>
    ''' Backing store for WorkingText; the property itself does no range check.
    ''' </summary>
    Dim iWorkingText As Integer = 0
    ''' <summary>
    ''' Screen point where the current drag started; the drag offset is measured from it.
    ''' </summary>
    Dim ptMouseDown As Point = New Point(0, 0)

    ''' <summary>
    ''' True from mouse-down until mouse-up; a move with this False is ignored by mouseMoving.
    ''' </summary>
    Dim bMouseMoving As Boolean = False

    ''' <summary>
    ''' Raised after a delete so listeners reload the element that now sits at the selected index.
    ''' </summary>
    Public Event SelectionUpdate()
    Public Event workingInsetTextChanged()
    ''' <summary>
    ''' Raised at the end of a drag, after the moved location has been written back to the form.
    ''' </summary>
    Public Event MouseUp()
    ''' <summary>
    ''' Raised after a font change so the working watermark is marked as changed.
    ''' </summary>
    Public Event NewText()

    ''' <summary>
    ''' Entries stay at their last value until AddAllTextsToCanvas draws that element again; entries
    ''' for elements never drawn hold an empty Rectangle.
    ''' </summary>
    Dim rectTxt(iMaxTextWMs - 1) As Rectangle                    'This is used for clickable location of text to become the working text watermark
    '-------------------------------------------------------------------------------------
    Public Sub New(sData As String, ByRef PBdisp As PictureBox, ByRef TBoxWMtext As TextBox, ByRef TBoxWMname As TextBox, ByRef CmbBoxElement As ComboBox, ByRef lbl As Label)
        ' The controls are stored before CreateNewTextElements runs, because that method reads
        ' CmbBxTextElement, TBxWMtext and lblFontSample.
        Try
            lblFontSample = lbl
            PBdisplay = PBdisp
            TBxWMname = TBoxWMname
            TBxWMtext = TBoxWMtext
            CmbBxTextElement = CmbBoxElement

            Call CreateNewTextElements(sData, lblFontSample)

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the object can exist with fewer elements than
            ' the data held.
            Errors.addError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' sData is either one element's data or several joined by TableBreak, the same separator
    ''' getAllTextData writes, so saved data rebuilds in the same order. New elements are always
    ''' appended after the ones already defined.
    ''' </summary>
    Public Sub CreateNewTextElements(sData As String, ByRef lbl As Label)                 'Also Called From Form1 To build any saved Watermarks
        ' Form1.lbl_font_sample  Check comments in TextElement declaration

        Try
            ' This count is read again on every pass, because each pass adds one item to the combo
            ' box.
            Dim iMaxWMs = CmbBxTextElement.Items.Count              'How many are currently defined?
            If sData.Contains(TableBreak) Then
                Dim sTexts() = sData.Split(TableBreak)
                For i = 0 To sTexts.Length - 1
                    ' The new element's slot equals the count before adding. For example, with 2
                    ' existing items, pieces A and B go to slots 2 and 3, named "# 3" and "# 4".
                    iMaxWMs = CmbBxTextElement.Items.Count              'How many are currently defined?
                    ' Exit Sub leaves before the working index and the selection are set, so
                    ' reaching the limit partway leaves the selection where it was.
                    If iMaxWMs >= RunVersion.MaxNoTextWatermarks Then Exit Sub 'We've hit our limit 
                    ' The return value is not checked, because the guard above already ensures
                    ' there is room; the call also writes the new name into TBxWMname.
                    Call addNewElementToComboBox()
                    ' The default font comes from the label passed in; the single-piece branch
                    ' below uses the stored lblFontSample instead.
                    txtElmt(iMaxWMs) = New TextElement(sTexts(i), CmbBxTextElement, TBxWMtext, lbl.Font)        'sets initial parameters and a default text string/
                Next

            Else
                iMaxWMs = CmbBxTextElement.Items.Count              'How many are currently defined?
                If iMaxWMs >= RunVersion.MaxNoTextWatermarks Then Exit Sub 'We've hit our limit 
                Call addNewElementToComboBox()
                txtElmt(iMaxWMs) = New TextElement(sData, CmbBxTextElement, TBxWMtext, lblFontSample.Font)        'sets initial parameters and a default text string/
            End If

            ' The newest element becomes the working one.
            WorkingText = CmbBxTextElement.Items.Count - 1
            ' The picker is enabled only when there are at least two elements, since WorkingText
            ' >= 1 means the count is 2 or more.
            CmbBxTextElement.Enabled = (WorkingText >= 1)
            ' AppBusy stays True while setting SelectedIndex raises the combo box selection
            ' events, and it is cleared at the end of the Sub.
            AppBusy = True
            CmbBxTextElement.SelectedIndex = WorkingText

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
    End Sub
    '-------------------------------------------------------------------------------------
    Private Function addNewElementToComboBox() As Boolean
        Try
            Dim iMaxWMs = CmbBxTextElement.Items.Count          'How many are currently defined?
            If iMaxWMs < RunVersion.MaxNoTextWatermarks Then
                AppBusy = True
                Dim sWMname As String = "# " & (iMaxWMs + 1).ToString & " Text WaterMark"

                ' The new name is also shown in the name box on the form.
                TBxWMname.Text = sWMname            'Load Form1.TBoxWMname.Text
                CmbBxTextElement.Items.Add(sWMname)
                AppBusy = False
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Resets the flag on the limit and error paths, which skip the reset inside the If.
        AppBusy = False
        Return False
    End Function

    '-------------------------------------------------------------------------------------
    Public Sub UnuseAllImageWMs()
        'This Code Only need be called by Text Watermarks.
        'A User may never run into this code Situation, the User may not realize
        'Text Watermarks may be used without any Image Watermark, that is via a
        'CommandLine call using a MWMconfig File
        Try
            Dim msg As String = ""
            msg &= vbCrLf & "Click 'OK' if you want to Uncheck ALL"
            msg &= vbCrLf & "   'Include This WM on Images' Check-Boxes"
            msg &= vbCrLf & "No Texts will be added to your Pictures"
            msg &= vbCrLf & "Click 'Cancel' to Abort"

            ' The main form is made topmost only while the question is open and is restored right
            ' after.
            Form1.TopMost = True
            Dim result = MsgBox(msg, vbOKCancel + vbQuestion, "Are You Sure?")
            Form1.TopMost = False
            If result = vbOK Then

                ' Clears the form-wide box and every element's own show flag. After this,
                ' AddAllTextsToCanvas draws no text and getNumberOfTextWMs returns "0" for shown
                ' marks.
                Form1.CBshowTextWM.Checked = False
                For i = 0 To txtElmt.Length - 1
                    If txtElmt(i) Is Nothing Then Exit For
                    txtElmt(i).TE.CBShowTextWM = False
                Next
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub DeleteAllTextWMs()
        Try
            Dim iMaxWMs As Integer = CmbBxTextElement.Items.Count             'How many are currently defined?
            ' Index 0 is never removed, so at least one element always stays defined.
            If iMaxWMs > 1 Then
                ' Removes from the end so the indices still to be removed stay valid.
                For i = iMaxWMs - 1 To 1 Step -1
                    AppBusy = True
                    CmbBxTextElement.Items.RemoveAt(i)
                    ' Each element is disposed before its slot is set to Nothing, keeping the
                    ' no-gap rule of txtElmt.
                    txtElmt(i).Dispose()
                    txtElmt(i) = Nothing
                Next
            End If
            ' The count is now 1, or 0 if the combo box was already empty, so the working index
            ' becomes 0 or -1.
            iMaxWMs = CmbBxTextElement.Items.Count
            WorkingText = iMaxWMs - 1
            CmbBxTextElement.SelectedIndex = iMaxWMs - 1        'This will also Clear the current image
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub DeleteSelectedTextWM()       'It is never 'cmbBoxSavedTextWaterMarks.SelectedIndex = 0
        Try
            Dim iNw As Integer = CmbBxTextElement.SelectedIndex 'Uses a ComboBox that is displayed in the tabPage
            Dim iMaxWMs As Integer = CmbBxTextElement.Items.Count             'How many are currently defined?
            ' A SelectedIndex of -1 (nothing selected) fails this test, and then nothing is
            ' deleted.
            If (iNw >= 0) And (iNw < iMaxWMs) Then
                AppBusy = True

                ' Holds one entry fewer than the current count, enough for the surviving elements.
                Dim sData(iMaxWMs - 2) As String
                Dim i As Integer = 0
                ' Serialises every surviving element in order, skipping the deleted one. For
                ' example, with 4 elements and index 1 deleted, sData holds the data of elements
                ' 0, 2 and 3.
                For ii = 0 To iMaxWMs - 1
                    If ii <> iNw Then
                        sData(i) = txtElmt(ii).getTextData
                        i += 1
                    End If
                Next
                ' Clearing and re-adding renumbers the names, so they stay consecutive from "# 1".
                CmbBxTextElement.Items.Clear()        'Clear the ComboBox and delete all Textwatermarks

                For i = 0 To iMaxWMs - 2
                    Dim sWMname As String = "# " & (i + 1).ToString & " Text WaterMark"
                    CmbBxTextElement.Items.Add(sWMname)
                    ' Existing objects are reused and reloaded with the shifted data, so only the
                    ' last slot has to be freed. In the example, slots 0 to 2 take the data of 0,
                    ' 2 and 3, and slot 3 is disposed.
                    txtElmt(i).setTextData(sData(i))
                Next

                txtElmt(iMaxWMs - 1).Dispose()
                txtElmt(iMaxWMs - 1) = Nothing
                AppBusy = False

                ' Deleting the last element selects the one before it. Deleting any other element
                ' keeps the same index, which now holds the next element's data.
                If iNw = iMaxWMs - 1 Then
                    CmbBxTextElement.SelectedIndex = iNw - 1

                ElseIf iNw = 0 Then
                    CmbBxTextElement.SelectedIndex = 0
                    RaiseEvent SelectionUpdate()

                Else
                    'Want to reload the data that was Last seleted
                    CmbBxTextElement.SelectedIndex = iNw
                    RaiseEvent SelectionUpdate()
                End If

            End If
            iMaxWMs = CmbBxTextElement.Items.Count             'How many are currently defined?
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Also reached after an exception, so AppBusy never stays True from this method.
        AppBusy = False
    End Sub

    '-------------------------------------------------------------------------------------
    Public Sub ChangeWorkingIndex(iNewIndex As Integer)
        Try
            Dim iMaxWMs = CmbBxTextElement.Items.Count             'How many are currently defined?
            ' Clamps the request into the defined range. With 3 elements, 5 becomes 2 and -1
            ' becomes 0.
            If iNewIndex >= iMaxWMs Then
                WorkingText = iMaxWMs - 1
            ElseIf iNewIndex < 0 Then
                WorkingText = 0
            Else
                WorkingText = iNewIndex
            End If
            ' Pushes the chosen element's settings into the form controls.
            If txtElmt(WorkingText) IsNot Nothing Then txtElmt(WorkingText).setForm1Values()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Function getAllTextData() As String

        Dim sData As String = ""
        Try
            Dim iMaxWMs = CmbBxTextElement.Items.Count
            If iMaxWMs > 0 Then
                For i = 0 To iMaxWMs - 1
                    ' The separator goes between pieces, never after the last one. For 3 elements
                    ' the result is d0, TableBreak, d1, TableBreak, d2, which
                    ' CreateNewTextElements splits back apart.
                    If i <> 0 Then sData &= TableBreak

                    sData &= txtElmt(i).getTextData
                Next
            Else
                ' With no elements a single space is returned instead of an empty string. On an
                ' exception, whatever was built so far is returned.
                sData = " "
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sData
    End Function
    '-------------------------------------------------------------------------------------
    Public Function AddAllTextsToCanvas(ByRef bmPreparedCanvas As Bitmap, ByRef PB As PictureBox) As Boolean
        'This Does not Center WaterMarks.

        'This is only called one-time to add all Existing textWatermarks to the bmPreparedCanvas 
        'Do not call it any other time, because it will typically cause the Individually Placed 
        'Watermarksts to move
        Dim bReturn As Boolean = True

        Try
            ' -1 means no element is skipped. On tab index 1 the working element is left out,
            ' because AddWorkingTextToCanvas draws it on its own copy.
            Dim iSW As Integer = -1
            If Form1.TabControl1.SelectedIndex = 1 Then iSW = WorkingText
            Dim iMaxWMs As Integer = CmbBxTextElement.Items.Count
            If iMaxWMs > 0 Then
                PB.Image = Nothing

                For i As Integer = 0 To iMaxWMs - 1
                    If i <> iSW Then 'This would occur if the User is in the TextWatermark Tab and Selects WMText, which  is already on Canvas
                        ' Only elements whose show box is checked are drawn and given a clickable
                        ' rectangle.
                        If txtElmt(i).TE.CBShowTextWM Then
                            If txtElmt(i).AddTextToCanvas(bmPreparedCanvas) Then
                                ' The drawn rectangle is saved so SelectText can hit-test clicks
                                ' against it.
                                rectTxt(i) = txtElmt(i).TextRectangle
                            Else
                                ' A failed element does not stop the loop; the others are still
                                ' drawn, and the result becomes False.
                                bReturn = False
                            End If
                        End If
                    End If
                Next
            End If
            ' True when nothing failed, including when no elements are defined. The False below is
            ' reached only through an exception.
            Return bReturn

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    '-------------------------------------------------------------------------------------
    Public Function AddWorkingTextToCanvas(ByRef bmPreparedCanvas As Bitmap, ByRef bmWaterMarked As Bitmap, ByRef PB As PictureBox) As Boolean

        Try
            Dim iMaxWMs As Integer = CmbBxTextElement.Items.Count             'How many are currently defined?
            Dim iSW = WorkingText                                                'This should be Form1.ImageWM.WorkingText
            ' Guards against a working index outside the defined elements, for example -1 when the
            ' list is empty.
            If (iSW < iMaxWMs) And (iSW >= 0) Then

                PB.Image = Nothing
                ' The working text is always drawn on a fresh copy of the prepared canvas, so
                ' bmPreparedCanvas never carries it. Repeated calls therefore do not stack older
                ' drawings.
                If Not Bmpfns.copyBM(bmPreparedCanvas, bmWaterMarked) Then Return False
                If txtElmt(iSW).AddWorkingStringToCanvas(bmWaterMarked) Then

                    ' The picture box is given the new bitmap only when drawing succeeded;
                    ' otherwise it is left empty.
                    PB.Image = bmWaterMarked
                    PB.Refresh()
                    Return True
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False

    End Function
    '-------------------------------------------------------------------------------------
    Public Sub mouseMoving(ByVal ptMouseNow As Point, ByVal bMouseDown As Boolean, ByVal bMouseUp As Boolean, ByRef bmPreparedCanvas As Bitmap, ByRef bmWaterMarked As Bitmap, ByRef PB As PictureBox)
        Try
            ' A text that fills the watermark area cannot be dragged, so every mouse event is
            ' ignored for it.
            If txtElmt(WorkingText).TE.CBTextFillWaterMark Then Exit Sub        'In this case the text is centered and full

            ' bMouseDown is checked before bMouseUp, so a call with both flags set counts as a
            ' press and does not end a drag.
            If bMouseDown Then                  'Get current location 

                ptMouseDown = ptMouseNow
                ' The offset is reset at each press, so it always counts from the point where this
                ' drag started.
                txtElmt(WorkingText).ptLocationOffset = New Point(0, 0)
                bMouseMoving = True

            ElseIf bMouseMoving Then

                PB.Image = Nothing
                ' Every move redraws from the prepared canvas, so earlier drag positions never
                ' remain in the image.
                If Bmpfns.copyBM(bmPreparedCanvas, bmWaterMarked) Then
                    ' Offset from the press point: a press at (100,50) with the mouse now at
                    ' (130,40) gives an offset of (30,-10).
                    txtElmt(WorkingText).ptLocationOffset = New Point(ptMouseNow.X - ptMouseDown.X, ptMouseNow.Y - ptMouseDown.Y)

                    'Setting the working text color may need updating, since, some text rects may bump into the placed text
                    txtElmt(WorkingText).TextColor = txtElmt(WorkingText).GetTextColor(bmWaterMarked)

                    'Next line is time consuming if we want a TextLined Text
                    If txtElmt(WorkingText).TE.CBoutlineText Then txtElmt(WorkingText).overLayText(bmWaterMarked, txtElmt(WorkingText).TextRectangle)

                    ' The text is drawn at the element's calculated font and rotated by its
                    ' NUDtextDegrees setting.
                    If Bmpfns.addRotatedTextToBM(bmWaterMarked, txtElmt(WorkingText).WorkingString, txtElmt(WorkingText).TextColor, txtElmt(WorkingText).TextRectangle, txtElmt(WorkingText).FontCalculated, txtElmt(WorkingText).TE.NUDtextDegrees) Then
                        PB.Image = bmWaterMarked
                        PB.Refresh()
                    End If

                End If

                ' Ends the drag only if one is in progress. The last move is drawn first, then the
                ' new position is stored, the location is written to the form, and MouseUp is
                ' raised, in that order.
                If bMouseUp Then
                    'Using somePicture.Image = box.Image to copy the Image into sommePicture.Image is a BAD strategy.
                    'It may result in what looks like all or parts of the Image, jumping up by One-Pixel and back.  
                    'Something about OVERWRITING - .NET is pre-caching something.
                    'So we will do our own 'Copy Image To Canvas' and we DO NOT assign BOX.Image = BOXImage. 
                    'We simply draw directly on Box 
                    bMouseMoving = False
                    txtElmt(WorkingText).updateMouseMovedLocation()
                    txtElmt(WorkingText).setForm1WorkingLocation(True)
                    PB.Image = Nothing
                    txtElmt(WorkingText).TE.EditSize = True
                    txtElmt(WorkingText).TextColor = txtElmt(WorkingText).GetTextColor(bmWaterMarked)
                    RaiseEvent MouseUp()
                End If
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' Cleared on every call, including the return at the first line, which skips this through
        ' Exit Sub.
        AppBusy = False
    End Sub
    ''' <summary>
    ''' Returns True only when the user confirms a font, and False on Cancel or error.
    ''' </summary>
    Public Function BtnTextSampleFont_Click(szCancas As Size) As Boolean
        Try
            Dim fdFontDialog As New FontDialog()
            fdFontDialog.AllowVerticalFonts = True
            fdFontDialog.AllowVectorFonts = True
            fdFontDialog.FontMustExist = True
            fdFontDialog.FontMustExist = True

            ' Normal text watermark font sizes would more likely be
            ' 18, 24, and 36. By setting fdFontDialog.MaxSize and 
            ' fdFontDialog.MinSize to 14, the dialog box will display 
            ' only 14 as an available font size
            fdFontDialog.MaxSize = 14
            ' Setting the minimum and maximum to the same value leaves 14 as the only size
            ' offered.
            fdFontDialog.MinSize = 14

            'Form1.lbl_font_sample has font: AllPurpose.Font 
            'Both the Label and the text Watermarks should have the Same Font by Default)
            fdFontDialog.Font = lblFontSample.Font
            Dim dlgrslt As System.Windows.Forms.DialogResult = fdFontDialog.ShowDialog()
            If dlgrslt = Windows.Forms.DialogResult.OK Then

                'Set lblFont & TextElement.sampleFont To New Font
                lblFontSample.Font = fdFontDialog.Font
                lblFontSample.Refresh()
                ' The element gets its own Font copy, separate from the label's, before its sizes
                ' are recalculated for the canvas.
                txtElmt(WorkingText).TE.SampleFont = fdFontDialog.Font.Clone
                txtElmt(WorkingText).StringChanged(szCancas)
                RaiseEvent NewText()                    'This will Mark the WorkingWatermark Changed
                fdFontDialog.Dispose()
                Return True

            End If
            fdFontDialog.Dispose()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function
    '-------------------------------------------------------------------------------------
    Public Function getNumberOfTextWMs(Optional bNumberToShowOnly As Boolean = True) As String
        Dim sreturn As String = "0"
        Try
            Dim iWorkingNumber As Integer = 0
            Dim iToShowNumber As Integer = 0
            ' Counts slots until the first Nothing. With 3 elements and 2 of them checked, the
            ' result is "2", or "3" when bNumberToShowOnly is False.
            For i = 0 To RunVersion.MaxNoTextWatermarks
                If txtElmt(i) Is Nothing Then Exit For
                iWorkingNumber += 1
                If txtElmt(i).TE.CBShowTextWM Then iToShowNumber += 1
            Next
            If bNumberToShowOnly Then
                sreturn = iToShowNumber.ToString()
            Else
                sreturn = iWorkingNumber.ToString
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sreturn
    End Function
    '-------------------------------------------------------------------------------------
    Public Sub getDebugData()
        Try
            ' Collects values of the working element for display on LblTestText.
            Dim sFtxtClr = cc.setStringFromColor(txtElmt(WorkingText).TE.PnlFixedTextColor)
            Dim sFoutLnClr = cc.setStringFromColor(txtElmt(WorkingText).TE.PnlTextOutlineColor)
            Dim sTxtClr = cc.setStringFromColor(txtElmt(WorkingText).TextColor)
            Dim sOLnClr = cc.setStringFromColor(txtElmt(WorkingText).OutlineTextColor)

            Dim msg As String = "Fxd Txt Pnl" & sFtxtClr
            msg &= "; Clr Txt: " & sTxtClr & vbCrLf
            msg &= "Fxd OutLn: " & sFoutLnClr
            msg &= "; Clr OutLn: " & sFtxtClr

            msg = "txtElmt(" & WorkingText.ToString & ").TE.CmbBxTextHeightWidth = " & txtElmt(WorkingText).TE.CmbBxTextHeightWidth.ToString
            msg &= vbCrLf & "CmbBxTextHeightWidth.SelectedIndex = " & Form1.CmbBxTextHeightWidth.SelectedIndex.ToString
            msg &= vbCrLf & "strCmbBxTextHeightWidth = " & txtElmt(WorkingText).TE.strCmbBxTextHeightWidth

            ' The label is made visible and brought to the front so the text shows above the
            ' picture.
            Form1.LblTestText.Text = msg
            Form1.LblTestText.Visible = True
            Form1.LblTestText.BringToFront()
            Form1.LblTestText.Refresh()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------------
    'Properties
    Public Property WorkingText() As Integer
        Get
            ' The value is not checked here; ChangeWorkingIndex is the method that clamps it into
            ' range.
            Return iWorkingText
        End Get
        Set(ByVal newValue As Integer)
            iWorkingText = newValue
        End Set
    End Property
    '-------------------------------------------------------------------------------------
    'Subs called by Form1 (The Top Level MWM Form class)
    Public Sub ColorChanged()
        'Last Updated Insets
        Try
            ' Each of these form-facing Subs only forwards the change to the working element and
            ' logs any exception.
            txtElmt(WorkingText).ColorChanged()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub LocationChanged()
        'Last Updated Location (See Location.Set in Class WaterMark)
        Try
            txtElmt(WorkingText).LocationChanged()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub SizeChanged(szCanvas As Size)
        'Last Updated Sizes WaterMarkRelSizeH and WaterMarkRelSizeW
        '('See Location.Set in Class WaterMark)
        Try
            ' The canvas size is passed so the element can turn its relative sizes into pixels.
            txtElmt(WorkingText).SizeChanged(szCanvas)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub StringChanged(szCanvas As Size)
        'Last Updated Sizes WaterMarkRelSizeH and WaterMarkRelSizeW
        '('See Location.Set in Class WaterMark)
        Try
            txtElmt(WorkingText).StringChanged(szCanvas)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub SelectText(pt As Point, szCanvas As Size)
        'used in form1.PBImputImage_MouseClick() and PBImputImage_MouseDoubleClick() 
        'Form1.LblTextDrag.text is a message only displayed when there are multiple watermarks and one, but not all
        '   are displayed.  So, if the user sees text NOT:
        '      alpha bowie 
        '   He pan move the image until it is visible, click on it, which will add our text to the imagewatermark.TextWorkingProjectData
        '--------------------------------------------------------------------------------------------------
        Try
            ' Turns a click in form coordinates into canvas coordinates, because the image is
            ' centred inside the picture box. With the box at (10,20) and 800x600 in size, and a
            ' 600x400 canvas, a click at (310,220) becomes (200,100).
            Dim ptUL As Point = Form1.PBmainImage.Location                  'Form1.pmainImage
            ' The / gives a Double that is rounded when stored, so an odd gap such as 201/2 =
            ' 100.5 is rounded to the even value, 100.
            Dim ileftOffset As Integer = (Form1.PBmainImage.Width - szCanvas.Width) / 2
            Dim iTopOffset As Integer = (Form1.PBmainImage.Height - szCanvas.Height) / 2
            Dim ptSelect As Point = New Point(pt.X - ileftOffset - ptUL.X, pt.Y - iTopOffset - ptUL.Y)
            Dim i As Integer
            Dim iMaxWMs As Integer = Form1.CmbBxSavedTextWaterMarks.Items.Count
            ' Elements are tested in index order and the loop stops at the first hit, so where
            ' rectangles overlap the lower-numbered element is selected.
            For i = 0 To iMaxWMs - 1

                If (txtElmt(i) IsNot Nothing) Then                      'Always True for the FirstTextWatermark
                    If (Not txtElmt(i).TE.CBTextFillWaterMark) Then    'No selection when it is filling the screen
                        ' The rectangles come from the last AddAllTextsToCanvas run, so hidden or
                        ' never-drawn elements are matched only against stale or empty rectangles.
                        If arth.PointWithinRectangle(ptSelect, rectTxt(i)) Then   'Procedure sets these rectangles
                            If i < iMaxWMs Then
                                ' Selection happens only by setting the form's combo box index;
                                ' nothing else here changes WorkingText.
                                Form1.CmbBxSavedTextWaterMarks.SelectedIndex = i : Exit For 'Exit this for loop
                            End If              'There are It4emCount WaterMarks in the Form1.CmbBxSavedTextWaterMarks
                        End If
                    End If
                End If
            Next
            ' The double-click hint is added only when all checked texts are shown and more than
            ' one watermark exists.
            If Form1.CBShowAllCheckedTextWMs.Checked And (iMaxWMs > 1) Then
                Form1.LblTextDrag.Text = "Drag Mouse to Move Selected Text. Double-Click to Select Text."
            Else
                Form1.LblTextDrag.Text = "Drag Mouse to Move Selected Text."
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    '.... end_of_class
End Class
