<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()>
   Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
      Me.SCright = New System.Windows.Forms.SplitContainer()
      Me.BtnAddDBrecord = New System.Windows.Forms.Button()
      Me.CBreceipt = New System.Windows.Forms.CheckBox()
      Me.PnlNameEmail = New System.Windows.Forms.Panel()
      Me.TBcompanyName = New System.Windows.Forms.TextBox()
      Me.LblCompanyName = New System.Windows.Forms.Label()
      Me.TBeMail = New System.Windows.Forms.TextBox()
      Me.LblEmail = New System.Windows.Forms.Label()
      Me.TBname = New System.Windows.Forms.TextBox()
      Me.LblName = New System.Windows.Forms.Label()
      Me.NUDtestReturnURLnumber = New System.Windows.Forms.NumericUpDown()
      Me.BtnTrial = New System.Windows.Forms.Button()
      Me.LblVersion = New System.Windows.Forms.Label()
      Me.TBurl = New System.Windows.Forms.TextBox()
      Me.LblParameters = New System.Windows.Forms.Label()
      Me.LblNavigateURL = New System.Windows.Forms.Label()
      Me.BtnBuyTest = New System.Windows.Forms.Button()
      Me.LblAboutApp = New System.Windows.Forms.Label()
      Me.LblUpgradeTitle = New System.Windows.Forms.Label()
      Me.SCbottom = New System.Windows.Forms.SplitContainer()
      Me.PnlRegisterByText = New System.Windows.Forms.Panel()
      Me.BtnCloseInstallLicense = New System.Windows.Forms.Button()
      Me.LblInstallFailed = New System.Windows.Forms.Label()
      Me.LblSuccessfullyInstalled = New System.Windows.Forms.Label()
      Me.BtnInstallLicense = New System.Windows.Forms.Button()
      Me.TBlicenseText = New System.Windows.Forms.TextBox()
      Me.LblWaitingForInternet = New System.Windows.Forms.Label()
      Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
      Me.PBfeaturesBenefits = New System.Windows.Forms.PictureBox()
      Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
      Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.BtnCompareVersions = New System.Windows.Forms.Button()
      Me.BtnCancelUpgrade = New System.Windows.Forms.Button()
      Me.BtnReturnToMWM = New System.Windows.Forms.Button()
      Me.BtnStarter = New System.Windows.Forms.Button()
      Me.LblUpgradeTo = New System.Windows.Forms.Label()
      Me.BtnContinue = New System.Windows.Forms.Button()
      Me.BtnEnterLicense = New System.Windows.Forms.Button()
      Me.BtnPremium = New System.Windows.Forms.Button()
      Me.BtnStandard = New System.Windows.Forms.Button()
      Me.BtnBasic = New System.Windows.Forms.Button()
      Me.SCmain = New System.Windows.Forms.SplitContainer()
      CType(Me.SCright, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SCright.Panel1.SuspendLayout()
      Me.SCright.Panel2.SuspendLayout()
      Me.SCright.SuspendLayout()
      Me.PnlNameEmail.SuspendLayout()
      CType(Me.NUDtestReturnURLnumber, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.SCbottom, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SCbottom.Panel1.SuspendLayout()
      Me.SCbottom.Panel2.SuspendLayout()
      Me.SCbottom.SuspendLayout()
      Me.PnlRegisterByText.SuspendLayout()
      CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.PBfeaturesBenefits, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.MenuStrip1.SuspendLayout()
      CType(Me.SCmain, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SCmain.Panel2.SuspendLayout()
      Me.SCmain.SuspendLayout()
      Me.SuspendLayout()
      '
      'SCright
      '
      Me.SCright.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.SCright.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.SCright.Dock = System.Windows.Forms.DockStyle.Fill
      Me.SCright.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
      Me.SCright.IsSplitterFixed = True
      Me.SCright.Location = New System.Drawing.Point(0, 0)
      Me.SCright.Name = "SCright"
      Me.SCright.Orientation = System.Windows.Forms.Orientation.Horizontal
      '
      'SCright.Panel1
      '
      Me.SCright.Panel1.Controls.Add(Me.BtnAddDBrecord)
      Me.SCright.Panel1.Controls.Add(Me.CBreceipt)
      Me.SCright.Panel1.Controls.Add(Me.PnlNameEmail)
      Me.SCright.Panel1.Controls.Add(Me.NUDtestReturnURLnumber)
      Me.SCright.Panel1.Controls.Add(Me.BtnTrial)
      Me.SCright.Panel1.Controls.Add(Me.LblVersion)
      Me.SCright.Panel1.Controls.Add(Me.TBurl)
      Me.SCright.Panel1.Controls.Add(Me.LblParameters)
      Me.SCright.Panel1.Controls.Add(Me.LblNavigateURL)
      Me.SCright.Panel1.Controls.Add(Me.BtnBuyTest)
      Me.SCright.Panel1.Controls.Add(Me.LblAboutApp)
      Me.SCright.Panel1.Controls.Add(Me.LblUpgradeTitle)
      '
      'SCright.Panel2
      '
      Me.SCright.Panel2.Controls.Add(Me.SCbottom)
      Me.SCright.Size = New System.Drawing.Size(1084, 561)
      Me.SCright.SplitterDistance = 75
      Me.SCright.TabIndex = 2
      '
      'BtnAddDBrecord
      '
      Me.BtnAddDBrecord.BackColor = System.Drawing.Color.Lime
      Me.BtnAddDBrecord.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnAddDBrecord.ForeColor = System.Drawing.Color.Blue
      Me.BtnAddDBrecord.Location = New System.Drawing.Point(990, 48)
      Me.BtnAddDBrecord.Name = "BtnAddDBrecord"
      Me.BtnAddDBrecord.Size = New System.Drawing.Size(80, 23)
      Me.BtnAddDBrecord.TabIndex = 17
      Me.BtnAddDBrecord.Text = "Write DB"
      Me.BtnAddDBrecord.UseVisualStyleBackColor = False
      Me.BtnAddDBrecord.Visible = False
      '
      'CBreceipt
      '
      Me.CBreceipt.AutoSize = True
      Me.CBreceipt.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.CBreceipt.ForeColor = System.Drawing.Color.Blue
      Me.CBreceipt.Location = New System.Drawing.Point(240, 23)
      Me.CBreceipt.Name = "CBreceipt"
      Me.CBreceipt.Size = New System.Drawing.Size(62, 48)
      Me.CBreceipt.TabIndex = 4
      Me.CBreceipt.Text = "Check for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Receipt"
      Me.CBreceipt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.CBreceipt.UseVisualStyleBackColor = True
      '
      'PnlNameEmail
      '
      Me.PnlNameEmail.Controls.Add(Me.TBcompanyName)
      Me.PnlNameEmail.Controls.Add(Me.LblCompanyName)
      Me.PnlNameEmail.Controls.Add(Me.TBeMail)
      Me.PnlNameEmail.Controls.Add(Me.LblEmail)
      Me.PnlNameEmail.Controls.Add(Me.TBname)
      Me.PnlNameEmail.Controls.Add(Me.LblName)
      Me.PnlNameEmail.Location = New System.Drawing.Point(300, 41)
      Me.PnlNameEmail.Name = "PnlNameEmail"
      Me.PnlNameEmail.Size = New System.Drawing.Size(670, 30)
      Me.PnlNameEmail.TabIndex = 16
      Me.PnlNameEmail.Visible = False
      '
      'TBcompanyName
      '
      Me.TBcompanyName.Location = New System.Drawing.Point(491, 4)
      Me.TBcompanyName.Name = "TBcompanyName"
      Me.TBcompanyName.Size = New System.Drawing.Size(175, 23)
      Me.TBcompanyName.TabIndex = 18
      Me.TBcompanyName.Text = "Company Name"
      '
      'LblCompanyName
      '
      Me.LblCompanyName.AutoSize = True
      Me.LblCompanyName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblCompanyName.ForeColor = System.Drawing.Color.Blue
      Me.LblCompanyName.Location = New System.Drawing.Point(432, 0)
      Me.LblCompanyName.Name = "LblCompanyName"
      Me.LblCompanyName.Size = New System.Drawing.Size(58, 30)
      Me.LblCompanyName.TabIndex = 17
      Me.LblCompanyName.Text = "Company" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Name"
      Me.LblCompanyName.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'TBeMail
      '
      Me.TBeMail.Location = New System.Drawing.Point(228, 4)
      Me.TBeMail.Name = "TBeMail"
      Me.TBeMail.Size = New System.Drawing.Size(200, 23)
      Me.TBeMail.TabIndex = 16
      Me.TBeMail.Text = "eMail Address"
      '
      'LblEmail
      '
      Me.LblEmail.AutoSize = True
      Me.LblEmail.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblEmail.ForeColor = System.Drawing.Color.Blue
      Me.LblEmail.Location = New System.Drawing.Point(190, 7)
      Me.LblEmail.Name = "LblEmail"
      Me.LblEmail.Size = New System.Drawing.Size(36, 15)
      Me.LblEmail.TabIndex = 15
      Me.LblEmail.Text = "eMail"
      '
      'TBname
      '
      Me.TBname.Location = New System.Drawing.Point(45, 4)
      Me.TBname.Name = "TBname"
      Me.TBname.Size = New System.Drawing.Size(140, 23)
      Me.TBname.TabIndex = 14
      Me.TBname.Text = "Name"
      '
      'LblName
      '
      Me.LblName.AutoSize = True
      Me.LblName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblName.ForeColor = System.Drawing.Color.Blue
      Me.LblName.Location = New System.Drawing.Point(3, 7)
      Me.LblName.Name = "LblName"
      Me.LblName.Size = New System.Drawing.Size(39, 15)
      Me.LblName.TabIndex = 4
      Me.LblName.Text = "Name"
      '
      'NUDtestReturnURLnumber
      '
      Me.NUDtestReturnURLnumber.Location = New System.Drawing.Point(892, 16)
      Me.NUDtestReturnURLnumber.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
      Me.NUDtestReturnURLnumber.Name = "NUDtestReturnURLnumber"
      Me.NUDtestReturnURLnumber.Size = New System.Drawing.Size(36, 23)
      Me.NUDtestReturnURLnumber.TabIndex = 15
      Me.NUDtestReturnURLnumber.Visible = False
      '
      'BtnTrial
      '
      Me.BtnTrial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.BtnTrial.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.BtnTrial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnTrial.ForeColor = System.Drawing.Color.Blue
      Me.BtnTrial.Location = New System.Drawing.Point(990, 12)
      Me.BtnTrial.Name = "BtnTrial"
      Me.BtnTrial.Size = New System.Drawing.Size(70, 23)
      Me.BtnTrial.TabIndex = 3
      Me.BtnTrial.Text = "Trial"
      Me.BtnTrial.UseVisualStyleBackColor = False
      Me.BtnTrial.Visible = False
      '
      'LblVersion
      '
      Me.LblVersion.AutoSize = True
      Me.LblVersion.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblVersion.ForeColor = System.Drawing.Color.Blue
      Me.LblVersion.Location = New System.Drawing.Point(892, -2)
      Me.LblVersion.Name = "LblVersion"
      Me.LblVersion.Size = New System.Drawing.Size(46, 15)
      Me.LblVersion.TabIndex = 14
      Me.LblVersion.Text = "Version"
      Me.LblVersion.Visible = False
      '
      'TBurl
      '
      Me.TBurl.Location = New System.Drawing.Point(5, 48)
      Me.TBurl.Name = "TBurl"
      Me.TBurl.Size = New System.Drawing.Size(229, 23)
      Me.TBurl.TabIndex = 13
      Me.TBurl.Text = "url"
      Me.TBurl.Visible = False
      '
      'LblParameters
      '
      Me.LblParameters.AutoSize = True
      Me.LblParameters.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblParameters.ForeColor = System.Drawing.Color.Blue
      Me.LblParameters.Location = New System.Drawing.Point(257, 18)
      Me.LblParameters.Name = "LblParameters"
      Me.LblParameters.Size = New System.Drawing.Size(95, 15)
      Me.LblParameters.TabIndex = 4
      Me.LblParameters.Text = "Parameters Read"
      Me.LblParameters.Visible = False
      '
      'LblNavigateURL
      '
      Me.LblNavigateURL.AutoSize = True
      Me.LblNavigateURL.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblNavigateURL.ForeColor = System.Drawing.Color.Blue
      Me.LblNavigateURL.Location = New System.Drawing.Point(249, 3)
      Me.LblNavigateURL.Name = "LblNavigateURL"
      Me.LblNavigateURL.Size = New System.Drawing.Size(93, 15)
      Me.LblNavigateURL.TabIndex = 3
      Me.LblNavigateURL.Text = "Parameters Sent"
      Me.LblNavigateURL.Visible = False
      '
      'BtnBuyTest
      '
      Me.BtnBuyTest.BackColor = System.Drawing.Color.Lime
      Me.BtnBuyTest.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnBuyTest.ForeColor = System.Drawing.Color.Blue
      Me.BtnBuyTest.Location = New System.Drawing.Point(816, 5)
      Me.BtnBuyTest.Name = "BtnBuyTest"
      Me.BtnBuyTest.Size = New System.Drawing.Size(70, 30)
      Me.BtnBuyTest.TabIndex = 11
      Me.BtnBuyTest.Text = "Buy Test"
      Me.BtnBuyTest.UseVisualStyleBackColor = False
      Me.BtnBuyTest.Visible = False
      '
      'LblAboutApp
      '
      Me.LblAboutApp.AutoSize = True
      Me.LblAboutApp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblAboutApp.ForeColor = System.Drawing.Color.Red
      Me.LblAboutApp.Location = New System.Drawing.Point(312, 1)
      Me.LblAboutApp.Name = "LblAboutApp"
      Me.LblAboutApp.Size = New System.Drawing.Size(498, 34)
      Me.LblAboutApp.TabIndex = 1
      Me.LblAboutApp.Text = "This App allows you to Securely purchase a License to upgrade your version of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MagicWaterMark usin" &
    "g Paypal and will automatically Register it on your PC"
      Me.LblAboutApp.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'LblUpgradeTitle
      '
      Me.LblUpgradeTitle.AutoSize = True
      Me.LblUpgradeTitle.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblUpgradeTitle.ForeColor = System.Drawing.Color.Blue
      Me.LblUpgradeTitle.Location = New System.Drawing.Point(3, 3)
      Me.LblUpgradeTitle.Name = "LblUpgradeTitle"
      Me.LblUpgradeTitle.Size = New System.Drawing.Size(241, 50)
      Me.LblUpgradeTitle.TabIndex = 0
      Me.LblUpgradeTitle.Text = "Upgrade Your Investment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In MagicWaterMark?"
      Me.LblUpgradeTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'SCbottom
      '
      Me.SCbottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.SCbottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.SCbottom.Dock = System.Windows.Forms.DockStyle.Fill
      Me.SCbottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
      Me.SCbottom.IsSplitterFixed = True
      Me.SCbottom.Location = New System.Drawing.Point(0, 0)
      Me.SCbottom.Name = "SCbottom"
      Me.SCbottom.Orientation = System.Windows.Forms.Orientation.Horizontal
      '
      'SCbottom.Panel1
      '
      Me.SCbottom.Panel1.Controls.Add(Me.PnlRegisterByText)
      Me.SCbottom.Panel1.Controls.Add(Me.LblWaitingForInternet)
      Me.SCbottom.Panel1.Controls.Add(Me.WebView21)
      Me.SCbottom.Panel1.Controls.Add(Me.PBfeaturesBenefits)
      Me.SCbottom.Panel1.Controls.Add(Me.MenuStrip1)
      '
      'SCbottom.Panel2
      '
      Me.SCbottom.Panel2.Controls.Add(Me.BtnCompareVersions)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnCancelUpgrade)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnReturnToMWM)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnStarter)
      Me.SCbottom.Panel2.Controls.Add(Me.LblUpgradeTo)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnContinue)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnEnterLicense)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnPremium)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnStandard)
      Me.SCbottom.Panel2.Controls.Add(Me.BtnBasic)
      Me.SCbottom.Size = New System.Drawing.Size(1084, 482)
      Me.SCbottom.SplitterDistance = 430
      Me.SCbottom.TabIndex = 1
      '
      'PnlRegisterByText
      '
      Me.PnlRegisterByText.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.PnlRegisterByText.Controls.Add(Me.BtnCloseInstallLicense)
      Me.PnlRegisterByText.Controls.Add(Me.LblInstallFailed)
      Me.PnlRegisterByText.Controls.Add(Me.LblSuccessfullyInstalled)
      Me.PnlRegisterByText.Controls.Add(Me.BtnInstallLicense)
      Me.PnlRegisterByText.Controls.Add(Me.TBlicenseText)
      Me.PnlRegisterByText.Location = New System.Drawing.Point(220, 5)
      Me.PnlRegisterByText.Name = "PnlRegisterByText"
      Me.PnlRegisterByText.Size = New System.Drawing.Size(674, 418)
      Me.PnlRegisterByText.TabIndex = 3
      Me.PnlRegisterByText.Visible = False
      '
      'BtnCloseInstallLicense
      '
      Me.BtnCloseInstallLicense.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.BtnCloseInstallLicense.FlatAppearance.BorderColor = System.Drawing.Color.Blue
      Me.BtnCloseInstallLicense.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnCloseInstallLicense.ForeColor = System.Drawing.Color.Blue
      Me.BtnCloseInstallLicense.Location = New System.Drawing.Point(566, 380)
      Me.BtnCloseInstallLicense.Name = "BtnCloseInstallLicense"
      Me.BtnCloseInstallLicense.Size = New System.Drawing.Size(65, 23)
      Me.BtnCloseInstallLicense.TabIndex = 16
      Me.BtnCloseInstallLicense.Text = "Close"
      Me.BtnCloseInstallLicense.UseVisualStyleBackColor = False
      '
      'LblInstallFailed
      '
      Me.LblInstallFailed.AutoSize = True
      Me.LblInstallFailed.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblInstallFailed.ForeColor = System.Drawing.Color.Red
      Me.LblInstallFailed.Location = New System.Drawing.Point(549, 91)
      Me.LblInstallFailed.Name = "LblInstallFailed"
      Me.LblInstallFailed.Size = New System.Drawing.Size(113, 255)
      Me.LblInstallFailed.TabIndex = 15
      Me.LblInstallFailed.Text = "Your License" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Failed to be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Check You" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "are using the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PC a License" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" &
    "was Purchased" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for, 'Close' and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Try Again" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Make sure you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "copy and paste" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "all of the License" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "code sent to you"
      Me.LblInstallFailed.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.LblInstallFailed.Visible = False
      '
      'LblSuccessfullyInstalled
      '
      Me.LblSuccessfullyInstalled.AutoSize = True
      Me.LblSuccessfullyInstalled.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblSuccessfullyInstalled.ForeColor = System.Drawing.Color.Red
      Me.LblSuccessfullyInstalled.Location = New System.Drawing.Point(533, 80)
      Me.LblSuccessfullyInstalled.Name = "LblSuccessfullyInstalled"
      Me.LblSuccessfullyInstalled.Size = New System.Drawing.Size(129, 119)
      Me.LblSuccessfullyInstalled.TabIndex = 14
      Me.LblSuccessfullyInstalled.Text = "Your License" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "was successfully" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click the 'Return" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to MagicWaterMark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Button'"
      Me.LblSuccessfullyInstalled.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.LblSuccessfullyInstalled.Visible = False
      '
      'BtnInstallLicense
      '
      Me.BtnInstallLicense.BackColor = System.Drawing.Color.Lime
      Me.BtnInstallLicense.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnInstallLicense.ForeColor = System.Drawing.Color.Blue
      Me.BtnInstallLicense.Location = New System.Drawing.Point(566, 22)
      Me.BtnInstallLicense.Name = "BtnInstallLicense"
      Me.BtnInstallLicense.Size = New System.Drawing.Size(71, 45)
      Me.BtnInstallLicense.TabIndex = 13
      Me.BtnInstallLicense.Text = "Install" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "License"
      Me.BtnInstallLicense.UseVisualStyleBackColor = False
      '
      'TBlicenseText
      '
      Me.TBlicenseText.Dock = System.Windows.Forms.DockStyle.Left
      Me.TBlicenseText.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TBlicenseText.Location = New System.Drawing.Point(0, 0)
      Me.TBlicenseText.Multiline = True
      Me.TBlicenseText.Name = "TBlicenseText"
      Me.TBlicenseText.Size = New System.Drawing.Size(527, 418)
      Me.TBlicenseText.TabIndex = 0
      Me.TBlicenseText.Text = resources.GetString("TBlicenseText.Text")
      '
      'LblWaitingForInternet
      '
      Me.LblWaitingForInternet.AutoSize = True
      Me.LblWaitingForInternet.Font = New System.Drawing.Font("Segoe UI", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblWaitingForInternet.ForeColor = System.Drawing.Color.RosyBrown
      Me.LblWaitingForInternet.Location = New System.Drawing.Point(94, 18)
      Me.LblWaitingForInternet.Name = "LblWaitingForInternet"
      Me.LblWaitingForInternet.Size = New System.Drawing.Size(704, 400)
      Me.LblWaitingForInternet.TabIndex = 2
      Me.LblWaitingForInternet.Text = resources.GetString("LblWaitingForInternet.Text")
      Me.LblWaitingForInternet.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'WebView21
      '
      Me.WebView21.AllowExternalDrop = True
      Me.WebView21.CreationProperties = Nothing
      Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
      Me.WebView21.Location = New System.Drawing.Point(267, 130)
      Me.WebView21.Name = "WebView21"
      Me.WebView21.Size = New System.Drawing.Size(75, 23)
      Me.WebView21.TabIndex = 1
      Me.WebView21.ZoomFactor = 1.0R
      '
      'PBfeaturesBenefits
      '
      Me.PBfeaturesBenefits.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.PBfeaturesBenefits.Location = New System.Drawing.Point(12, 76)
      Me.PBfeaturesBenefits.Name = "PBfeaturesBenefits"
      Me.PBfeaturesBenefits.Size = New System.Drawing.Size(198, 160)
      Me.PBfeaturesBenefits.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
      Me.PBfeaturesBenefits.TabIndex = 0
      Me.PBfeaturesBenefits.TabStop = False
      Me.PBfeaturesBenefits.Visible = False
      '
      'MenuStrip1
      '
      Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem})
      Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
      Me.MenuStrip1.Name = "MenuStrip1"
      Me.MenuStrip1.Size = New System.Drawing.Size(1080, 24)
      Me.MenuStrip1.TabIndex = 4
      Me.MenuStrip1.Text = "MenuStrip1"
      Me.MenuStrip1.Visible = False
      '
      'RegisterToolStripMenuItem
      '
      Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
      Me.RegisterToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
      Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
      Me.RegisterToolStripMenuItem.Text = "Register"
      '
      'BtnCompareVersions
      '
      Me.BtnCompareVersions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.BtnCompareVersions.Enabled = False
      Me.BtnCompareVersions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnCompareVersions.ForeColor = System.Drawing.Color.Blue
      Me.BtnCompareVersions.Location = New System.Drawing.Point(5, 4)
      Me.BtnCompareVersions.Name = "BtnCompareVersions"
      Me.BtnCompareVersions.Size = New System.Drawing.Size(90, 39)
      Me.BtnCompareVersions.TabIndex = 8
      Me.BtnCompareVersions.Text = "Compare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Versions"
      Me.BtnCompareVersions.UseVisualStyleBackColor = False
      '
      'BtnCancelUpgrade
      '
      Me.BtnCancelUpgrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.BtnCancelUpgrade.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnCancelUpgrade.ForeColor = System.Drawing.Color.Blue
      Me.BtnCancelUpgrade.Location = New System.Drawing.Point(15, 3)
      Me.BtnCancelUpgrade.Name = "BtnCancelUpgrade"
      Me.BtnCancelUpgrade.Size = New System.Drawing.Size(90, 39)
      Me.BtnCancelUpgrade.TabIndex = 7
      Me.BtnCancelUpgrade.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Upgrade"
      Me.BtnCancelUpgrade.UseVisualStyleBackColor = False
      Me.BtnCancelUpgrade.Visible = False
      '
      'BtnReturnToMWM
      '
      Me.BtnReturnToMWM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.BtnReturnToMWM.FlatAppearance.BorderColor = System.Drawing.Color.Blue
      Me.BtnReturnToMWM.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnReturnToMWM.ForeColor = System.Drawing.Color.Blue
      Me.BtnReturnToMWM.Location = New System.Drawing.Point(950, 3)
      Me.BtnReturnToMWM.Name = "BtnReturnToMWM"
      Me.BtnReturnToMWM.Size = New System.Drawing.Size(121, 39)
      Me.BtnReturnToMWM.TabIndex = 6
      Me.BtnReturnToMWM.Text = "Return to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MagicWaterMark"
      Me.BtnReturnToMWM.UseVisualStyleBackColor = False
      '
      'BtnStarter
      '
      Me.BtnStarter.BackColor = System.Drawing.Color.Lime
      Me.BtnStarter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnStarter.ForeColor = System.Drawing.Color.Blue
      Me.BtnStarter.Location = New System.Drawing.Point(412, 11)
      Me.BtnStarter.Name = "BtnStarter"
      Me.BtnStarter.Size = New System.Drawing.Size(70, 23)
      Me.BtnStarter.TabIndex = 5
      Me.BtnStarter.Text = "Starter"
      Me.BtnStarter.UseVisualStyleBackColor = False
      '
      'LblUpgradeTo
      '
      Me.LblUpgradeTo.AutoSize = True
      Me.LblUpgradeTo.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblUpgradeTo.ForeColor = System.Drawing.Color.Red
      Me.LblUpgradeTo.Location = New System.Drawing.Point(115, 11)
      Me.LblUpgradeTo.Name = "LblUpgradeTo"
      Me.LblUpgradeTo.Size = New System.Drawing.Size(296, 25)
      Me.LblUpgradeTo.TabIndex = 0
      Me.LblUpgradeTo.Text = "Upgrade Standard License to ->"
      '
      'BtnContinue
      '
      Me.BtnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.BtnContinue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.BtnContinue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnContinue.ForeColor = System.Drawing.Color.Blue
      Me.BtnContinue.Location = New System.Drawing.Point(1562, 13)
      Me.BtnContinue.Name = "BtnContinue"
      Me.BtnContinue.Size = New System.Drawing.Size(140, 23)
      Me.BtnContinue.TabIndex = 4
      Me.BtnContinue.Text = "Return Unchanged"
      Me.BtnContinue.UseVisualStyleBackColor = False
      '
      'BtnEnterLicense
      '
      Me.BtnEnterLicense.BackColor = System.Drawing.Color.Lime
      Me.BtnEnterLicense.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnEnterLicense.ForeColor = System.Drawing.Color.Blue
      Me.BtnEnterLicense.Location = New System.Drawing.Point(816, 4)
      Me.BtnEnterLicense.Name = "BtnEnterLicense"
      Me.BtnEnterLicense.Size = New System.Drawing.Size(100, 38)
      Me.BtnEnterLicense.TabIndex = 12
      Me.BtnEnterLicense.Text = "Enter Supplied" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "License Code"
      Me.BtnEnterLicense.UseVisualStyleBackColor = False
      Me.BtnEnterLicense.Visible = False
      '
      'BtnPremium
      '
      Me.BtnPremium.BackColor = System.Drawing.Color.Lime
      Me.BtnPremium.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnPremium.ForeColor = System.Drawing.Color.Blue
      Me.BtnPremium.Location = New System.Drawing.Point(700, 11)
      Me.BtnPremium.Name = "BtnPremium"
      Me.BtnPremium.Size = New System.Drawing.Size(70, 23)
      Me.BtnPremium.TabIndex = 2
      Me.BtnPremium.Text = "Premium"
      Me.BtnPremium.UseVisualStyleBackColor = False
      '
      'BtnStandard
      '
      Me.BtnStandard.BackColor = System.Drawing.Color.Lime
      Me.BtnStandard.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnStandard.ForeColor = System.Drawing.Color.Blue
      Me.BtnStandard.Location = New System.Drawing.Point(604, 11)
      Me.BtnStandard.Name = "BtnStandard"
      Me.BtnStandard.Size = New System.Drawing.Size(70, 23)
      Me.BtnStandard.TabIndex = 1
      Me.BtnStandard.Text = "Standard"
      Me.BtnStandard.UseVisualStyleBackColor = False
      '
      'BtnBasic
      '
      Me.BtnBasic.BackColor = System.Drawing.Color.Lime
      Me.BtnBasic.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BtnBasic.ForeColor = System.Drawing.Color.Blue
      Me.BtnBasic.Location = New System.Drawing.Point(508, 11)
      Me.BtnBasic.Name = "BtnBasic"
      Me.BtnBasic.Size = New System.Drawing.Size(70, 23)
      Me.BtnBasic.TabIndex = 0
      Me.BtnBasic.Text = "Basic"
      Me.BtnBasic.UseVisualStyleBackColor = False
      '
      'SCmain
      '
      Me.SCmain.Dock = System.Windows.Forms.DockStyle.Fill
      Me.SCmain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
      Me.SCmain.IsSplitterFixed = True
      Me.SCmain.Location = New System.Drawing.Point(0, 0)
      Me.SCmain.Name = "SCmain"
      '
      'SCmain.Panel1
      '
      Me.SCmain.Panel1.BackColor = System.Drawing.Color.Aquamarine
      Me.SCmain.Panel1Collapsed = True
      '
      'SCmain.Panel2
      '
      Me.SCmain.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.SCmain.Panel2.Controls.Add(Me.SCright)
      Me.SCmain.Size = New System.Drawing.Size(1084, 561)
      Me.SCmain.SplitterDistance = 157
      Me.SCmain.TabIndex = 3
      '
      'Form1
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1084, 561)
      Me.Controls.Add(Me.SCmain)
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MainMenuStrip = Me.MenuStrip1
      Me.MaximizeBox = False
      Me.MaximumSize = New System.Drawing.Size(1100, 600)
      Me.MinimumSize = New System.Drawing.Size(1100, 600)
      Me.Name = "Form1"
      Me.ShowInTaskbar = False
      Me.Text = "MagicWaterMark Licensing"
      Me.SCright.Panel1.ResumeLayout(False)
      Me.SCright.Panel1.PerformLayout()
      Me.SCright.Panel2.ResumeLayout(False)
      CType(Me.SCright, System.ComponentModel.ISupportInitialize).EndInit()
      Me.SCright.ResumeLayout(False)
      Me.PnlNameEmail.ResumeLayout(False)
      Me.PnlNameEmail.PerformLayout()
      CType(Me.NUDtestReturnURLnumber, System.ComponentModel.ISupportInitialize).EndInit()
      Me.SCbottom.Panel1.ResumeLayout(False)
      Me.SCbottom.Panel1.PerformLayout()
      Me.SCbottom.Panel2.ResumeLayout(False)
      Me.SCbottom.Panel2.PerformLayout()
      CType(Me.SCbottom, System.ComponentModel.ISupportInitialize).EndInit()
      Me.SCbottom.ResumeLayout(False)
      Me.PnlRegisterByText.ResumeLayout(False)
      Me.PnlRegisterByText.PerformLayout()
      CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.PBfeaturesBenefits, System.ComponentModel.ISupportInitialize).EndInit()
      Me.MenuStrip1.ResumeLayout(False)
      Me.MenuStrip1.PerformLayout()
      Me.SCmain.Panel2.ResumeLayout(False)
      CType(Me.SCmain, System.ComponentModel.ISupportInitialize).EndInit()
      Me.SCmain.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

   Friend WithEvents SCright As SplitContainer
   Friend WithEvents LblUpgradeTitle As Label
   Friend WithEvents SCbottom As SplitContainer
   Friend WithEvents PBfeaturesBenefits As PictureBox
   Friend WithEvents BtnContinue As Button
   Friend WithEvents BtnTrial As Button
   Friend WithEvents BtnPremium As Button
   Friend WithEvents BtnStandard As Button
   Friend WithEvents BtnBasic As Button
   Friend WithEvents SCmain As SplitContainer
   Friend WithEvents LblUpgradeTo As Label
   Friend WithEvents BtnStarter As Button
   Friend WithEvents BtnReturnToMWM As Button
   Friend WithEvents BtnCancelUpgrade As Button
   Friend WithEvents LblAboutApp As Label
   Friend WithEvents BtnViewInVrowser As Button
   Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
   Friend WithEvents LblWaitingForInternet As Label
   Friend WithEvents BtnCompareVersions As Button
   Friend WithEvents BtnBuyTest As Button
   Friend WithEvents LblNavigateURL As Label
   Friend WithEvents LblParameters As Label
   Friend WithEvents BtnEnterLicense As Button
   Friend WithEvents PnlRegisterByText As Panel
   Friend WithEvents TBlicenseText As TextBox
   Friend WithEvents BtnInstallLicense As Button
   Friend WithEvents LblInstallFailed As Label
   Friend WithEvents LblSuccessfullyInstalled As Label
   Friend WithEvents BtnCloseInstallLicense As Button
   Friend WithEvents TBurl As TextBox
   Friend WithEvents NUDtestReturnURLnumber As NumericUpDown
   Friend WithEvents LblVersion As Label
   Friend WithEvents PnlNameEmail As Panel
   Friend WithEvents CBreceipt As CheckBox
   Friend WithEvents TBname As TextBox
   Friend WithEvents LblName As Label
   Friend WithEvents TBeMail As TextBox
   Friend WithEvents LblEmail As Label
   Friend WithEvents TBcompanyName As TextBox
   Friend WithEvents LblCompanyName As Label
   Friend WithEvents BtnAddDBrecord As Button
   Friend WithEvents MenuStrip1 As MenuStrip
   Friend WithEvents RegisterToolStripMenuItem As ToolStripMenuItem
End Class
