Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NUDthreshold = New System.Windows.Forms.NumericUpDown()
        Me.PnlLstBoxFileNames = New System.Windows.Forms.Panel()
        Me.BtnTestTxt = New System.Windows.Forms.Button()
        Me.PnlTextFooter = New System.Windows.Forms.Panel()
        Me.PnlTextFooterLeft = New System.Windows.Forms.Panel()
        Me.BtnDeleteTextWMfromList = New System.Windows.Forms.Button()
        Me.BtnNewTextWM = New System.Windows.Forms.Button()
        Me.LblWMimageBG = New System.Windows.Forms.Label()
        Me.PnlRightFooterInset = New System.Windows.Forms.Panel()
        Me.PnlInsetSize = New System.Windows.Forms.Panel()
        Me.CmbBxImageHeightWidth = New System.Windows.Forms.ComboBox()
        Me.PnlInsetNUDs = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NUDinsetWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NUDinsetHeight = New System.Windows.Forms.NumericUpDown()
        Me.LblComboWidth = New System.Windows.Forms.Label()
        Me.LblImageShowAll = New System.Windows.Forms.Label()
        Me.CBshowAllTextWMs = New System.Windows.Forms.CheckBox()
        Me.CBshowAllCheckedImageWMs = New System.Windows.Forms.CheckBox()
        Me.PnlChangeWMbgColor = New System.Windows.Forms.Panel()
        Me.CBimageCanvasColor = New System.Windows.Forms.CheckBox()
        Me.PnlImageCanvasColor = New System.Windows.Forms.Panel()
        Me.LblImageDegrees = New System.Windows.Forms.Label()
        Me.NUDimageDegrees = New System.Windows.Forms.NumericUpDown()
        Me.LblWMimageSize = New System.Windows.Forms.Label()
        Me.PnlWMImgPrevNext = New System.Windows.Forms.Panel()
        Me.LblChangeImageBG = New System.Windows.Forms.Label()
        Me.BtnNextImageCanvas = New System.Windows.Forms.Button()
        Me.BtnPreviousImageCanvas = New System.Windows.Forms.Button()
        Me.NUDimageSizePercent = New System.Windows.Forms.NumericUpDown()
        Me.LblWMimageTransparency = New System.Windows.Forms.Label()
        Me.NUDimageTransparency = New System.Windows.Forms.NumericUpDown()
        Me.PnlCompleteFooterRight = New System.Windows.Forms.Panel()
        Me.BtnCancelWaterMarking = New System.Windows.Forms.Button()
        Me.CBdisplaySaved = New System.Windows.Forms.CheckBox()
        Me.LblItemsToWaterMark = New System.Windows.Forms.Label()
        Me.PnlProgress = New System.Windows.Forms.Panel()
        Me.LblProgressMsg = New System.Windows.Forms.Label()
        Me.LblProgressPnl = New System.Windows.Forms.Label()
        Me.PnlProgressMax = New System.Windows.Forms.Panel()
        Me.PnlProgressNow = New System.Windows.Forms.Panel()
        Me.BtnSaveAllWaterMarkedImages = New System.Windows.Forms.Button()
        Me.BtnSaveOneWaterMarkedImage = New System.Windows.Forms.Button()
        Me.CBremoveOriginalOnceWaterMarked = New System.Windows.Forms.CheckBox()
        Me.PnlTextFooterRight = New System.Windows.Forms.Panel()
        Me.PnlTextSize = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.LblTxtComboHeightWidth = New System.Windows.Forms.Label()
        Me.PnlTextWMbgSelection = New System.Windows.Forms.Panel()
        Me.CBshowAllImageWMs = New System.Windows.Forms.CheckBox()
        Me.LblTextShowAll = New System.Windows.Forms.Label()
        Me.CBShowAllCheckedTextWMs = New System.Windows.Forms.CheckBox()
        Me.PnlTxtBGcolor = New System.Windows.Forms.Panel()
        Me.PnlTextCanvasColor = New System.Windows.Forms.Panel()
        Me.CBtextCanvasColor = New System.Windows.Forms.CheckBox()
        Me.BtnNextTextCanvas = New System.Windows.Forms.Button()
        Me.BtnPreviousTextCanvas = New System.Windows.Forms.Button()
        Me.PnlTextWMfont = New System.Windows.Forms.Panel()
        Me.BtnEditTextSampleFont = New System.Windows.Forms.Button()
        Me.LblTextFontSample = New System.Windows.Forms.Label()
        Me.CmbBxTextHeightWidth = New System.Windows.Forms.ComboBox()
        Me.SCoptions = New System.Windows.Forms.SplitContainer()
        Me.CBseparateQualitySaveFolders = New System.Windows.Forms.CheckBox()
        Me.LblSaveFolderTitle = New System.Windows.Forms.Label()
        Me.LblChangeSaveFolder = New System.Windows.Forms.Label()
        Me.TBsaveFolder = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SCoptionsPnl2 = New System.Windows.Forms.SplitContainer()
        Me.LblNewFolderCreation = New System.Windows.Forms.Label()
        Me.LblFilesNotOverWritten = New System.Windows.Forms.Label()
        Me.PnlPrefixSuffixStartNo = New System.Windows.Forms.Panel()
        Me.LblStartingNumber = New System.Windows.Forms.Label()
        Me.NUDstartNumber = New System.Windows.Forms.NumericUpDown()
        Me.LblFileNamesTitle = New System.Windows.Forms.Label()
        Me.LblSuffix = New System.Windows.Forms.Label()
        Me.CBaddPrefixNumber = New System.Windows.Forms.CheckBox()
        Me.LblPrefix = New System.Windows.Forms.Label()
        Me.TBprefix = New System.Windows.Forms.TextBox()
        Me.RBcustomName = New System.Windows.Forms.RadioButton()
        Me.CBaddSuffixNumber = New System.Windows.Forms.CheckBox()
        Me.RBoriginalName = New System.Windows.Forms.RadioButton()
        Me.TBsuffix = New System.Windows.Forms.TextBox()
        Me.TBcustomName = New System.Windows.Forms.TextBox()
        Me.CBhideTransparent = New System.Windows.Forms.CheckBox()
        Me.BtnCancelOptions = New System.Windows.Forms.Button()
        Me.BtnSaveOptions = New System.Windows.Forms.Button()
        Me.PnlImageQuality = New System.Windows.Forms.Panel()
        Me.LblWMquality = New System.Windows.Forms.Label()
        Me.NUDimageQuality = New System.Windows.Forms.NumericUpDown()
        Me.ListBoxInsets = New System.Windows.Forms.ListBox()
        Me.PnlCompleteFooterLeft = New System.Windows.Forms.Panel()
        Me.CBsetJPGquality = New System.Windows.Forms.CheckBox()
        Me.LblChangeViewedImage = New System.Windows.Forms.Label()
        Me.BtnPreviousCompleteCanvas = New System.Windows.Forms.Button()
        Me.BtnNextCompleteCanvas = New System.Windows.Forms.Button()
        Me.SCntMain = New System.Windows.Forms.SplitContainer()
        Me.SCntLeft = New System.Windows.Forms.SplitContainer()
        Me.LblStarterNoImageWM = New System.Windows.Forms.Label()
        Me.BtnSavedTextSettings = New System.Windows.Forms.Button()
        Me.BtnEditTextSettings = New System.Windows.Forms.Button()
        Me.BtnStartTextSettings = New System.Windows.Forms.Button()
        Me.BtnNewTextSettings = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextWMsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WMImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllWMsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnuseAllImageWMsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnuseAllTextWMsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnTest1 = New System.Windows.Forms.Button()
        Me.SCntLeftBottom = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Originals = New System.Windows.Forms.TabPage()
        Me.TextWM = New System.Windows.Forms.TabPage()
        Me.SCtextWMsettings = New System.Windows.Forms.SplitContainer()
        Me.CBshowTextWM = New System.Windows.Forms.CheckBox()
        Me.CmbBxSavedTextWaterMarks = New System.Windows.Forms.ComboBox()
        Me.LblSelectTxtWM = New System.Windows.Forms.Label()
        Me.PnlTextWMsettings = New System.Windows.Forms.Panel()
        Me.SCtextWM = New System.Windows.Forms.SplitContainer()
        Me.GpBxTextColor = New System.Windows.Forms.GroupBox()
        Me.RBblackWhiteTextColor = New System.Windows.Forms.RadioButton()
        Me.PnlTextThreshold = New System.Windows.Forms.Panel()
        Me.LblTextThreshold = New System.Windows.Forms.Label()
        Me.NUDtextBlackWhiteThreshold = New System.Windows.Forms.NumericUpDown()
        Me.RBcontrastTextColor = New System.Windows.Forms.RadioButton()
        Me.PnlFixedTextColor = New System.Windows.Forms.Panel()
        Me.RBfixedTextColor = New System.Windows.Forms.RadioButton()
        Me.PnlTextWidth = New System.Windows.Forms.Panel()
        Me.NUDtextSizePercent = New System.Windows.Forms.NumericUpDown()
        Me.LblTextSizePercent = New System.Windows.Forms.Label()
        Me.CBoutlineText = New System.Windows.Forms.CheckBox()
        Me.NUDtextTransparency = New System.Windows.Forms.NumericUpDown()
        Me.LblTextDegrees = New System.Windows.Forms.Label()
        Me.PnlFillWithText = New System.Windows.Forms.Panel()
        Me.LblNoFillLineSpacing = New System.Windows.Forms.Label()
        Me.NUDtextFillLineSpacing = New System.Windows.Forms.NumericUpDown()
        Me.NUDTextFillRepeatLines = New System.Windows.Forms.NumericUpDown()
        Me.LblNoFillLines = New System.Windows.Forms.Label()
        Me.LblTextTransparency = New System.Windows.Forms.Label()
        Me.CBTextFillWaterMark = New System.Windows.Forms.CheckBox()
        Me.NUDtextDegrees = New System.Windows.Forms.NumericUpDown()
        Me.TBwaterMarkText = New System.Windows.Forms.TextBox()
        Me.ImageWM = New System.Windows.Forms.TabPage()
        Me.SCimageWaterMarkMain = New System.Windows.Forms.SplitContainer()
        Me.LblBusyOrienting = New System.Windows.Forms.Label()
        Me.PBwmImage = New System.Windows.Forms.PictureBox()
        Me.SCimageWaterMarkBottom = New System.Windows.Forms.SplitContainer()
        Me.LblWMimageDragDrop = New System.Windows.Forms.Label()
        Me.LstBxImageFileNames = New System.Windows.Forms.ListBox()
        Me.WaterMarked = New System.Windows.Forms.TabPage()
        Me.SCfileSizes = New System.Windows.Forms.SplitContainer()
        Me.LblAllWaterMarked = New System.Windows.Forms.Label()
        Me.PBwaterMarked = New System.Windows.Forms.PictureBox()
        Me.RBresetSavedFileTotals = New System.Windows.Forms.RadioButton()
        Me.LblPercentAll = New System.Windows.Forms.Label()
        Me.LblPercentThis = New System.Windows.Forms.Label()
        Me.LblSavedFileSizes = New System.Windows.Forms.Label()
        Me.LblSavedFileSize = New System.Windows.Forms.Label()
        Me.LblOriginalFileSizes = New System.Windows.Forms.Label()
        Me.LblOriginalFileSize = New System.Windows.Forms.Label()
        Me.LblThisTotalFileSize = New System.Windows.Forms.Label()
        Me.LblThisSavedFileSizes = New System.Windows.Forms.Label()
        Me.LblFileSizesThis = New System.Windows.Forms.Label()
        Me.PnlCanvasFooterLeft = New System.Windows.Forms.Panel()
        Me.BtnNextCanvas = New System.Windows.Forms.Button()
        Me.BtnPreviousCanvas = New System.Windows.Forms.Button()
        Me.BtnRemoveSelectedCanvas = New System.Windows.Forms.Button()
        Me.BtnRemoveAllCanvases = New System.Windows.Forms.Button()
        Me.BtnBrowseTextOriginals = New System.Windows.Forms.Button()
        Me.SCntRight = New System.Windows.Forms.SplitContainer()
        Me.LblTestText = New System.Windows.Forms.Label()
        Me.PB7 = New System.Windows.Forms.PictureBox()
        Me.PB6 = New System.Windows.Forms.PictureBox()
        Me.PB5 = New System.Windows.Forms.PictureBox()
        Me.PB4 = New System.Windows.Forms.PictureBox()
        Me.PB3 = New System.Windows.Forms.PictureBox()
        Me.PB2 = New System.Windows.Forms.PictureBox()
        Me.PB1 = New System.Windows.Forms.PictureBox()
        Me.ScntRightBottom = New System.Windows.Forms.SplitContainer()
        Me.SCrightCentre = New System.Windows.Forms.SplitContainer()
        Me.SCpictureBox = New System.Windows.Forms.SplitContainer()
        Me.PnlTextXpos = New System.Windows.Forms.Panel()
        Me.NUDtextRight = New System.Windows.Forms.NumericUpDown()
        Me.LblTextDrag = New System.Windows.Forms.Label()
        Me.RBtextRight = New System.Windows.Forms.RadioButton()
        Me.NUDTextLeft = New System.Windows.Forms.NumericUpDown()
        Me.RBtextCentreAcross = New System.Windows.Forms.RadioButton()
        Me.RBtextLeft = New System.Windows.Forms.RadioButton()
        Me.PnlPictureBox = New System.Windows.Forms.Panel()
        Me.PnlTabControlOriginal = New System.Windows.Forms.Panel()
        Me.LblDragDrop = New System.Windows.Forms.Label()
        Me.LblGuide1 = New System.Windows.Forms.Label()
        Me.LstBxFileNames = New System.Windows.Forms.ListBox()
        Me.PBmainImage = New System.Windows.Forms.PictureBox()
        Me.PnlTextYpos = New System.Windows.Forms.Panel()
        Me.RBtextUp = New System.Windows.Forms.RadioButton()
        Me.RBtextCentreDown = New System.Windows.Forms.RadioButton()
        Me.NUDtextUP = New System.Windows.Forms.NumericUpDown()
        Me.RBtextDown = New System.Windows.Forms.RadioButton()
        Me.NUDtextDown = New System.Windows.Forms.NumericUpDown()
        Me.PnlCanvasFooterRight = New System.Windows.Forms.Panel()
        Me.LabelNoListBoxImages = New System.Windows.Forms.Label()
        Me.CBclampImageSize = New System.Windows.Forms.CheckBox()
        Me.PnlClampFinalImageSize = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NUDimageHeightLimit = New System.Windows.Forms.NumericUpDown()
        Me.LblMaxImageWidth = New System.Windows.Forms.Label()
        Me.NUDimageWidthLimit = New System.Windows.Forms.NumericUpDown()
        Me.LblTxtWMname = New System.Windows.Forms.Label()
        Me.TBtextWMname = New System.Windows.Forms.TextBox()
        Me.CBincludeImageWM = New System.Windows.Forms.CheckBox()
        Me.PnlImageXpos = New System.Windows.Forms.Panel()
        Me.NUDimageRight = New System.Windows.Forms.NumericUpDown()
        Me.LblImageDrag = New System.Windows.Forms.Label()
        Me.RBimageRight = New System.Windows.Forms.RadioButton()
        Me.NUDimageLeft = New System.Windows.Forms.NumericUpDown()
        Me.RBimageCentreAcross = New System.Windows.Forms.RadioButton()
        Me.RBimageLeft = New System.Windows.Forms.RadioButton()
        Me.PnlImageYpos = New System.Windows.Forms.Panel()
        Me.RBimageBottomUp = New System.Windows.Forms.RadioButton()
        Me.RBimageCentreDown = New System.Windows.Forms.RadioButton()
        Me.NUDimageBottomUp = New System.Windows.Forms.NumericUpDown()
        Me.RBimageTopDown = New System.Windows.Forms.RadioButton()
        Me.NUDimageTopDown = New System.Windows.Forms.NumericUpDown()
        Me.LblRoundCorners = New System.Windows.Forms.Label()
        Me.NUDinsetRoundCorners = New System.Windows.Forms.NumericUpDown()
        Me.PnlInsetFooterLeft = New System.Windows.Forms.Panel()
        Me.BtnRemoveImageWM = New System.Windows.Forms.Button()
        Me.PnlRoundCorners = New System.Windows.Forms.Panel()
        Me.BtnBrowseImageWaterMark = New System.Windows.Forms.Button()
        Me.ListBoxWaterMarkImages = New System.Windows.Forms.ListBox()
        Me.LblLoadWaitMessage = New System.Windows.Forms.Label()
        Me.PnlOutlineText = New System.Windows.Forms.Panel()
        Me.PnlTextOutlineColor = New System.Windows.Forms.Panel()
        Me.LblRoundOutlineCorners = New System.Windows.Forms.Label()
        Me.CBtextOutlineColor = New System.Windows.Forms.CheckBox()
        Me.NUDTextOutlineCorners = New System.Windows.Forms.NumericUpDown()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PnlInsetFooterRight = New System.Windows.Forms.Panel()
        CType(Me.NUDthreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTextFooterLeft.SuspendLayout()
        Me.PnlRightFooterInset.SuspendLayout()
        Me.PnlInsetSize.SuspendLayout()
        Me.PnlInsetNUDs.SuspendLayout()
        CType(Me.NUDinsetWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDinsetHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChangeWMbgColor.SuspendLayout()
        CType(Me.NUDimageDegrees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlWMImgPrevNext.SuspendLayout()
        CType(Me.NUDimageSizePercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDimageTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCompleteFooterRight.SuspendLayout()
        Me.PnlProgress.SuspendLayout()
        Me.PnlProgressMax.SuspendLayout()
        Me.PnlTextFooterRight.SuspendLayout()
        Me.PnlTextSize.SuspendLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTextWMbgSelection.SuspendLayout()
        Me.PnlTxtBGcolor.SuspendLayout()
        Me.PnlTextWMfont.SuspendLayout()
        CType(Me.SCoptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCoptions.Panel1.SuspendLayout()
        Me.SCoptions.Panel2.SuspendLayout()
        Me.SCoptions.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SCoptionsPnl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCoptionsPnl2.Panel1.SuspendLayout()
        Me.SCoptionsPnl2.Panel2.SuspendLayout()
        Me.SCoptionsPnl2.SuspendLayout()
        Me.PnlPrefixSuffixStartNo.SuspendLayout()
        CType(Me.NUDstartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlImageQuality.SuspendLayout()
        CType(Me.NUDimageQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCompleteFooterLeft.SuspendLayout()
        CType(Me.SCntMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCntMain.Panel1.SuspendLayout()
        Me.SCntMain.Panel2.SuspendLayout()
        Me.SCntMain.SuspendLayout()
        CType(Me.SCntLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCntLeft.Panel1.SuspendLayout()
        Me.SCntLeft.Panel2.SuspendLayout()
        Me.SCntLeft.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SCntLeftBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCntLeftBottom.Panel1.SuspendLayout()
        Me.SCntLeftBottom.Panel2.SuspendLayout()
        Me.SCntLeftBottom.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TextWM.SuspendLayout()
        CType(Me.SCtextWMsettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCtextWMsettings.Panel1.SuspendLayout()
        Me.SCtextWMsettings.Panel2.SuspendLayout()
        Me.SCtextWMsettings.SuspendLayout()
        Me.PnlTextWMsettings.SuspendLayout()
        CType(Me.SCtextWM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCtextWM.Panel1.SuspendLayout()
        Me.SCtextWM.Panel2.SuspendLayout()
        Me.SCtextWM.SuspendLayout()
        Me.GpBxTextColor.SuspendLayout()
        Me.PnlTextThreshold.SuspendLayout()
        CType(Me.NUDtextBlackWhiteThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTextWidth.SuspendLayout()
        CType(Me.NUDtextSizePercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDtextTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlFillWithText.SuspendLayout()
        CType(Me.NUDtextFillLineSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDTextFillRepeatLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDtextDegrees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImageWM.SuspendLayout()
        CType(Me.SCimageWaterMarkMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCimageWaterMarkMain.Panel1.SuspendLayout()
        Me.SCimageWaterMarkMain.Panel2.SuspendLayout()
        Me.SCimageWaterMarkMain.SuspendLayout()
        CType(Me.PBwmImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SCimageWaterMarkBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCimageWaterMarkBottom.Panel1.SuspendLayout()
        Me.SCimageWaterMarkBottom.SuspendLayout()
        Me.WaterMarked.SuspendLayout()
        CType(Me.SCfileSizes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCfileSizes.Panel1.SuspendLayout()
        Me.SCfileSizes.Panel2.SuspendLayout()
        Me.SCfileSizes.SuspendLayout()
        CType(Me.PBwaterMarked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCanvasFooterLeft.SuspendLayout()
        CType(Me.SCntRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCntRight.Panel1.SuspendLayout()
        Me.SCntRight.Panel2.SuspendLayout()
        Me.SCntRight.SuspendLayout()
        CType(Me.PB7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScntRightBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ScntRightBottom.Panel1.SuspendLayout()
        Me.ScntRightBottom.Panel2.SuspendLayout()
        Me.ScntRightBottom.SuspendLayout()
        CType(Me.SCrightCentre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCrightCentre.Panel1.SuspendLayout()
        Me.SCrightCentre.Panel2.SuspendLayout()
        Me.SCrightCentre.SuspendLayout()
        CType(Me.SCpictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SCpictureBox.Panel1.SuspendLayout()
        Me.SCpictureBox.Panel2.SuspendLayout()
        Me.SCpictureBox.SuspendLayout()
        Me.PnlTextXpos.SuspendLayout()
        CType(Me.NUDtextRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDTextLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPictureBox.SuspendLayout()
        Me.PnlTabControlOriginal.SuspendLayout()
        CType(Me.PBmainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTextYpos.SuspendLayout()
        CType(Me.NUDtextUP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDtextDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCanvasFooterRight.SuspendLayout()
        Me.PnlClampFinalImageSize.SuspendLayout()
        CType(Me.NUDimageHeightLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDimageWidthLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlImageXpos.SuspendLayout()
        CType(Me.NUDimageRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDimageLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlImageYpos.SuspendLayout()
        CType(Me.NUDimageBottomUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDimageTopDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDinsetRoundCorners, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlInsetFooterLeft.SuspendLayout()
        Me.PnlRoundCorners.SuspendLayout()
        Me.PnlOutlineText.SuspendLayout()
        CType(Me.NUDTextOutlineCorners, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlInsetFooterRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'NUDthreshold
        '
        Me.NUDthreshold.Location = New System.Drawing.Point(1424, 459)
        Me.NUDthreshold.Name = "NUDthreshold"
        Me.NUDthreshold.Size = New System.Drawing.Size(40, 23)
        Me.NUDthreshold.TabIndex = 72
        Me.NUDthreshold.Value = New Decimal(New Integer() {70, 0, 0, 0})
        Me.NUDthreshold.Visible = False
        '
        'PnlLstBoxFileNames
        '
        Me.PnlLstBoxFileNames.BackColor = System.Drawing.Color.Aquamarine
        Me.PnlLstBoxFileNames.Location = New System.Drawing.Point(0, 55)
        Me.PnlLstBoxFileNames.Name = "PnlLstBoxFileNames"
        Me.PnlLstBoxFileNames.Size = New System.Drawing.Size(72, 49)
        Me.PnlLstBoxFileNames.TabIndex = 70
        '
        'BtnTestTxt
        '
        Me.BtnTestTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnTestTxt.ForeColor = System.Drawing.Color.Blue
        Me.BtnTestTxt.Location = New System.Drawing.Point(1054, 433)
        Me.BtnTestTxt.Name = "BtnTestTxt"
        Me.BtnTestTxt.Size = New System.Drawing.Size(55, 23)
        Me.BtnTestTxt.TabIndex = 62
        Me.BtnTestTxt.Text = "Test Txt"
        Me.BtnTestTxt.UseVisualStyleBackColor = False
        Me.BtnTestTxt.Visible = False
        '
        'PnlTextFooter
        '
        Me.PnlTextFooter.BackColor = System.Drawing.Color.Red
        Me.PnlTextFooter.Location = New System.Drawing.Point(9, 456)
        Me.PnlTextFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlTextFooter.Name = "PnlTextFooter"
        Me.PnlTextFooter.Size = New System.Drawing.Size(300, 56)
        Me.PnlTextFooter.TabIndex = 63
        '
        'PnlTextFooterLeft
        '
        Me.PnlTextFooterLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlTextFooterLeft.Controls.Add(Me.BtnDeleteTextWMfromList)
        Me.PnlTextFooterLeft.Controls.Add(Me.BtnNewTextWM)
        Me.PnlTextFooterLeft.Location = New System.Drawing.Point(220, 525)
        Me.PnlTextFooterLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlTextFooterLeft.Name = "PnlTextFooterLeft"
        Me.PnlTextFooterLeft.Size = New System.Drawing.Size(300, 56)
        Me.PnlTextFooterLeft.TabIndex = 76
        '
        'BtnDeleteTextWMfromList
        '
        Me.BtnDeleteTextWMfromList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnDeleteTextWMfromList.ForeColor = System.Drawing.Color.Blue
        Me.BtnDeleteTextWMfromList.Location = New System.Drawing.Point(80, 8)
        Me.BtnDeleteTextWMfromList.Name = "BtnDeleteTextWMfromList"
        Me.BtnDeleteTextWMfromList.Size = New System.Drawing.Size(80, 39)
        Me.BtnDeleteTextWMfromList.TabIndex = 49
        Me.BtnDeleteTextWMfromList.Text = "Delete WM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from List"
        Me.BtnDeleteTextWMfromList.UseVisualStyleBackColor = False
        '
        'BtnNewTextWM
        '
        Me.BtnNewTextWM.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnNewTextWM.ForeColor = System.Drawing.Color.Blue
        Me.BtnNewTextWM.Location = New System.Drawing.Point(180, 8)
        Me.BtnNewTextWM.Name = "BtnNewTextWM"
        Me.BtnNewTextWM.Size = New System.Drawing.Size(80, 39)
        Me.BtnNewTextWM.TabIndex = 59
        Me.BtnNewTextWM.Text = "Add New" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Text WM"
        Me.BtnNewTextWM.UseVisualStyleBackColor = False
        '
        'LblWMimageBG
        '
        Me.LblWMimageBG.AutoSize = True
        Me.LblWMimageBG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblWMimageBG.ForeColor = System.Drawing.Color.Blue
        Me.LblWMimageBG.Location = New System.Drawing.Point(827, 438)
        Me.LblWMimageBG.Name = "LblWMimageBG"
        Me.LblWMimageBG.Size = New System.Drawing.Size(104, 15)
        Me.LblWMimageBG.TabIndex = 71
        Me.LblWMimageBG.Text = "BackGround Color"
        Me.LblWMimageBG.Visible = False
        '
        'PnlRightFooterInset
        '
        Me.PnlRightFooterInset.BackColor = System.Drawing.Color.PapayaWhip
        Me.PnlRightFooterInset.Controls.Add(Me.PnlInsetSize)
        Me.PnlRightFooterInset.Controls.Add(Me.LblImageShowAll)
        Me.PnlRightFooterInset.Controls.Add(Me.CBshowAllTextWMs)
        Me.PnlRightFooterInset.Controls.Add(Me.CBshowAllCheckedImageWMs)
        Me.PnlRightFooterInset.Controls.Add(Me.PnlChangeWMbgColor)
        Me.PnlRightFooterInset.Controls.Add(Me.LblImageDegrees)
        Me.PnlRightFooterInset.Controls.Add(Me.NUDimageDegrees)
        Me.PnlRightFooterInset.Controls.Add(Me.LblWMimageSize)
        Me.PnlRightFooterInset.Controls.Add(Me.PnlWMImgPrevNext)
        Me.PnlRightFooterInset.Controls.Add(Me.NUDimageSizePercent)
        Me.PnlRightFooterInset.Controls.Add(Me.LblWMimageTransparency)
        Me.PnlRightFooterInset.Controls.Add(Me.NUDimageTransparency)
        Me.PnlRightFooterInset.Location = New System.Drawing.Point(805, 376)
        Me.PnlRightFooterInset.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlRightFooterInset.Name = "PnlRightFooterInset"
        Me.PnlRightFooterInset.Size = New System.Drawing.Size(493, 56)
        Me.PnlRightFooterInset.TabIndex = 69
        '
        'PnlInsetSize
        '
        Me.PnlInsetSize.Controls.Add(Me.CmbBxImageHeightWidth)
        Me.PnlInsetSize.Controls.Add(Me.PnlInsetNUDs)
        Me.PnlInsetSize.Controls.Add(Me.LblComboWidth)
        Me.PnlInsetSize.Location = New System.Drawing.Point(340, 0)
        Me.PnlInsetSize.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlInsetSize.Name = "PnlInsetSize"
        Me.PnlInsetSize.Size = New System.Drawing.Size(153, 56)
        Me.PnlInsetSize.TabIndex = 78
        '
        'CmbBxImageHeightWidth
        '
        Me.CmbBxImageHeightWidth.FormattingEnabled = True
        Me.CmbBxImageHeightWidth.Items.AddRange(New Object() {"% Width", "% Height", "% Auto"})
        Me.CmbBxImageHeightWidth.Location = New System.Drawing.Point(6, 29)
        Me.CmbBxImageHeightWidth.Margin = New System.Windows.Forms.Padding(0)
        Me.CmbBxImageHeightWidth.Name = "CmbBxImageHeightWidth"
        Me.CmbBxImageHeightWidth.Size = New System.Drawing.Size(76, 23)
        Me.CmbBxImageHeightWidth.TabIndex = 48
        '
        'PnlInsetNUDs
        '
        Me.PnlInsetNUDs.Controls.Add(Me.Label4)
        Me.PnlInsetNUDs.Controls.Add(Me.NUDinsetWidth)
        Me.PnlInsetNUDs.Controls.Add(Me.Label3)
        Me.PnlInsetNUDs.Controls.Add(Me.NUDinsetHeight)
        Me.PnlInsetNUDs.Location = New System.Drawing.Point(85, 0)
        Me.PnlInsetNUDs.Name = "PnlInsetNUDs"
        Me.PnlInsetNUDs.Size = New System.Drawing.Size(68, 55)
        Me.PnlInsetNUDs.TabIndex = 78
        Me.PnlInsetNUDs.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(4, 35)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 15)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "H"
        '
        'NUDinsetWidth
        '
        Me.NUDinsetWidth.Location = New System.Drawing.Point(23, 0)
        Me.NUDinsetWidth.Margin = New System.Windows.Forms.Padding(0)
        Me.NUDinsetWidth.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NUDinsetWidth.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NUDinsetWidth.Name = "NUDinsetWidth"
        Me.NUDinsetWidth.Size = New System.Drawing.Size(45, 23)
        Me.NUDinsetWidth.TabIndex = 62
        Me.NUDinsetWidth.Value = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(2, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 15)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "W"
        '
        'NUDinsetHeight
        '
        Me.NUDinsetHeight.Location = New System.Drawing.Point(23, 33)
        Me.NUDinsetHeight.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NUDinsetHeight.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NUDinsetHeight.Name = "NUDinsetHeight"
        Me.NUDinsetHeight.Size = New System.Drawing.Size(45, 23)
        Me.NUDinsetHeight.TabIndex = 61
        Me.NUDinsetHeight.Value = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LblComboWidth
        '
        Me.LblComboWidth.AutoSize = True
        Me.LblComboWidth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblComboWidth.ForeColor = System.Drawing.Color.Blue
        Me.LblComboWidth.Location = New System.Drawing.Point(12, 9)
        Me.LblComboWidth.Name = "LblComboWidth"
        Me.LblComboWidth.Size = New System.Drawing.Size(63, 15)
        Me.LblComboWidth.TabIndex = 49
        Me.LblComboWidth.Text = "Image Size"
        '
        'LblImageShowAll
        '
        Me.LblImageShowAll.AutoSize = True
        Me.LblImageShowAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblImageShowAll.ForeColor = System.Drawing.Color.Red
        Me.LblImageShowAll.Location = New System.Drawing.Point(283, 5)
        Me.LblImageShowAll.Name = "LblImageShowAll"
        Me.LblImageShowAll.Size = New System.Drawing.Size(53, 15)
        Me.LblImageShowAll.TabIndex = 60
        Me.LblImageShowAll.Text = "Show All"
        '
        'CBshowAllTextWMs
        '
        Me.CBshowAllTextWMs.AutoSize = True
        Me.CBshowAllTextWMs.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CBshowAllTextWMs.ForeColor = System.Drawing.Color.Blue
        Me.CBshowAllTextWMs.Location = New System.Drawing.Point(315, 20)
        Me.CBshowAllTextWMs.Margin = New System.Windows.Forms.Padding(0)
        Me.CBshowAllTextWMs.Name = "CBshowAllTextWMs"
        Me.CBshowAllTextWMs.Size = New System.Drawing.Size(37, 33)
        Me.CBshowAllTextWMs.TabIndex = 59
        Me.CBshowAllTextWMs.Text = "Texts"
        Me.CBshowAllTextWMs.UseVisualStyleBackColor = True
        '
        'CBshowAllCheckedImageWMs
        '
        Me.CBshowAllCheckedImageWMs.AutoSize = True
        Me.CBshowAllCheckedImageWMs.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CBshowAllCheckedImageWMs.ForeColor = System.Drawing.Color.Blue
        Me.CBshowAllCheckedImageWMs.Location = New System.Drawing.Point(272, 20)
        Me.CBshowAllCheckedImageWMs.Margin = New System.Windows.Forms.Padding(0)
        Me.CBshowAllCheckedImageWMs.Name = "CBshowAllCheckedImageWMs"
        Me.CBshowAllCheckedImageWMs.Size = New System.Drawing.Size(49, 33)
        Me.CBshowAllCheckedImageWMs.TabIndex = 58
        Me.CBshowAllCheckedImageWMs.Text = "Images"
        Me.CBshowAllCheckedImageWMs.UseVisualStyleBackColor = True
        '
        'PnlChangeWMbgColor
        '
        Me.PnlChangeWMbgColor.BackColor = System.Drawing.Color.PapayaWhip
        Me.PnlChangeWMbgColor.Controls.Add(Me.CBimageCanvasColor)
        Me.PnlChangeWMbgColor.Controls.Add(Me.PnlImageCanvasColor)
        Me.PnlChangeWMbgColor.Location = New System.Drawing.Point(72, 0)
        Me.PnlChangeWMbgColor.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlChangeWMbgColor.Name = "PnlChangeWMbgColor"
        Me.PnlChangeWMbgColor.Size = New System.Drawing.Size(65, 55)
        Me.PnlChangeWMbgColor.TabIndex = 56
        '
        'CBimageCanvasColor
        '
        Me.CBimageCanvasColor.AutoSize = True
        Me.CBimageCanvasColor.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CBimageCanvasColor.ForeColor = System.Drawing.Color.Blue
        Me.CBimageCanvasColor.Location = New System.Drawing.Point(0, 3)
        Me.CBimageCanvasColor.Margin = New System.Windows.Forms.Padding(0)
        Me.CBimageCanvasColor.Name = "CBimageCanvasColor"
        Me.CBimageCanvasColor.Size = New System.Drawing.Size(40, 48)
        Me.CBimageCanvasColor.TabIndex = 45
        Me.CBimageCanvasColor.Text = "Color" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BG"
        Me.CBimageCanvasColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CBimageCanvasColor.UseVisualStyleBackColor = True
        Me.CBimageCanvasColor.Visible = False
        '
        'PnlImageCanvasColor
        '
        Me.PnlImageCanvasColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlImageCanvasColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlImageCanvasColor.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlImageCanvasColor.Location = New System.Drawing.Point(39, 0)
        Me.PnlImageCanvasColor.Name = "PnlImageCanvasColor"
        Me.PnlImageCanvasColor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PnlImageCanvasColor.Size = New System.Drawing.Size(26, 55)
        Me.PnlImageCanvasColor.TabIndex = 41
        Me.PnlImageCanvasColor.Visible = False
        '
        'LblImageDegrees
        '
        Me.LblImageDegrees.AutoSize = True
        Me.LblImageDegrees.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblImageDegrees.ForeColor = System.Drawing.Color.Blue
        Me.LblImageDegrees.Location = New System.Drawing.Point(228, 0)
        Me.LblImageDegrees.Name = "LblImageDegrees"
        Me.LblImageDegrees.Size = New System.Drawing.Size(49, 30)
        Me.LblImageDegrees.TabIndex = 57
        Me.LblImageDegrees.Text = "Angle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Degrees"
        Me.LblImageDegrees.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NUDimageDegrees
        '
        Me.NUDimageDegrees.Location = New System.Drawing.Point(230, 30)
        Me.NUDimageDegrees.Margin = New System.Windows.Forms.Padding(0)
        Me.NUDimageDegrees.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NUDimageDegrees.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.NUDimageDegrees.Name = "NUDimageDegrees"
        Me.NUDimageDegrees.Size = New System.Drawing.Size(40, 23)
        Me.NUDimageDegrees.TabIndex = 56
        '
        'LblWMimageSize
        '
        Me.LblWMimageSize.AutoSize = True
        Me.LblWMimageSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblWMimageSize.ForeColor = System.Drawing.Color.Blue
        Me.LblWMimageSize.Location = New System.Drawing.Point(140, 0)
        Me.LblWMimageSize.Name = "LblWMimageSize"
        Me.LblWMimageSize.Size = New System.Drawing.Size(40, 30)
        Me.LblWMimageSize.TabIndex = 51
        Me.LblWMimageSize.Text = "Image" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Size %"
        '
        'PnlWMImgPrevNext
        '
        Me.PnlWMImgPrevNext.BackColor = System.Drawing.Color.PapayaWhip
        Me.PnlWMImgPrevNext.Controls.Add(Me.LblChangeImageBG)
        Me.PnlWMImgPrevNext.Controls.Add(Me.BtnNextImageCanvas)
        Me.PnlWMImgPrevNext.Controls.Add(Me.BtnPreviousImageCanvas)
        Me.PnlWMImgPrevNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlWMImgPrevNext.Location = New System.Drawing.Point(0, 0)
        Me.PnlWMImgPrevNext.Name = "PnlWMImgPrevNext"
        Me.PnlWMImgPrevNext.Size = New System.Drawing.Size(70, 56)
        Me.PnlWMImgPrevNext.TabIndex = 55
        '
        'LblChangeImageBG
        '
        Me.LblChangeImageBG.AutoSize = True
        Me.LblChangeImageBG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblChangeImageBG.ForeColor = System.Drawing.Color.Blue
        Me.LblChangeImageBG.Location = New System.Drawing.Point(5, 5)
        Me.LblChangeImageBG.Name = "LblChangeImageBG"
        Me.LblChangeImageBG.Size = New System.Drawing.Size(58, 15)
        Me.LblChangeImageBG.TabIndex = 56
        Me.LblChangeImageBG.Text = "BG Image"
        '
        'BtnNextImageCanvas
        '
        Me.BtnNextImageCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnNextImageCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnNextImageCanvas.Image = CType(resources.GetObject("BtnNextImageCanvas.Image"), System.Drawing.Image)
        Me.BtnNextImageCanvas.Location = New System.Drawing.Point(40, 22)
        Me.BtnNextImageCanvas.Name = "BtnNextImageCanvas"
        Me.BtnNextImageCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnNextImageCanvas.TabIndex = 54
        Me.BtnNextImageCanvas.UseVisualStyleBackColor = False
        '
        'BtnPreviousImageCanvas
        '
        Me.BtnPreviousImageCanvas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnPreviousImageCanvas.BackgroundImage = CType(resources.GetObject("BtnPreviousImageCanvas.BackgroundImage"), System.Drawing.Image)
        Me.BtnPreviousImageCanvas.ForeColor = System.Drawing.Color.Blue
        Me.BtnPreviousImageCanvas.Location = New System.Drawing.Point(5, 22)
        Me.BtnPreviousImageCanvas.Name = "BtnPreviousImageCanvas"
        Me.BtnPreviousImageCanvas.Size = New System.Drawing.Size(28, 28)
        Me.BtnPreviousImageCanvas.TabIndex = 55
        Me.BtnPreviousImageCanvas.UseVisualStyleBackColor = False
        '
        'NUDimageSizePercent
        '
        Me.NUDimageSizePercent.Location = New System.Drawing.Point(140, 31)
        Me.NUDimageSizePercent.Margin = New System.Windows.Forms.Padding(0)
        Me.NUDimageSizePercent.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NUDimageSizePercent.Name = "NUDimageSizePercent"
        Me.NUDimageSizePercent.Size = New System.Drawing.Size(40, 23)
        Me.NUDimageSizePercent.TabIndex = 44
        Me.NUDimageSizePercent.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'LblWMimageTransparency
        '
        Me.LblWMimageTransparency.AutoSize = True
        Me.LblWMimageTransparency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblWMimageTransparency.ForeColor = System.Drawing.Color.Blue
        Me.LblWMimageTransparency.Location = New System.Drawing.Point(182, 0)
        Me.LblWMimageTransparency.Name = "LblWMimageTransparency"
        Me.LblWMimageTransparency.Size = New System.Drawing.Size(47, 30)
        Me.LblWMimageTransparency.TabIndex = 53
        Me.LblWMimageTransparency.Text = "Transp-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "arency"
        '
        'NUDimageTransparency
        '
        Me.NUDimageTransparency.Location = New System.Drawing.Point(185, 31)
        Me.NUDimageTransparency.Margin = New System.Windows.Forms.Padding(0)
        Me.NUDimageTransparency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDimageTransparency.Name = "NUDimageTransparency"
        Me.NUDimageTransparency.Size = New System.Drawing.Size(40, 23)
        Me.NUDimageTransparency.TabIndex = 52
        Me.NUDimageTransparency.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'PnlCompleteFooterRight
        '
        Me.PnlCompleteFooterRight.BackColor = System.Drawing.Color.Thistle
        Me.PnlCompleteFooterRight.Controls.Add(Me.BtnCancelWaterMarking)
        Me.PnlCompleteFooterRight.Controls.Add(Me.CBdisplaySaved)
        Me.PnlCompleteFooterRight.Controls.Add(Me.LblItemsToWaterMark)
        Me.PnlCompleteFooterRight.Controls.Add(Me.PnlProgress)
        Me.PnlCompleteFooterRight.Controls.Add(Me.BtnSaveAllWaterMarkedImages)
        Me.PnlCompleteFooterRight.Controls.Add(Me.BtnSaveOneWaterMarkedImage)
        Me.PnlCompleteFooterRight.Location = New System.Drawing.Point(919, 460)
        Me.PnlCompleteFooterRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlCompleteFooterRight.Name = "PnlCompleteFooterRight"
        Me.PnlCompleteFooterRight.Size = New System.Drawing.Size(493, 56)
        Me.PnlCompleteFooterRight.TabIndex = 68
        '
        'BtnCancelWaterMarking
        '
        Me.BtnCancelWaterMarking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancelWaterMarking.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnCancelWaterMarking.ForeColor = System.Drawing.Color.Blue
        Me.BtnCancelWaterMarking.Location = New System.Drawing.Point(75, 8)
        Me.BtnCancelWaterMarking.Name = "BtnCancelWaterMarking"
        Me.BtnCancelWaterMarking.Size = New System.Drawing.Size(90, 40)
        Me.BtnCancelWaterMarking.TabIndex = 60
        Me.BtnCancelWaterMarking.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WaterMarking"
        Me.BtnCancelWaterMarking.UseVisualStyleBackColor = False
        Me.BtnCancelWaterMarking.Visible = False
        '
        'CBdisplaySaved
        '
        Me.CBdisplaySaved.AutoSize = True
        Me.CBdisplaySaved.Checked = True
        Me.CBdisplaySaved.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBdisplaySaved.ForeColor = System.Drawing.Color.Red
        Me.CBdisplaySaved.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CBdisplaySaved.Location = New System.Drawing.Point(3, 4)
        Me.CBdisplaySaved.Name = "CBdisplaySaved"
        Me.CBdisplaySaved.Size = New System.Drawing.Size(67, 49)
        Me.CBdisplaySaved.TabIndex = 50
        Me.CBdisplaySaved.Text = "Display " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Images"
        Me.CBdisplaySaved.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CBdisplaySaved.UseVisualStyleBackColor = True
        '
        'LblItemsToWaterMark
        '
        Me.LblItemsToWaterMark.AutoSize = True
        Me.LblItemsToWaterMark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblItemsToWaterMark.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblItemsToWaterMark.ForeColor = System.Drawing.Color.Blue
        Me.LblItemsToWaterMark.Location = New System.Drawing.Point(180, 37)
        Me.LblItemsToWaterMark.Name = "LblItemsToWaterMark"
        Me.LblItemsToWaterMark.Size = New System.Drawing.Size(210, 15)
        Me.LblItemsToWaterMark.TabIndex = 59
        Me.LblItemsToWaterMark.Text = "10 Text + 1 Image(s) WMs will be Used"
        '
        'PnlProgress
        '
        Me.PnlProgress.BackColor = System.Drawing.Color.Thistle
        Me.PnlProgress.Controls.Add(Me.LblProgressMsg)
        Me.PnlProgress.Controls.Add(Me.LblProgressPnl)
        Me.PnlProgress.Controls.Add(Me.PnlProgressMax)
        Me.PnlProgress.Location = New System.Drawing.Point(180, 0)
        Me.PnlProgress.Name = "PnlProgress"
        Me.PnlProgress.Size = New System.Drawing.Size(230, 34)
        Me.PnlProgress.TabIndex = 49
        Me.PnlProgress.Visible = False
        '
        'LblProgressMsg
        '
        Me.LblProgressMsg.AutoSize = True
        Me.LblProgressMsg.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblProgressMsg.ForeColor = System.Drawing.Color.Blue
        Me.LblProgressMsg.Location = New System.Drawing.Point(88, 4)
        Me.LblProgressMsg.Name = "LblProgressMsg"
        Me.LblProgressMsg.Size = New System.Drawing.Size(84, 15)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
