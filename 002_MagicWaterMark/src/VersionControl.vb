Option Strict On
Option Explicit On
Option Infer Off
Option Compare Binary

Imports System.Linq.Expressions

''' <summary>
''' Applies edition limits to Form1. Each edition shows or hides the rounded-corner and
''' image-quality panels and caps the image watermark lists.
''' </summary>
Public Class VersionControl

    Friend Function setVersionControls(Optional ByVal selectedVersion As RunVersion.versions = RunVersion.versions.PremiumTrial) As Boolean
        Try
            ' The edition comes from RunVersion.VersionToUse. Any value other than Starter, Basic
            ' or Standard, trial included, gets the premium layout.
            Select Case RunVersion.VersionToUse
                Case RunVersion.versions.Starter
                    Return starterControls()

                Case RunVersion.versions.Basic
                    Return basicControls()

                Case RunVersion.versions.Standard
                    Return standardControls()

                Case Else
                    Return premiumControls()
            End Select
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function


    Private Function starterControls() As Boolean
        Try
            Form1.PnlRoundCorners.Visible = False
            Form1.PnlImageQuality.Visible = False
            ' Starter disables the third tab page, unchecks image watermarks and keeps no image
            ' entries.
            Form1.TabControl1.TabPages(2).Enabled = False
            Form1.CBincludeImageWM.Checked = False

            limitWMimages(0)

            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Function basicControls() As Boolean
        Try
            Form1.PnlRoundCorners.Visible = False
            Form1.PnlImageQuality.Visible = False
            limitWMimages(1)
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Function standardControls() As Boolean
        Try
            Form1.PnlRoundCorners.Visible = True
            Form1.PnlImageQuality.Visible = False
            limitWMimages(3)
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function

    Private Function premiumControls() As Boolean
        Try
            Form1.PnlRoundCorners.Visible = True
            Form1.PnlImageQuality.Visible = True
            limitWMimages(10)
            Return True
        Catch ex As Exception
            Errors.addError(ex)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Trims both lists from the end until each holds at most the given count, reselecting the last
    ''' item after every removal. For example, a limit of 1 with four file names removes indices 3,
    ''' 2 and 1.
    ''' </summary>
    Private Sub limitWMimages(ByVal iNoImageWaterMarks As Integer)

        Try
            ' On an empty list this sets -1, and the loop below does not run.
            Form1.LstBxImageFileNames.SelectedIndex = Form1.LstBxImageFileNames.Items.Count - 1
            While Form1.LstBxImageFileNames.Items.Count > iNoImageWaterMarks
                Form1.LstBxImageFileNames.Items.RemoveAt(Form1.LstBxImageFileNames.SelectedIndex)
                Form1.LstBxImageFileNames.SelectedIndex = Form1.LstBxImageFileNames.Items.Count - 1
            End While


            Form1.ListBoxInsets.SelectedIndex = Form1.ListBoxInsets.Items.Count - 1
            ' Insets are capped by the same count as the image file names.
            While Form1.ListBoxInsets.Items.Count > iNoImageWaterMarks
                Form1.ListBoxInsets.Items.RemoveAt(Form1.ListBoxInsets.SelectedIndex)
                Form1.ListBoxInsets.SelectedIndex = Form1.ListBoxInsets.Items.Count - 1
            End While

        Catch ex As Exception
            Errors.addError(ex)
        End Try


    End Sub
End Class
