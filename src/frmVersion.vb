' Shows that a new version is available and downloads its setup file asynchronously, reporting
' progress and completion. Load and FillText read the version details and the maintenance flag
' from ChkVrs. The Download button starts the transfer on the shared WebClient. Its completion
' handler reports the outcome and closes the form, whether the download finished, failed or was
' cancelled. Closing swaps in a fresh client so a later showing starts clean.
Option Strict On
Option Explicit On

Imports System.Net
Imports System.IO

Public Class frmVersion
    Private WithEvents oWC As New WebClient

    Private Sub frmVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtReply.Refresh()
        txtReply.Text = String.Empty
        txtReply.ReadOnly = True
        txtReply.TabStop = False
        txtReply.ScrollBars = ScrollBars.Vertical
        ' Downloading is offered only when the maintenance flag is set, and the renew controls
        ' below are shown only when it is not.
        btnDownload.Enabled = ChkVrs.bMaintenance
        btnCancel.Enabled = False
        pgbDownload.Visible = False
        pgbDownload.Maximum = 100
        pgbDownload.Value = 0

        chkDoNotShow.Visible = Not (ChkVrs.bMaintenance)
        lnkRenew.Visible = Not (ChkVrs.bMaintenance)
        ' The box is stored inverted: checked means bShowRenew is False, and btnExit_Click writes
        ' the inverse back.
        chkDoNotShow.Checked = Not (My.Settings.bShowRenew)

        FillText()
    End Sub

    Private Sub FillText()
        txtReply.Text = "Version " & ChkVrs.sVersion & " is available for download." & Environment.NewLine
        txtReply.Text &= Environment.NewLine
        txtReply.Text &= "Click the Download button to get it, then close the software and install the new version." & Environment.NewLine
        txtReply.Text &= "The setup file will be downloaded in this folder:" & Environment.NewLine
        txtReply.Text &= ChkVrs.sLocalPath & Environment.NewLine
        txtReply.Text &= Environment.NewLine
        txtReply.Text &= ChkVrs.sDescription

        If Not (ChkVrs.bMaintenance) Then
            txtReply.Text &= Environment.NewLine
            txtReply.Text &= Environment.NewLine
            txtReply.Text &= "YOUR YEARLY MAINTENANCE HAS EXPIRED." & Environment.NewLine
            txtReply.Text &= "Renew your maintenance to get software updates, technical assistance and the possibility to move your license from a PC to another one." & Environment.NewLine
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        My.Settings.bShowRenew = Not (chkDoNotShow.Checked)
        My.Settings.Save()

        txtReply.Text = String.Empty
        Me.Close()
        Exit Sub
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click

        Try
            Dim sSetupName As String = ChkVrs.sRemoteSetup
            ' GetFileName keeps only the last path segment, so a name such as "sub/setup.exe"
            ' yields "setup.exe", differs, and the download is refused; only a bare file name
            ' passes.
            If System.IO.Path.GetFileName(sSetupName) <> sSetupName Then
                MessageBox.Show("Unable to download setup file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The folder and the name are joined with no separator added, so sLocalPath must
            ' already end with one; this is the local target file.
            Dim src As String = ChkVrs.sLocalPath & ChkVrs.sRemoteSetup
            ' This is the remote URL, so sRemotePath likewise needs its trailing slash.
            Dim path As String = ChkVrs.sRemotePath & "WR3_Perm/" & ChkVrs.sRemoteSetup

            oEW.Prendi()
            Dim nc As New NetworkCredential(oEW.CI2, oEW.R2)
            oWC.Credentials = nc

            ' The call returns at once; results arrive through the DownloadProgressChanged and
            ' DownloadFileCompleted handlers, so the buttons are switched only after the start
            ' succeeds.
            oWC.DownloadFileAsync(New Uri(path), src)

            btnCancel.Enabled = True
            btnDownload.Enabled = False
            pgbDownload.Visible = True

        Catch ex As Exception
            MessageBox.Show("Unable to download setup file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub oWC_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles oWC.DownloadFileCompleted
        pgbDownload.Visible = False
        pgbDownload.Value = 0

        ' Cancellation is tested before the error, so a cancelled transfer shows only the cancel
        ' message.
        If e.Cancelled = True Then
            MessageBox.Show("Download has been cancelled!", "Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not (e.Error Is Nothing) Then
            MessageBox.Show("Error during download: " & e.Error.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Download completed!" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) _
                            & "Close WindRose PRO3 and install the new version." & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) _
                            & "Setup file has been downloaded in:" & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) _
                            & ChkVrs.sLocalPath, "Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        btnDownload.Enabled = True
        pgbDownload.Visible = False
        ' Every outcome closes the form, which also runs the FormClosed handler.
        Me.Close()
    End Sub

    Private Sub oWC_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles oWC.DownloadProgressChanged
        ' ProgressPercentage runs from 0 to 100, matching the Maximum set in Load.
        pgbDownload.Value = e.ProgressPercentage
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            ' CancelAsync only requests the stop; the completion handler then fires with Cancelled
            ' set, reports it and closes the form.
            oWC.CancelAsync()

            btnDownload.Enabled = True
            btnCancel.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Unable to cancel the download procedure.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmVersion_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A fresh client takes the place of the old one, so its events no longer reach this form
        ' and the form can still be shown again.
        Dim oOldWC As WebClient = oWC
        oWC = New WebClient
        ' The old client is cancelled only if a transfer is still running, then disposed either
        ' way.
        If oOldWC.IsBusy Then oOldWC.CancelAsync()
        oOldWC.Dispose()
    End Sub

    Private Sub lnkRenew_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRenew.LinkClicked
        Dim path As String = "https://shop.example/renew-maintenance"
        ' The site is tried first, so an offline machine gets a warning instead of a failed open.
        If WebSiteIsAvailable(path) = True Then
            OpenDocument(path)
        Else
            MessageBox.Show("Unable to connect to the web site." & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) _
                        & "Are you connected to the Internet ?", "No Response", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub
End Class
