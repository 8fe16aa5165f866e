''' <summary>
''' Lets the user switch a logo on or off and choose its image file, editing a pending copy of the
''' shared Logo settings. On load the checkbox and the sLogoFile field take their values from
''' Logo.bUse and Logo.sFile, and the browse button replaces only sLogoFile. OK writes both values
''' back to Logo once bCheckInput passes, then calls UpdateElements and closes. Exit closes without
''' touching Logo.
''' </summary>
Public Class frmLogo

    ''' <summary>
    ''' Pending file path; Logo.sFile changes only when OK passes validation.
    ''' </summary>
    Dim sLogoFile As String

    Private Sub frmLogo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillForm()
    End Sub

    Private Sub FillForm()
        Try
            Dim tip As ToolTip = New ToolTip()
            With tip
                .SetToolTip(btnOk, "Save & exit")
                .SetToolTip(btnExit, "Exit without save")
                .SetToolTip(btnUsersLogo, "Load user logo")
                .Active = True
            End With

            txtLogo.ReadOnly = True

            chkUseLogo.Checked = Logo.bUse
            ' Browsing is possible only while the logo is in use; chkUseLogo_CheckedChanged keeps
            ' this in step afterwards.
            btnUsersLogo.Enabled = Logo.bUse

            sLogoFile = Logo.sFile
            txtLogo.Text = Logo.sFile

        Catch ex As Exception
            IssueErrorMessage("Error initialising Logo form." & _
                              vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub chkUseLogo_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseLogo.CheckedChanged
        btnUsersLogo.Enabled = chkUseLogo.Checked
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If (bCheckInput() = True) Then

            ' Logo is updated before UpdateElements so that it sees the new values.
            Logo.bUse = chkUseLogo.Checked
            Logo.sFile = sLogoFile

            UpdateElements()
            Me.Close()
        End If
    End Sub

    Private Function bCheckInput() As Boolean

        bCheckInput = False

        ' Path checks apply only when the box is checked, so unchecking lets a blank or missing
        ' path be saved.
        If (chkUseLogo.Checked = True And Trim(sLogoFile) = String.Empty) Then
            MessageBox.Show("Specify a logo file, or uncheck the box.",
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        ElseIf (chkUseLogo.Checked = True And IO.File.Exists(sLogoFile) = False) Then
            IssueErrorMessage("Unable to find user logo file: " & vbCrLf & sLogoFile)
            Exit Function
        End If

        bCheckInput = True

    End Function

    Private Sub btnUsersLogo_Click(sender As Object, e As EventArgs) Handles btnUsersLogo.Click
        Try
            Dim dlgShowLogo As OpenFileDialog
            Dim sFilter As String

            dlgShowLogo = New OpenFileDialog

            ' Build the filer
            sFilter = "All known formats (*.jpg;*.png;*.gif)|*.jpg;*.png;*.gif|"
            sFilter &= "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif"

            dlgShowLogo.Filter = sFilter
            dlgShowLogo.CheckFileExists = True

            ' Set inital directory to last logo file's directory
            If (Logo.sFile <> String.Empty) Then
                ' Starts in the folder of the saved Logo.sFile, not the pending sLogoFile.
                dlgShowLogo.InitialDirectory = IO.Path.GetDirectoryName(Logo.sFile)
            Else
                dlgShowLogo.InitialDirectory = ProgramInfo.sApplicationFolder
            End If

            ' Show dialog box
            If (dlgShowLogo.ShowDialog(Me) = DialogResult.OK) Then
                sLogoFile = dlgShowLogo.FileName
            Else
                ' Cancel leaves the pending path and text box unchanged.
                dlgShowLogo = Nothing
                Exit Sub
            End If

            dlgShowLogo = Nothing
            txtLogo.Text = sLogoFile

        Catch ex As Exception
            ' With the path cleared and the box checked, OK fails until a new file is chosen.
            sLogoFile = String.Empty
            txtLogo.Text = sLogoFile
            IssueErrorMessage("Error selecting file." & vbCrLf & ex.Message)
        End Try
    End Sub
End Class
