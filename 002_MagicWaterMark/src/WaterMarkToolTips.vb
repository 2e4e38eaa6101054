Imports System.Windows.Forms

''' <summary>
''' Keeps one ToolTip component and fills in its texts for the controls on whichever tab of Form1 is
''' selected. A tab's controls get their tips only when updateTips runs while that tab is showing,
''' so it must run again after a tab change before the new tab's controls have any text.
''' </summary>
Public Class WaterMarkToolTips
    ''' <summary>
    ''' One ToolTip is shared by every call. SetToolTip keeps only the latest text for each control.
    ''' Controls that got tips on an earlier tab keep them after the tab changes, so they still show
    ''' tips whenever Active is True.
    ''' </summary>
    Dim ttips As New ToolTip
    ''' <summary>
    ''' Nothing to do here, because the field initializer has already created ttips; updateTips can
    ''' be called as soon as the object exists.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' When bShowTips is True, the texts for the current tab are written, the timing and balloon
    ''' style are set, and the component is switched on. When it is False, only Active is cleared.
    ''' That hides every tip but keeps the stored texts, so a later True call brings back tips on
    ''' every tab already set up.
    ''' </summary>
    Public Sub updateTips(ByVal bShowTips As Boolean)
        Try
            ' The vbCrLf starting value is never displayed, because every branch assigns a new
            ' string before each SetToolTip call.
            Dim strTip As String = vbCrLf
            If bShowTips Then
                ' SelectedIndex counts tabs from zero. Indexes 0 to 3 each have a Case. Any other
                ' value, such as -1 when no tab is selected, sets no texts, but the delays and
                ' activation after End Select still run.
                Select Case Form1.TabControl1.SelectedIndex
                    Case 0 ' Tab Select Images for WaterMarking
                        'Select Images Tab 
                        strTip = "Select One or more Images to be WaterMarked"

                        ' Each branch repeats one pattern: build strTip, then attach it to a
                        ' single control. Giving strTip a new string afterwards does not change
                        ' the text already stored for this control.
                        ttips.SetToolTip(Form1.BtnBrowseTextOriginals, strTip)
                        strTip = "Remove All Images Selected to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnRemoveAllCanvases, strTip)
                        strTip = "Remove Only the Selected Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnRemoveSelectedCanvas, strTip)
                        strTip = "View the Previous Selected Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnPreviousCanvas, strTip)
                        strTip = "View the Next Selected Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnNextCanvas, strTip)
                        strTip = "Scale Down the WaterMarked Image to Fit Within a Defined Width and Height"
                        ' The tip names the width and height limits set in the two numeric boxes
                        ' that follow. The three controls form one group on this tab.
                        ttips.SetToolTip(Form1.CBclampImageSize, strTip)
                        strTip = "Maximum Width of All WaterMarked Images"
                        ttips.SetToolTip(Form1.NUDimageWidthLimit, strTip)
                        strTip = "Maximum Height of All WaterMarked Images"
                        ttips.SetToolTip(Form1.NUDimageHeightLimit, strTip)

                    Case 1 ' Tab Text Watermark
                        'Add Text Watermark
                        strTip = "View Previous Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnPreviousTextCanvas, strTip)
                        strTip = "View Next Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnNextTextCanvas, strTip)
                        strTip = "Keep Checked to Add Selected Text as as WaterMark"
                        ' The Keep Checked wording matches the image tab's CBincludeImageWM tip.
                        ' Each tab has its own checkbox that decides whether its watermark kind is
                        ' added.
                        ttips.SetToolTip(Form1.CBshowTextWM, strTip)
                        strTip = "Select a Text WaterMark to View and Edit"
                        ttips.SetToolTip(Form1.CmbBxSavedTextWaterMarks, strTip)
                        strTip = "Text Color if Fixed Color Selected"
                        ' Joining with vbCrLf breaks the balloon into separate lines. Here the tip
                        ' shows two lines: the purpose, then the click hint.
                        strTip = strTip & vbCrLf & "Click on the Color to Change it"
                        ' PnlFixedTextColor gets a second text further down this same branch.
                        ' Since SetToolTip keeps only the last text for a control, that later text
                        ' is the one displayed.
                        ttips.SetToolTip(Form1.PnlFixedTextColor, strTip)
                        strTip = "Click to Use a Fixed Text Color"
                        ttips.SetToolTip(Form1.RBfixedTextColor, strTip)
                        strTip = "Click to Use a Contrasting Text Color"
                        strTip = strTip & vbCrLf & "Text Color will Contrast with Image Behind It"
                        ttips.SetToolTip(Form1.RBcontrastTextColor, strTip)
                        strTip = "Click to Use a Black or White Text Color"
                        strTip = strTip & vbCrLf & "Text Color will Contrast with Image Behind It"
                        ttips.SetToolTip(Form1.RBblackWhiteTextColor, strTip)
                        strTip = "Threshold for Changing Black to White"
                        strTip = strTip & vbCrLf & "White Text will be Used Below Threshold"
                        strTip = strTip & vbCrLf & "Black Text will be Used Above Threshold"
                        ' The 20 .. 80 range exists only as text. Nothing here reads the numeric
                        ' box's Minimum or Maximum, so if the control's limits change, this string
                        ' has to be edited to match.
                        strTip = strTip & vbCrLf & "Adjustable Range 20 .. 80"
                        ttips.SetToolTip(Form1.NUDtextBlackWhiteThreshold, strTip)
                        strTip = "Check to Add an Outline Color Around Text"
                        ttips.SetToolTip(Form1.CBoutlineText, strTip)
                        strTip = "Check to Use a Fixed Outline Color"
                        strTip = strTip & vbCrLf & "Otherwise a Color Contrasting to Text will be Used"
                        ' Both tips describe the outline. The checkbox chooses between the fixed
                        ' panel color set next and a color that contrasts with the text.
                        ttips.SetToolTip(Form1.CBtextOutlineColor, strTip)
                        strTip = "Fixed Color Used to Outline Text"
                        strTip = strTip & vbCrLf & "Click on the Color to Change it"
                        ttips.SetToolTip(Form1.PnlTextOutlineColor, strTip)
                        strTip = "Round the Corners of Text Outline"
                        strTip = strTip & vbCrLf & "Range 0 .. 50% of Text Size"
                        ttips.SetToolTip(Form1.NUDTextOutlineCorners, strTip)
                        strTip = "Check to Fill Images with a Repeating WaterMark"
                        strTip = strTip & vbCrLf & "# of Un-Angled Lines and Spaces Can Be Selected"
                        ' This tip belongs to the fill-mode checkbox. The line count and spacing
                        ' controls it mentions get their own tips just below.
                        ttips.SetToolTip(Form1.CBTextFillWaterMark, strTip)
                        strTip = "Number of Horizontal Fill Lines To Use"
                        strTip = strTip & vbCrLf & "Too Many Lines Will Disappear on Small Images"
                        strTip = strTip & vbCrLf & "Additional Lines will be Added to Rotated Text"
                        ttips.SetToolTip(Form1.NUDTextFillRepeatLines, strTip)

                        strTip = "Number of Spaces Between Horizontal Fill Lines"
                        ttips.SetToolTip(Form1.NUDtextFillLineSpacing, strTip)
                        strTip = "Size of Text as % of Image Being WaterMarked"
                        ttips.SetToolTip(Form1.NUDtextSizePercent, strTip)
                        strTip = "Angle of Text WaterMark"
                        strTip = strTip & vbCrLf & "Range -90 .. +90 degrees"
                        ttips.SetToolTip(Form1.NUDtextDegrees, strTip)
                        strTip = "Transparency of Text WaterMark"
                        strTip = strTip & vbCrLf & "Range 0 (transparent) to 100 (fully opaque)"
                        ' The quoted 0 to 100 scale gives 0 as transparent and 100 as fully
                        ' opaque. The image tab uses the same wording for NUDimageTransparency.
                        ttips.SetToolTip(Form1.NUDtextTransparency, strTip)
                        strTip = "Enter Your Text WaterMark Here"
                        strTip = strTip & vbCrLf & "Line Breaks Will Be Ignored for Fill-Text"
                        ttips.SetToolTip(Form1.TBwaterMarkText, strTip)
                        strTip = "Show All Images to be used as WaterMarks"
                        ' On the text tab, a checkbox for showing image watermarks also gets a
                        ' tip. The image tab gives CBshowAllTextWMs the matching tip, so each tab
                        ' can show the other watermark kind next to its own.
                        ttips.SetToolTip(Form1.CBshowAllImageWMs, strTip)
                        strTip = "Show All Text to be used as WaterMarks"
                        strTip = strTip & vbCrLf & "Only the Selected Text WaterMark can be Edited"
                        ttips.SetToolTip(Form1.CBShowAllCheckedTextWMs, strTip)

                        strTip = "Select whether to Size the Text WaterMark by Height or Width"
                        strTip = strTip & vbCrLf & "Auto option will select the smaller size"
                        ' The Auto behaviour described here is only text in the tip. This method
                        ' does not read the combo box's selection.
                        ttips.SetToolTip(Form1.CmbBxTextHeightWidth, strTip)


                        strTip = "Click to Edit the Text Font to be used"
                        strTip = strTip & vbCrLf & "Any True-Type Font installed on Your PC can be used"
                        ttips.SetToolTip(Form1.BtnEditTextSampleFont, strTip)

                        strTip = "Delete the Selected Text WaterMark from Your List"
                        ttips.SetToolTip(Form1.BtnDeleteTextWMfromList, strTip)

                        strTip = "Add a New Text WaterMark to Your List"

                        ttips.SetToolTip(Form1.BtnNewTextWM, strTip)

                        strTip = "Fixed Color for Text"
                        strTip = strTip & vbCrLf & "Click on the Color to Change it"
                        ' This assignment replaces the text given to PnlFixedTextColor earlier in
                        ' this branch. It is the last SetToolTip for that panel, so these two
                        ' lines are what the balloon shows.
                        ttips.SetToolTip(Form1.PnlFixedTextColor, strTip)
                        strTip = "Position the Text WaterMark from the Left"
                        ' Six radio buttons follow, three across and three down. Each direction's
                        ' numeric offset box gets its tip after them.
                        ttips.SetToolTip(Form1.RBtextLeft, strTip)
                        strTip = "Position Text WaterMark Centrally Left to Right"
                        ttips.SetToolTip(Form1.RBtextCentreAcross, strTip)
                        strTip = "Position the Text WaterMark from the Right"
                        ttips.SetToolTip(Form1.RBtextRight, strTip)
                        strTip = "Position the Text WaterMark from the Top"
                        ttips.SetToolTip(Form1.RBtextDown, strTip)
                        strTip = "Position Text WaterMark Centrally Top to Bottom"
                        ttips.SetToolTip(Form1.RBtextCentreDown, strTip)
                        strTip = "Position the Text WaterMark from the Bottom"
                        ttips.SetToolTip(Form1.RBtextUp, strTip)
                        strTip = "Value as % Width of Text to be WaterMarked"
                        strTip = strTip & vbCrLf & "Text Watermark will positioned from Left"
                        ' Each offset box gets the same percentage wording as its opposite. Only
                        ' the second line, naming the edge measured from, tells the paired tips
                        ' apart.
                        ttips.SetToolTip(Form1.NUDTextLeft, strTip)
                        strTip = "Value as % Width of Text to be WaterMarked"
                        strTip = strTip & vbCrLf & "Text Watermark will positioned from Right"
                        ttips.SetToolTip(Form1.NUDtextRight, strTip)
                        strTip = "Value as % Height of Text to be WaterMarked"
                        strTip = strTip & vbCrLf & "Text Watermark will positioned from Top"
                        ttips.SetToolTip(Form1.NUDtextDown, strTip)
                        strTip = "Value as % Height of Text to be WaterMarked"
                        strTip = strTip & vbCrLf & "Text Watermark will positioned from Bottom"
                        ttips.SetToolTip(Form1.NUDtextUP, strTip)

                    ' The image-watermark branch follows the same layout as the text branch:
                    ' source selection, size, transparency and angle, then position buttons with
                    ' their offset boxes, then canvas navigation.
                    Case 2 ' Tab Image WaterMark

                        'Add Images Watermark
                        strTip = "Select Image(s) to Use as WaterMark(s)"
                        ttips.SetToolTip(Form1.BtnBrowseImageWaterMark, strTip)
                        strTip = "Remove Selected Image WaterMark"
                        ttips.SetToolTip(Form1.BtnRemoveImageWM, strTip)
                        strTip = "Round the Corners of the Selected Image WaterMark"
                        strTip = strTip & vbCrLf & "Range 0 ..50% of Image Height or Width"
                        ' The 0 ..50% limit is tip text only. As with the other quoted ranges, it
                        ' has to be kept in step with the control's real limits by hand.
                        ttips.SetToolTip(Form1.NUDinsetRoundCorners, strTip)
                        strTip = "Keep Checked to Add Selected Image as as WaterMark"
                        ttips.SetToolTip(Form1.CBincludeImageWM, strTip)
                        strTip = "Set Image WaterMark as Size in % of Image to be WaterMarked"
                        ttips.SetToolTip(Form1.NUDimageSizePercent, strTip)
                        strTip = "Transparency of Image WaterMark"
                        strTip = strTip & vbCrLf & "Range 0 (transparent) to 100 (fully opaque)"
                        ttips.SetToolTip(Form1.NUDimageTransparency, strTip)
                        strTip = "Angle of Image WaterMark"
                        strTip = strTip & vbCrLf & "Range -90 .. +90 degrees"
                        ttips.SetToolTip(Form1.NUDimageDegrees, strTip)
                        strTip = "Show All Images to be used as WaterMarks"
                        strTip = strTip & vbCrLf & "Only the Selected Image WaterMark can be Edited"
                        ' Only the selected image watermark can be edited. The checkbox changes
                        ' what is displayed, not which watermark the controls act on.
                        ttips.SetToolTip(Form1.CBshowAllCheckedImageWMs, strTip)
                        strTip = "Show All Selected Text WaterMarks"
                        ttips.SetToolTip(Form1.CBshowAllTextWMs, strTip)

                        strTip = "Select whether to Size the Image WaterMark by Height or Width"
                        strTip = strTip & vbCrLf & "Auto option will select the smaller size"
                        ttips.SetToolTip(Form1.CmbBxImageHeightWidth, strTip)

                        strTip = "Position the Image WaterMark from the Left"
                        ttips.SetToolTip(Form1.RBimageLeft, strTip)
                        strTip = "Position Image WaterMark Centrally Left to Right"
                        ttips.SetToolTip(Form1.RBimageCentreAcross, strTip)
                        strTip = "Position the Image WaterMark from the Right"
                        ttips.SetToolTip(Form1.RBimageRight, strTip)
                        strTip = "Position the Image WaterMark from the Top"
                        ttips.SetToolTip(Form1.RBimageTopDown, strTip)
                        strTip = "Position Image WaterMark Centrally Top to Bottom"
                        ttips.SetToolTip(Form1.RBimageCentreDown, strTip)
                        strTip = "Position the Image WaterMark from the Bottom"
                        ttips.SetToolTip(Form1.RBimageBottomUp, strTip)

                        ' The four offset boxes on this tab repeat the text tab's wording. Only
                        ' the watermark kind is changed to Image.
                        strTip = "Value as % Width of Image to be WaterMarked"
                        strTip = strTip & vbCrLf & "Image Watermark will positioned from Left"
                        ttips.SetToolTip(Form1.NUDimageLeft, strTip)
                        strTip = "Value as % Width of Image to be WaterMarked"
                        strTip = strTip & vbCrLf & "Image Watermark will positioned from Right"
                        ttips.SetToolTip(Form1.NUDimageRight, strTip)
                        strTip = "Value as % Height of Image to be WaterMarked"
                        strTip = strTip & vbCrLf & "Image Watermark will positioned from Top"
                        ttips.SetToolTip(Form1.NUDimageTopDown, strTip)
                        strTip = "Value as % Height of Image to be WaterMarked"
                        strTip = strTip & vbCrLf & "Image Watermark will positioned from Bottom"
                        ttips.SetToolTip(Form1.NUDimageBottomUp, strTip)
                        ' Image Canvas Picture box on top right of Image Watermark
                        strTip = "View Previous Image to be WaterMarked"
                        ' Every tab has its own pair of previous and next buttons. Each pair gets
                        ' its tips only while its tab is selected.
                        ttips.SetToolTip(Form1.BtnPreviousImageCanvas, strTip)
                        strTip = "View Next Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnNextImageCanvas, strTip)

                    ' The last tab holds the output settings and the buttons that start or stop
                    ' saving.
                    Case 3 ' tab Preview
                        'Tab Add Watermark
                        ' Image Canvas Picture box on top right
                        strTip = "View Previous Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnPreviousCompleteCanvas, strTip)
                        strTip = "View Next Image to be WaterMarked"
                        ttips.SetToolTip(Form1.BtnNextCompleteCanvas, strTip)

                        strTip = "Remove Image to be WaterMarked from List"
                        strTip = strTip & vbCrLf & "After WaterMarks have been Added"
                        ttips.SetToolTip(Form1.CBremoveOriginalOnceWaterMarked, strTip)

                        strTip = "Adjust the Quality of WaterMarked Images Created"
                        strTip = strTip & vbCrLf & "Reducing Quality can significantly reduce File Size"
                        strTip = strTip & vbCrLf & "Speeding Up DownLoad Times and Reducing BandWidth"
                        ' The checkbox turns quality adjustment on or off. The numeric box just
                        ' below holds the actual quality value.
                        ttips.SetToolTip(Form1.CBsetJPGquality, strTip)
                        strTip = "Set Quality of JPG Images WaterMarked"
                        strTip = strTip & vbCrLf & "Range 5 (poor) .. 100 (excellent)"
                        strTip = strTip & vbCrLf & "Values from 60 .. 80 are good quality"
                        ' The quoted scale of 5 to 100, with 60 to 80 suggested, is fixed text. A
                        ' change to NUDimageQuality's limits needs this string changed too.
                        ttips.SetToolTip(Form1.NUDimageQuality, strTip)

                        strTip = "Display the Last Saved Image after WaterMarking"
                        strTip = strTip & vbCrLf & "The Image will be Displayed in Your Default-Viewer"
                        ttips.SetToolTip(Form1.CBdisplaySaved, strTip)
                        strTip = "Stop WaterMarking Images"
                        strTip = strTip & vbCrLf & "WaterMarking will Stop once Selecting Image Completed"
                        ' The wording says cancelling takes effect once the current image is
                        ' finished. This method only sets the tip and plays no part in that
                        ' behaviour.
                        ttips.SetToolTip(Form1.BtnCancelWaterMarking, strTip)
                        strTip = "All Images Listed for WaterMarking Will Be WaterMarked"
                        ttips.SetToolTip(Form1.BtnSaveAllWaterMarkedImages, strTip)
                        strTip = "WaterMark the Selected Image"
                        ttips.SetToolTip(Form1.BtnSaveOneWaterMarkedImage, strTip)
                End Select


                ' AutoPopDelay is in milliseconds. 10000 keeps a tip on screen for ten seconds
                ' while the pointer rests on the control, long enough for the multi-line texts
                ' above.
                ttips.AutoPopDelay = 10000
                ' The first tip appears after half a second (500 milliseconds) of hovering.
                ttips.InitialDelay = 500
                ' Moving to another control shows its tip after 300 milliseconds, quicker than the
                ' first one.
                ttips.ReshowDelay = 300

                ' Balloon style is set on every True call, just before activation.
                ttips.IsBalloon = True
                ' Activation happens even when no Case matched. In that case only tips stored on
                ' earlier calls appear.
                ttips.Active = True
            Else
                ' The texts and delays stay as they are. Because of that, switching tips back on
                ' needs no rebuild for tabs already visited, though the current tab is rewritten
                ' anyway.
                ttips.Active = False
            End If
        Catch ex As Exception
            ' Any exception from a SetToolTip call or property assignment goes to
            ' Globals.Errors.addError and is not rethrown. Texts set before the failure stay in
            ' place, while the delays, balloon style and Active keep their values from the
            ' previous call.
            Globals.Errors.addError(ex)
        End Try
    End Sub
End Class
