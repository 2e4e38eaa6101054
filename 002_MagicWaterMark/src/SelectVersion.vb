''' <summary>
''' Lets the user pick which edition of Magic WaterMark to run, and passes that choice on through
''' the shared RunVersion state. On load it reads the licenses, records the registered edition and
''' shows only the trial options above it, while Premium holders skip the choice. The start button
''' writes RunVersion.VersionToUse, and FormClosing turns that value into watermark limits and the
''' main form's title, so VersionToUse must be set before the form closes. The upgrade button
''' launches the registration app and closes with Abort instead of OK.
''' </summary>
Public Class SelectVersion
    'to track the MagicWaterMark Version to run
    Dim lic As New Licensing
    ''' <summary>
    ''' Result handed back on close; FormClosing copies it into DialogResult, so OK holds
    ''' unless the upgrade path switches it to Abort.
    ''' </summary>
    Dim dr As DialogResult = DialogResult.OK

    Private Sub SelectVersion_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Offsets the window 50 right and 25 down from the main form, so Form1 must already be
        ' positioned.
        Me.Location = New Point(Form1.Location.X + 50, Form1.Location.Y + 25)
        ' See whay runs currently, if no license file run default version
        Dim RegisteredVersion = lic.readAllLicenses
        lic.setRegisteredVersion(RegisteredVersion)
        ' Must follow setRegisteredVersion, because it branches on RunVersion.RegisteredVersion.
        setPageControls()
    End Sub
    Private Sub SelectVersion_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub SelectVersion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'Set the maximum text/image watermarks for each version
        Select Case RunVersion.VersionToUse
            ' Limits are keyed on VersionToUse, so a trial gets the same counts as the licensed
            ' edition of that tier.
            Case RunVersion.versions.BasicTrial, RunVersion.versions.Basic
                'Watermark Numbers
                RunVersion.MaxNoTextWatermarks = 3
                RunVersion.MaxNoImageWatermarks = 1

            Case RunVersion.versions.StandardTrial, RunVersion.versions.Standard
                'Watermark Numbers
                RunVersion.MaxNoTextWatermarks = 10
                RunVersion.MaxNoImageWatermarks = 3

            Case RunVersion.versions.PremiumTrial, RunVersion.versions.Premium
                'Watermark Numbers
                RunVersion.MaxNoTextWatermarks = 30
                RunVersion.MaxNoImageWatermarks = 10
                'global Quality settings
                Form1.CBseparateQualitySaveFolders.Visible = True
                Form1.CBhideTransparent.Visible = True

            ' Starter, Starter Trial and any other value fall here: one text watermark and no
            ' image watermark.
            Case Else
                RunVersion.MaxNoTextWatermarks = 1
                RunVersion.MaxNoImageWatermarks = 0

        End Select

        ' Overrides any DialogResult set by a button handler, so dr alone decides what the caller
        ' receives.
        Me.DialogResult = dr
        Form1.Text = "Magic WaterMark " + RunVersion.VersionToUse.ToString + " Version"

    End Sub

    Private Sub BtnUpgrade_Click(sender As Object, e As EventArgs) Handles BtnUpgrade.Click
        Try

            'check  and set the correct version
            Dim RegisteredVersion = lic.readAllLicenses
            MsgBox("A Registration Web App will now open " & vbCrLf &
                   "and MagicWaterMark will Close" & vbCrLf &
                   "MagicWaterMark will Restart when you close" & vbCrLf &
                   " the Registration Web App",
                    MsgBoxStyle.Exclamation,
                   "MagicWaterMark Registration will now Start")

            ' Requests elevation through runas and does not wait for the app to exit. Launch
            ' errors are logged inside the helper, so the form still closes with Abort when the
            ' launch fails.
            RelativeProcessStart("\RegisterMWM\RegisterMagicWaterMark.exe", True)

            RegisteredVersion = lic.readAllLicenses
            dr = DialogResult.Abort
            Me.Close()

        Catch ex As Exception
            Errors.addError(ex)
            ' Drops the always-on-top state so the form no longer covers other windows after the
            ' failure.
            Me.TopMost = False
        End Try

    End Sub
    Private Function AdminCheck() As Boolean
        Dim myValue = False
        Try
            Dim myIdentity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
            Dim myPrincipal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(myIdentity)
            myValue = myPrincipal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)

        Catch ex As Exception
            Errors.addError(ex)

        End Try
        ' Stays False when the role query throws.
        AdminCheck = myValue
    End Function
    Private Sub BtnStartMagicWaterMark_Click(sender As Object, e As EventArgs) Handles BtnStartMagicWaterMark.Click
        'set the version globally
        If RunVersion.RegisteredVersion = RunVersion.versions.Premium Then
            RunVersion.VersionToUse = RunVersion.versions.Premium
        ElseIf RBPremiumTrial.Checked = True Then
            RunVersion.VersionToUse = RunVersion.versions.PremiumTrial
        ElseIf RBstandardTrial.Checked = True Then
            RunVersion.VersionToUse = RunVersion.versions.StandardTrial
        ElseIf RBbasicTrial.Checked = True Then
            RunVersion.VersionToUse = RunVersion.versions.BasicTrial
        ElseIf RBstarterTrial.Checked = True Then
            RunVersion.VersionToUse = RunVersion.versions.StarterTrial
        Else
            ' Reached when only the registered-version button is checked.
            RunVersion.VersionToUse = RunVersion.RegisteredVersion
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub setPageControls()
        Select Case RunVersion.RegisteredVersion
            Case RunVersion.versions.Premium
                RunVersion.VersionToUse = RunVersion.versions.Premium
                ' Closes during Load, so the user never sees the choice; FormClosing still applies
                ' the Premium limits.
                Me.Close()
            Case RunVersion.versions.Standard
                RByourRegisteredVersion.Text = "Standard Version" & vbNewLine & "Already Licensed"
                ' Arguments fill from Starter upward, so Standard hides Starter, Basic and
                ' Standard and leaves only Premium Trial.
                setRadioButtons(False, False, False)
            Case RunVersion.versions.Basic
                RByourRegisteredVersion.Text = "Basic Version" & vbNewLine & "Already Licensed"
                setRadioButtons(False, False)
            Case RunVersion.versions.Starter
                RByourRegisteredVersion.Text = "Starter Version" & vbNewLine & "Already Licensed"
                setRadioButtons(False)
            Case Else
                RByourRegisteredVersion.Visible = False
                ' With no license there is no registered button to fall back on, so a trial must
                ' start out checked.
                RBPremiumTrial.Checked = True
                setRadioButtons()
        End Select

    End Sub

    Private Sub setRadioButtons(Optional bStarter As Boolean = True,
                                Optional bBasic As Boolean = True,
                                Optional bStandard As Boolean = True,
                                Optional bPremium As Boolean = True)
        RBstarterTrial.Visible = bStarter
        RBbasicTrial.Visible = bBasic
        RBstandardTrial.Visible = bStandard
        RBPremiumTrial.Visible = bPremium
    End Sub

    Private Sub OpenURL(sProcessString As String,
                        Optional bAdmin As Boolean = False,
                        Optional bShowMsg As Boolean = True)
        ' Starts the process only when a network is reported; otherwise it shows a message, or
        ' returns silently when bShowMsg is False.
        If My.Computer.Network.IsAvailable = True Then
            ProcessStart(sProcessString, bAdmin)
        Else
            If bShowMsg Then
                MsgBox("PC Offline" & vbNewLine &
                      "Try again when Online",
                       MsgBoxStyle.Information,
                       "Offline")
            End If

        End If
    End Sub
    Public Sub ProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Dim processStartInfo As New ProcessStartInfo()
        Try
            ' Shell execute is needed for the runas verb to ask for elevation.
            processStartInfo.UseShellExecute = True
            If bAdmin Then processStartInfo.Verb = "runas"
            processStartInfo.FileName = sProcessString
            Dim myProcess = New Process With {.StartInfo = processStartInfo}
            myProcess.Start()
        Catch ex As Exception
            Errors.addError(ex)
        End Try
    End Sub
    Public Sub RelativeProcessStart(sProcessString As String, Optional bAdmin As Boolean = False)
        Try
            ' Plain concatenation, so sProcessString must begin with a backslash: C:\App plus
            ' \RegisterMWM\RegisterMagicWaterMark.exe. The base is the program's own folder, and the
            ' separators become this system's.
            Dim sPath = (My.Application.Info.DirectoryPath + sProcessString).Replace("\"c, IO.Path.DirectorySeparatorChar)
            ProcessStart(sPath, bAdmin)
        Catch ex As Exception
            Errors.addError(ex)
        End Try

    End Sub

End Class
