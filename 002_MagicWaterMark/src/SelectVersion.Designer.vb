<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectVersion))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LblStartWMmagic = New System.Windows.Forms.Label()
        Me.BtnUpgrade = New System.Windows.Forms.Button()
        Me.RByourRegisteredVersion = New System.Windows.Forms.RadioButton()
        Me.RBstarterTrial = New System.Windows.Forms.RadioButton()
        Me.RBbasicTrial = New System.Windows.Forms.RadioButton()
        Me.RBstandardTrial = New System.Windows.Forms.RadioButton()
        Me.RBPremiumTrial = New System.Windows.Forms.RadioButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.LblVersionMessage = New System.Windows.Forms.Label()
        Me.LblWelcome = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnStartMagicWaterMark = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.ForeColor = System.Drawing.Color.Blue
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.LblStartWMmagic)
        Me.SplitContainer1.Panel1.Controls.Add(Me.BtnUpgrade)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RByourRegisteredVersion)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RBstarterTrial)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RBbasicTrial)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RBstandardTrial)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RBPremiumTrial)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(694, 385)
        Me.SplitContainer1.SplitterDistance = 230
        Me.SplitContainer1.TabIndex = 0
        '
        'LblStartWMmagic
        '
        Me.LblStartWMmagic.AutoSize = True
        Me.LblStartWMmagic.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStartWMmagic.ForeColor = System.Drawing.Color.Red
        Me.LblStartWMmagic.Location = New System.Drawing.Point(24, 23)
        Me.LblStartWMmagic.Name = "LblStartWMmagic"
        Me.LblStartWMmagic.Size = New System.Drawing.Size(171, 75)
        Me.LblStartWMmagic.TabIndex = 5
        Me.LblStartWMmagic.Text = "Select Version of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Magic WaterMark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to run" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LblStartWMmagic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnUpgrade
        '
        Me.BtnUpgrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnUpgrade.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUpgrade.Location = New System.Drawing.Point(33, 338)
        Me.BtnUpgrade.Name = "BtnUpgrade"
        Me.BtnUpgrade.Size = New System.Drawing.Size(162, 39)
        Me.BtnUpgrade.TabIndex = 2
        Me.BtnUpgrade.Text = "Upgrade" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Magic WaterMark"
        Me.BtnUpgrade.UseVisualStyleBackColor = False
        '
        'RByourRegisteredVersion
        '
        Me.RByourRegisteredVersion.AutoSize = True
        Me.RByourRegisteredVersion.Checked = True
        Me.RByourRegisteredVersion.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RByourRegisteredVersion.ForeColor = System.Drawing.Color.Red
        Me.RByourRegisteredVersion.Location = New System.Drawing.Point(33, 110)
        Me.RByourRegisteredVersion.Name = "RByourRegisteredVersion"
        Me.RByourRegisteredVersion.Size = New System.Drawing.Size(141, 38)
        Me.RByourRegisteredVersion.TabIndex = 4
        Me.RByourRegisteredVersion.TabStop = True
        Me.RByourRegisteredVersion.Text = "          Your" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Registered Version"
        Me.RByourRegisteredVersion.UseVisualStyleBackColor = True
        '
        'RBstarterTrial
        '
        Me.RBstarterTrial.AutoSize = True
        Me.RBstarterTrial.Location = New System.Drawing.Point(33, 272)
        Me.RBstarterTrial.Name = "RBstarterTrial"
        Me.RBstarterTrial.Size = New System.Drawing.Size(83, 19)
        Me.RBstarterTrial.TabIndex = 3
        Me.RBstarterTrial.Text = "Starter Trial"
        Me.RBstarterTrial.UseVisualStyleBackColor = True
        '
        'RBbasicTrial
        '
        Me.RBbasicTrial.AutoSize = True
        Me.RBbasicTrial.Location = New System.Drawing.Point(33, 237)
        Me.RBbasicTrial.Name = "RBbasicTrial"
        Me.RBbasicTrial.Size = New System.Drawing.Size(76, 19)
        Me.RBbasicTrial.TabIndex = 2
        Me.RBbasicTrial.Text = "Basic Trial"
        Me.RBbasicTrial.UseVisualStyleBackColor = True
        '
        'RBstandardTrial
        '
        Me.RBstandardTrial.AutoSize = True
        Me.RBstandardTrial.Location = New System.Drawing.Point(33, 202)
        Me.RBstandardTrial.Name = "RBstandardTrial"
        Me.RBstandardTrial.Size = New System.Drawing.Size(96, 19)
        Me.RBstandardTrial.TabIndex = 1
        Me.RBstandardTrial.Text = "Standard Trial"
        Me.RBstandardTrial.UseVisualStyleBackColor = True
        '
        'RBPremiumTrial
        '
        Me.RBPremiumTrial.AutoSize = True
        Me.RBPremiumTrial.Location = New System.Drawing.Point(33, 167)
        Me.RBPremiumTrial.Name = "RBPremiumTrial"
        Me.RBPremiumTrial.Size = New System.Drawing.Size(98, 19)
        Me.RBPremiumTrial.TabIndex = 0
        Me.RBPremiumTrial.Text = "Premium Trial"
        Me.RBPremiumTrial.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblVersionMessage)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblWelcome)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.Aquamarine
        Me.SplitContainer2.Panel2.Controls.Add(Me.BtnStartMagicWaterMark)
        Me.SplitContainer2.Size = New System.Drawing.Size(460, 385)
        Me.SplitContainer2.SplitterDistance = 327
        Me.SplitContainer2.TabIndex = 0
        '
        'LblVersionMessage
        '
        Me.LblVersionMessage.AutoSize = True
        Me.LblVersionMessage.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersionMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblVersionMessage.Location = New System.Drawing.Point(13, 110)
        Me.LblVersionMessage.Name = "LblVersionMessage"
        Me.LblVersionMessage.Size = New System.Drawing.Size(437, 210)
        Me.LblVersionMessage.TabIndex = 2
        Me.LblVersionMessage.Text = resources.GetString("LblVersionMessage.Text")
        '
        'LblWelcome
        '
        Me.LblWelcome.AutoSize = True
        Me.LblWelcome.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWelcome.ForeColor = System.Drawing.Color.Red
        Me.LblWelcome.Location = New System.Drawing.Point(75, 9)
        Me.LblWelcome.Name = "LblWelcome"
        Me.LblWelcome.Size = New System.Drawing.Size(290, 90)
        Me.LblWelcome.TabIndex = 0
        Me.LblWelcome.Text = "Welcome to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Magic WaterMark"
        Me.LblWelcome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(248, 119)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(104, 81)
        Me.Panel1.TabIndex = 1
        '
        'BtnStartMagicWaterMark
        '
        Me.BtnStartMagicWaterMark.BackColor = System.Drawing.Color.Lime
        Me.BtnStartMagicWaterMark.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnStartMagicWaterMark.Location = New System.Drawing.Point(123, 7)
        Me.BtnStartMagicWaterMark.Name = "BtnStartMagicWaterMark"
        Me.BtnStartMagicWaterMark.Size = New System.Drawing.Size(162, 39)
        Me.BtnStartMagicWaterMark.TabIndex = 1
        Me.BtnStartMagicWaterMark.Text = "Start Selected Version of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Magic WaterMark"
        Me.BtnStartMagicWaterMark.UseVisualStyleBackColor = False
        '
        'SelectVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 385)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectVersion"
        Me.Text = "SelectVersion"
        Me.TopMost = True
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents RBPremiumTrial As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtnStartTrial As Button
    Friend WithEvents RBstarterTrial As RadioButton
    Friend WithEvents RBbasicTrial As RadioButton
    Friend WithEvents RBstandardTrial As RadioButton
    Friend WithEvents BtnStartMagicWaterMark As Button
    Friend WithEvents RByourRegisteredVersion As RadioButton
    Friend WithEvents BtnUpgrade As Button
    Friend WithEvents LblWelcome As Label
    Friend WithEvents LblVersionMessage As Label
    Friend WithEvents LblStartWMmagic As Label
End Class
