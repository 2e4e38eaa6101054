Public Class OptionSettings
    ''' <summary>
    ''' Every option is held as text so the whole set can be joined into one record by
    ''' getAllOptionData and split back by setAllOptionData. The typed properties below convert
    ''' these strings to and from Boolean and Decimal.
    ''' </summary>
    Private sSaveFolder As String = "C:\PelmeNix\MagicWaterMark\"
    Private sAddQualitySubFolders As String = "TRUE"
    Private sJPGqualityLevel As String = "80"
    Private sPrefixToAdd As String = ""
    Private sUseOriginalFileName As String = "TRUE"
    Private sCustomFileName As String = "CustomName"
    Private sSuffixToAdd As String = ""
    Private sHidePortionsOverPNGImages As String = "FALSE"
    Private sClampWMoriginal As String = "FALSE"
    Private sClampWMwidth As String = "640"
    Private sClampWMheight As String = "480"
    ''' <summary>
    ''' sClampChanged is not part of the saved record. Every write to a clamp property sets it to
    ''' "TRUE", and only outside code can clear it.
    ''' </summary>
    Private sClampChanged As String = "False"

    ''' <summary>
    ''' sData is a record built by getAllOptionData. An empty or old-style string with no ItemBreak
    ''' makes the options be read from the form controls instead.
    ''' </summary>
    Public Sub New(sData As String)
        'TESTED
        If RunVersion.VersionToUse = RunVersion.versions.Premium Or
           RunVersion.VersionToUse = RunVersion.versions.PremiumTrial Then
            ' The transparency option is shown only in the Premium and PremiumTrial run versions,
            ' and it is hidden in every other version.
            Form1.CBhideTransparent.Visible = True
        Else
            Form1.CBhideTransparent.Visible = False
        End If

        ' This must run before the folder check below, because that check reads TBsaveFolder,
        ' which setAllForm1Options has just filled from the loaded record.
        setAllOptionData(sData)
        Form1.TBcustomName.Visible = Form1.RBcustomName.Checked

        'ensure the default save folder works in Controlled Folder Access
        If Not checkControlledFolderAccess(Form1.TBsaveFolder.Text) Then
            setDefaultSaveFolder()
        End If

    End Sub

    Private Sub setDefaultSaveFolder()
        'should always work so is igmored
        Try
            sSaveFolder = "C:\PelmeNix\MagicWaterMark\"
            Form1.TBsaveFolder.Text = sSaveFolder
            ' The default folder is created if missing so that later saves under it do not start
            ' from a nonexistent directory.
            If Not My.Computer.FileSystem.DirectoryExists(sSaveFolder) Then My.Computer.FileSystem.CreateDirectory(sSaveFolder)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    Public Sub showOptions()
        'TESTED
        Try
            ' The main container is disabled while the options panel is open, so only the options
            ' can be used. closeOptions re-enables it.
            Form1.SCntMain.Enabled = False
            Form1.SCoptions.Visible = True
            Form1.SCoptions.BringToFront()
            Form1.Refresh()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' bUpdateChanges True commits the control values into the stored options. False writes the
    ''' stored options back onto the controls, which throws away any unsaved edits.
    ''' </summary>
    Public Sub closeOptions(Optional bUpdateChanges As Boolean = False)
        'NOT VALIDATED ???
        Dim sMsg As String
        'not tested
        Try
            'if the name is too short -### programer error??
            If Form1.RBcustomName.Checked And Form1.TBcustomName.Text.Length < 3 Then
                sMsg = "Custom File Name too Short" & vbCrLf
                sMsg &= "Please enter a name of least 3 characters"

                ' The form is raised to topmost only while the message box is up and is then
                ' restored.
                Form1.TopMost = True
                MsgBox(sMsg, MsgBoxStyle.Information, "FileName Too Short")
                Form1.TopMost = False
                ' Exiting here skips re-enabling SCntMain, so the options panel stays open and the
                ' main area stays disabled until a valid name is entered.
                Exit Sub
            End If

            Form1.SCoptions.Visible = False
            If bUpdateChanges Then
                'TESTED
                getAllForm1Options()
            Else
                setAllForm1Options()
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' These two lines run on every path except the short-name exit, including after a caught
        ' error.
        Form1.SCntMain.Enabled = True
        Form1.TopMost = False
        'TESTED
    End Sub

    ''' <summary>
    ''' The test returns True only when a small file can actually be written to and then deleted
    ''' from sFolder, which creates the folder if needed. sFolder is joined straight to the file
    ''' name, so it must end with a backslash. Any exception goes to ControlledFolderAccessError and
    ''' the result is False.
    ''' </summary>
    Private Function checkControlledFolderAccess(sFolder As String, Optional bAddSaveFolderChanged As Boolean = False) As Boolean
        Try
            Dim sTestMessage As String = "Hello - I hope you can save me" & vbCrLf & "thanks"
            ' vbCrLf is passed as a string separator, so the message splits into its two lines,
            ' which WriteAllLines then writes.
            Dim lines = sTestMessage.Split(vbCrLf, StringSplitOptions.None)

            If Not My.Computer.FileSystem.DirectoryExists(sFolder) Then My.Computer.FileSystem.CreateDirectory(sFolder)
            Dim sFilepath As String = sFolder & "TestFileABCDEFG.txt"
            ' A test file left from an earlier run is removed first, so the existence check after
            ' the write reflects this write alone.
            If My.Computer.FileSystem.FileExists(sFilepath) Then My.Computer.FileSystem.DeleteFile(sFilepath)
            System.IO.File.WriteAllLines(sFilepath, lines)
            If My.Computer.FileSystem.FileExists(sFilepath) Then
                My.Computer.FileSystem.DeleteFile(sFilepath)
                Return True
            End If

        Catch ex As Exception
            ControlledFolderAccessError(ex, bAddSaveFolderChanged)
        End Try
        Return False
    End Function

    Public Sub editSaveFolder()
        'TESTED - last error not tested
        Try
            Dim fbd As New FolderBrowserDialog
            fbd.Description = "Select Save Images Folder"
            ' The dialog starts at the current save folder. That text ends with a backslash, while
            ' the path the dialog returns does not.
            fbd.SelectedPath = Form1.TBsaveFolder.Text
            fbd.ShowNewFolderButton = True
            fbd.ShowNewFolderButton = True

            '20230707 version 1.2.0.0 add Controlled Folder Access
            If fbd.ShowDialog() = vbOK Then
                ' The dialog path is given a trailing backslash because the rest of the class
                ' builds file paths by plain concatenation onto the save folder.
                If checkControlledFolderAccess(fbd.SelectedPath & "\", True) Then
                    ' The new folder is kept only if the write test passes. On failure, the error
                    ' handler may already have reset the folder to the default, because True is
                    ' passed.
                    Form1.TBsaveFolder.Text = fbd.SelectedPath & "\"
                    sSaveFolder = Form1.TBsaveFolder.Text
                    Form1.TBsaveFolder.Refresh()
                End If
            End If
        Catch ex As Exception
            ' An exception from the dialog itself gets the same folder-access handling and is also
            ' logged.
            ControlledFolderAccessError(ex, True)
            Errors.addError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The explanation is shown only when the exception text contains "Could not find". Other
    ''' exceptions pass silently apart from the flag resets at the end.
    ''' </summary>
    Private Sub ControlledFolderAccessError(exIn As Exception, Optional bAddSaveFolderChanged As Boolean = False)
        'TESTED
        Try
            If exIn.ToString.Contains("Could not find") Then
                Form1.TopMost = True
                Dim sMDG As String
                sMDG = "Your PC has 'Controlled Folder Access' Set" & vbCrLf
                sMDG &= "This prevents your WaterMarked Images from being saved to special Windows Folders - such as 'Pictures'" & vbCrLf
                sMDG &= "You have 3 Options on Where to Save WaterMarked Images:" & vbCrLf
                sMDG &= "   1. Keep or Select a Folder for Image Saving that is not a Special Windows Folder (such as Documents or Pictures)" & vbCrLf
                sMDG &= "   2. Edit Windows Security to allow this App through 'Controlled Folder Access' so it can save WaterMarked images in your 'Pictures' Folder" & vbCrLf
                sMDG &= "   3. Turn Off 'Controlled Folder Access' to allow this App to save WaterMarked images in your 'Pictures' folder" & vbCrLf

                ' Only callers that pass True, such as editSaveFolder, get the folder reset here.
                ' The constructor does its own reset.
                If bAddSaveFolderChanged Then
                    setDefaultSaveFolder()
                    sMDG &= vbCrLf & "The 'Save Folder' has been changed to a valid working option"
                End If
                MsgBox(sMDG, MsgBoxStyle.Information, "Controlled Folder Access block")
                Form1.TopMost = False
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        ' AppBusy and TopMost are cleared on every path through this handler, whatever the
        ' exception was.
        AppBusy = False
        Form1.TopMost = False
    End Sub

    ''' <summary>
    ''' The eleven values are joined with ItemBreak in a fixed order that setAllOptionData relies on
    ''' by position. Booleans come out as "TRUE" or "FALSE" and numbers as whole-number text. For
    ''' example, the defaults begin "C:\...\" &amp; ItemBreak &amp; "TRUE" &amp; ItemBreak &amp;
    ''' "80".
    ''' </summary>
    Public Function getAllOptionData() As String
        'TESTED
        Dim sReturn As String = " "
        'Used to save into registry - as string
        Try
            sReturn = SaveFolder
            sReturn &= ItemBreak & AddQualitySubFolders
            sReturn &= ItemBreak & JPGqualityLevel
            sReturn &= ItemBreak & PrefixToAdd
            sReturn &= ItemBreak & UseOriginalFileName
            sReturn &= ItemBreak & CustomFileName
            sReturn &= ItemBreak & SuffixToAdd
            sReturn &= ItemBreak & HidePortionsOverPNGImages
            sReturn &= ItemBreak & ClampWMoriginal
            sReturn &= ItemBreak & ClampWMwidth
            sReturn &= ItemBreak & ClampWMheight
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sReturn
    End Function

    Public Function setAllOptionData(sData As String) As Boolean
        'TESTED
        Try
            ' A record with ItemBreak but not exactly 11 parts changes nothing and returns False.
            ' Any text with no ItemBreak, including an empty string, takes the form-reading branch
            ' instead.
            If sData.Contains(ItemBreak) Then
                Dim OptionSet() As String = sData.Split(ItemBreak)
                'directory\no=true\qlty=95\prefix=\no orig=false\file name=custom\suffix-
                'Can now have 11 items
                If OptionSet.Length = 11 Then
                    ' The indexes must match the order used in getAllOptionData. The folder is
                    ' item 0 and the clamp height is item 10.
                    sSaveFolder = OptionSet(0)
                    sAddQualitySubFolders = OptionSet(1)
                    sJPGqualityLevel = OptionSet(2)
                    sPrefixToAdd = OptionSet(3)
                    sUseOriginalFileName = OptionSet(4)
                    sCustomFileName = OptionSet(5)
                    sSuffixToAdd = OptionSet(6)
                    sHidePortionsOverPNGImages = OptionSet(7)
                    sClampWMoriginal = OptionSet(8)
                    sClampWMwidth = OptionSet(9)
                    sClampWMheight = OptionSet(10)
                    ' After loading the fields, the result is pushed onto the controls. A value
                    ' that a control rejects makes this return False, but the fields keep the
                    ' loaded text.
                    Return setAllForm1Options()
                End If
            Else
                'depreciated but just in case a registry setting exists
                Return getAllForm1Options()
            End If

        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Assigning the three clamp properties here always sets ClampChanged to True, even when their
    ''' values are unchanged.
    ''' </summary>
    Public Function getAllForm1Options() As Boolean
        'reads the option values from the form controls
        Try
            SaveFolder = Form1.TBsaveFolder.Text
            ' The Boolean and Decimal properties turn control values back into their stored text
            ' forms, for example quality 95 becomes "95".
            AddQualitySubFolders = Form1.CBseparateQualitySaveFolders.Checked
            JPGqualityLevel = Form1.NUDimageQuality.Value
            PrefixToAdd = Form1.TBprefix.Text
            UseOriginalFileName = Form1.RBoriginalName.Checked
            CustomFileName = Form1.TBcustomName.Text
            SuffixToAdd = Form1.TBsuffix.Text
            HidePortionsOverPNGImages = Form1.CBhideTransparent.Checked
            ClampWMoriginal = Form1.CBclampImageSize.Checked
            ClampWMwidth = Form1.NUDimageWidthLimit.Value
            ClampWMheight = Form1.NUDimageHeightLimit.Value
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Function setAllForm1Options() As Boolean
        'writes the option values to the form controls
        Try
            ' AppBusy stays True for the whole batch of control writes. It is cleared on both the
            ' success path and the failure path.
            AppBusy = True
            Form1.TBsaveFolder.Text = SaveFolder
            Form1.CBseparateQualitySaveFolders.Checked = AddQualitySubFolders
            ' Assigning a NumericUpDown value outside its Minimum–Maximum range throws, which ends
            ' the batch early with False and leaves the later controls unchanged.
            Form1.NUDimageQuality.Value = JPGqualityLevel
            Form1.TBprefix.Text = PrefixToAdd
            Form1.RBoriginalName.Checked = UseOriginalFileName
            ' Both radio buttons are set explicitly, so exactly one of original name and custom
            ' name ends up checked.
            Form1.RBcustomName.Checked = Not UseOriginalFileName
            Form1.TBcustomName.Text = CustomFileName
            Form1.TBsuffix.Text = SuffixToAdd
            Form1.CBhideTransparent.Checked = HidePortionsOverPNGImages
            Form1.CBclampImageSize.Checked = ClampWMoriginal
            Form1.NUDimageWidthLimit.Value = ClampWMwidth
            Form1.NUDimageHeightLimit.Value = ClampWMheight
            AppBusy = False
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        AppBusy = False
        Return False
    End Function

    Private Property AddQualitySubFolders As Boolean
        Get
            ' The text is compared case-insensitively, so "true", "True" and "TRUE" all read as
            ' True, and any other text reads as False.
            If sAddQualitySubFolders.ToUpper = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then sAddQualitySubFolders = "TRUE" Else sAddQualitySubFolders = "FALSE"
        End Set
    End Property

    Public Property ClampWMheight As Decimal
        Get 'height
            ' The height is not parsed here. It comes from arth.getValidNUDvalueFromString, which
            ' is given the stored text, the height control and 90.
            Return arth.getValidNUDvalueFromString(sClampWMheight, Form1.NUDimageHeightLimit, 90D)
        End Get
        Set(value As Decimal)
            ' Convert.ToInt32 rounds to the nearest even integer on .5, so 480.5 is stored as
            ' "480" and 481.5 as "482".
            sClampWMheight = Convert.ToInt32(value).ToString
            ClampChanged = True
        End Set
    End Property

    Public Property ClampWMoriginal As Boolean
        Get
            If sClampWMoriginal.ToUpper = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then sClampWMoriginal = "TRUE" Else sClampWMoriginal = "FALSE"
            ClampChanged = True
        End Set
    End Property

    Public Property ClampWMwidth As Decimal
        Get
            Return arth.getValidNUDvalueFromString(sClampWMwidth, Form1.NUDimageWidthLimit, 90D)
        End Get
        Set(value As Decimal)
            sClampWMwidth = Convert.ToInt32(value).ToString
            ClampChanged = True
        End Set
    End Property

    Private Property CustomFileName As String
        Get
            Return sCustomFileName
        End Get
        Set(value As String)
            sCustomFileName = value
        End Set
    End Property

    Private Property HidePortionsOverPNGImages As Boolean
        Get
            If sHidePortionsOverPNGImages.ToUpper = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then sHidePortionsOverPNGImages = "TRUE" Else sHidePortionsOverPNGImages = "FALSE"
        End Set
    End Property

    Public Property JPGqualityLevel As Decimal
        Get
            Return arth.getValidNUDvalueFromString(sJPGqualityLevel, Form1.NUDimageQuality, 90D)
        End Get
        Set(value As Decimal)
            sJPGqualityLevel = Convert.ToInt32(value).ToString
        End Set
    End Property

    Private Property PrefixToAdd As String
        Get
            Return sPrefixToAdd
        End Get
        Set(value As String)
            sPrefixToAdd = value
        End Set
    End Property

    Private Property SaveFolder As String
        Get
            Return sSaveFolder
        End Get
        Set(value As String)
            sSaveFolder = value
        End Set
    End Property

    Private Property SuffixToAdd As String
        Get
            Return sSuffixToAdd
        End Get
        Set(value As String)
            sSuffixToAdd = value
        End Set
    End Property

    Private Property UseOriginalFileName As Boolean
        Get
            If sUseOriginalFileName.ToUpper = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then sUseOriginalFileName = "TRUE" Else sUseOriginalFileName = "FALSE"
        End Set
    End Property

    ''' <summary>
    ''' This flag is kept as text like the other options, but it is never part of the saved record.
    ''' </summary>
    Public Property ClampChanged As Boolean 'flag to see if a Clamp NUD has changed value
        Get
            If sClampChanged.ToUpper = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then sClampChanged = "TRUE" Else sClampChanged = "FALSE"
        End Set
    End Property

    ''' <summary>
    ''' The result is the path actually written. A single space means the size check, naming or save
    ''' failed. This public overload takes the bitmap first, while the private one that does the
    ''' writing takes the path first.
    ''' </summary>
    Public Function SaveBitmap(bm As Bitmap, sFileNamePath As String) As String
        'TESTED - error catch not tested
        Try
            ' The size test comes from arth.bmValidSize. When it fails, no name is generated and
            ' nothing is written.
            If arth.bmValidSize(bm) Then
                Dim sRet As String = getFileSaveName(sFileNamePath)
                If SaveBitmap(sRet, bm) Then
                    Return sRet
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return " "
    End Function

    ''' <summary>
    ''' The output path is built as folder, optional quality subfolder, prefix, name, suffix and
    ''' original extension. For example, with folder "C:\Out\", premium, both quality options on at
    ''' 80, prefix "wm_", suffix "_1" and "D:\p\cat.png", the result is "C:\Out\QI-80\wm_cat_1.png".
    ''' An empty string means no free name was found.
    ''' </summary>
    Public Function getFileSaveName(sOriginalFilename As String) As String
        'NOT TESTED
        Dim sRet As String = ""
        Try
            Dim sQualityFolder As String = ""
            ' A quality subfolder is used only when separate folders are enabled, the JPEG quality
            ' box is checked and the version is Premium or PremiumTrial. Its number comes from the
            ' live control, not the stored level.
            If AddQualitySubFolders And Form1.CBsetJPGquality.Checked Then
                If RunVersion.VersionToUse = RunVersion.versions.Premium Or
                   RunVersion.VersionToUse = RunVersion.versions.PremiumTrial Then
                    sQualityFolder = "QI-" & Convert.ToInt32(Form1.NUDimageQuality.Value).ToString & "\"
                End If
            End If
            ' Only the base save folder is created here. The QI subfolder is created later by the
            ' private SaveBitmap.
            If Not My.Computer.FileSystem.DirectoryExists(SaveFolder) Then My.Computer.FileSystem.CreateDirectory(SaveFolder)

            sRet = SaveFolder & sQualityFolder & PrefixToAdd
            If Not UseOriginalFileName Then
                sRet &= CustomFileName
            Else
                sRet &= System.IO.Path.GetFileNameWithoutExtension(sOriginalFilename)
            End If
            ' The extension is rebuilt as "." plus the original extension without its dot. A
            ' source with no extension therefore gives a name ending in a bare dot.
            sRet &= SuffixToAdd & "." & System.IO.Path.GetExtension(sOriginalFilename).Replace(".", "")
            ' The image is written by a native save, so the path takes this system's separators.
            sRet = sRet.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            If Not getUniqueFileName(sRet) Then
                sRet = ""
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' When the path is free, it is returned unchanged. Otherwise "-1", "-2" and so on are tried
    ''' before the extension. For example, if cat.png and cat-1.png both exist, sFilePath becomes
    ''' cat-2.png. The search gives up with False once the counter reaches 50000.
    ''' </summary>
    Private Function getUniqueFileName(ByRef sFilePath As String, Optional bAllowErrorMessage As Boolean = True) As Boolean
        'TESTED? - not when >1 file already exists
        Try
            Dim sSaveFolder As String = System.IO.Path.GetDirectoryName(sFilePath) & System.IO.Path.DirectorySeparatorChar
            Dim sBaseFileName As String = System.IO.Path.GetFileNameWithoutExtension(sFilePath)
            Dim sFileExtension As String = System.IO.Path.GetExtension(sFilePath)

            Dim iFileNumber As Integer = 1
            If My.Computer.FileSystem.FileExists(sFilePath) Then
                ' Numbering always restarts at 1, so any gaps left by deleted files are reused
                ' first.
                Dim sTestFilePath As String = sSaveFolder & sBaseFileName & "-" & "1" & sFileExtension
                While My.Computer.FileSystem.FileExists(sTestFilePath)
                    iFileNumber += 1
                    If iFileNumber >= 50000 Then
                        Return False
                    End If
                    sTestFilePath = sSaveFolder & sBaseFileName & "-" & iFileNumber.ToString & sFileExtension
                End While
                sFilePath = sTestFilePath
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Function SaveBitmap(sFileSavePath As String, bm As Bitmap) As Boolean
        'NOT TESTED
        Dim sRet As Boolean = False
        Try
            Dim sDirectory As String = System.IO.Path.GetDirectoryName(sFileSavePath)
            If Not My.Computer.FileSystem.DirectoryExists(sDirectory) Then My.Computer.FileSystem.CreateDirectory(sDirectory)

            ' The extension is lower-cased, so "PNG" and "png" are treated the same. Any extension
            ' other than bmp or png, such as jpg or gif, is written as JPEG.
            Select Case System.IO.Path.GetExtension(sFileSavePath).Replace(".", "").ToLower
                ' The BMP and PNG saves have no existence check. The JPEG path refuses an existing
                ' file, which the unique-name step normally prevents.
                Case "bmp" : bm.Save(sFileSavePath, System.Drawing.Imaging.ImageFormat.Bmp) : Return True
                Case "png" : bm.Save(sFileSavePath, System.Drawing.Imaging.ImageFormat.Png) : Return True
                Case Else
                    'Default JPG
                    'TESTED
                    Dim Let_lQuality As Long = 80
                    ' Quality is 80 unless the quality box is checked, in which case the stored
                    ' level is rounded to an integer.
                    If Form1.CBsetJPGquality.Checked Then Let_lQuality = Convert.ToInt32(JPGqualityLevel)
                    If saveJPG(bm, sFileSavePath, Let_lQuality) Then
                        Return True
                    End If
            End Select
        Catch ex As Exception
            ' The error is logged only if the user answers Yes in the message box.
            If displayError(ex) Then
                Errors.addError(ex)
            End If
        End Try
        Return sRet
    End Function

    Private Function saveJPG(ByRef bm As Bitmap, sFileFullName As String, Optional lQuality As Long = 95, Optional bOverWrite As Boolean = False) As Boolean
        'TESTED - context dialog
        Dim bRet As Boolean = False
        Try
            ' Without bOverWrite, an existing file is left untouched and the method returns False.
            If My.Computer.FileSystem.FileExists(sFileFullName) And bOverWrite = False Then
                Return bRet
            End If

            ' Create a parameter for the JPEG image quality
            Using encParms As New System.Drawing.Imaging.EncoderParameter(
                        System.Drawing.Imaging.Encoder.Quality, lQuality)

                ' Specify the JPEG image format
                Dim jgpEncoder As System.Drawing.Imaging.ImageCodecInfo =
                        GetEncoderInfo("image/jpeg")

                ' If no JPEG encoder is installed, nothing is written and the method returns
                ' False.
                If jgpEncoder Is Nothing Then Return bRet

                ' Create a parameter-list
                Using encParms2 As New System.Drawing.Imaging.EncoderParameters(1)

                    ' Add the JPEG quality parameter
                    encParms2.Param(0) = encParms

                    ' Save the image as a JPEG file with the chosen quality level
                    bm.Save(sFileFullName, jgpEncoder, encParms2)
                End Using
            End Using

            bRet = True
        Catch ex As Exception
            If displayError(ex) Then
                Errors.addError(ex)
            End If
        End Try
        Return bRet
    End Function

    Private Function displayError(exIn As Exception) As Boolean
        'TESTED
        Try
            Dim sError As String = exIn.Message
            'NOT TESTED Below ****
            Dim sMsg As String = "File Save Errors are often Created by Windows" & vbCrLf
            sMsg = sMsg & "'Controlled Folder Access' blocking File Saving." & vbCrLf
            sMsg = sMsg & "Either change 'File Save Folder' to one on 'C: drive'" & vbCrLf
            sMsg = sMsg & "Or  Add 'MagicWaterMark' as an 'Allowed App' " & vbCrLf
            sMsg = sMsg & "Click 'Yes' to Add this error to the Error Log or" & vbCrLf
            sMsg = sMsg & "      'No' to close without saving the error" & vbCrLf
            sMsg = sMsg & vbCrLf & sError
            Form1.TopMost = True
            ' The answer doubles as the return value: Yes means the caller should log the error,
            ' and No or a failure here means it should not.
            Dim mbResult As MsgBoxResult = MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Error Saving WaterMarked Image")
            Form1.TopMost = False
            If mbResult = vbYes Then
                Return True
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The installed encoders are searched linearly for an exact MIME-type match. Nothing is
    ''' returned when none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        'NOT TESTED
        ' Get image codecs for all image formats
        Dim Let_codecs As System.Drawing.Imaging.ImageCodecInfo() =
                System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        ' Find the correct image codec
        For i As Integer = 0 To Let_codecs.Length - 1

            If Let_codecs(i).MimeType = mimeType Then
                Return Let_codecs(i)
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Globals.MaximumImageSize is the default limit. The clamp width and height replace it only
    ''' when clamping is on and the version is Premium or PremiumTrial.
    ''' </summary>
    Public Function getMaximumSize() As Size
        'NOT TESTED ???
        Dim sRet As Size = Globals.MaximumImageSize
        Try
            If ClampWMoriginal And
               (RunVersion.VersionToUse = RunVersion.versions.Premium Or
                RunVersion.VersionToUse = RunVersion.versions.PremiumTrial) Then
                sRet = New Size(Convert.ToInt32(ClampWMwidth), Convert.ToInt32(ClampWMheight))
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' The method answers True only when hiding over PNGs is enabled and the file has a png
    ''' extension in any case. It reads options only and changes no file.
    ''' </summary>
    Public Function editPNG(sFilename As String) As Boolean
        'TESTED - in context
        Try
            If HidePortionsOverPNGImages Then
                If System.IO.Path.GetExtension(sFilename).Replace(".", "").ToLower = "png" Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Public Sub getDebugData(ByRef lbl As Label)
        'returns a string to show to the user via the lblAppInfo label
        Try
            ' The label shows the save folder on its own line and then the other ten values
            ' numbered from 1. For example, "C:\Out\" is followed by "1: TRUE 2: 80 ...".
            Dim sRet As String = getAllOptionData()
            Dim sData() As String = sRet.Split(Globals.ItemBreak)
            sRet = sData(0) & vbCrLf
            For i As Integer = 1 To sData.Length - 1
                sRet &= i.ToString & ": " & sData(i) & " "
            Next
            lbl.Text = sRet
            lbl.Visible = True
            lbl.BringToFront()
            lbl.Refresh()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub

End Class
