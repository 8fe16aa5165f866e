#Region "Imports"

Imports System.Windows.Forms.ToolTip

#End Region

Public Class frmAbout

#Region "Methods"

    Private Sub frmAbout_Load(sender As [Object], e As EventArgs) Handles MyBase.Load
        ' The tooltip on the Exit button is set up in code rather than in the designer.
        Dim by As New ToolTip()
        by.SetToolTip(btnExit, "Close")
        by.Active = True

        Dim version As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision & " (" & [ProgramInfo].sVersione & ")"

        lblProgramName.Text = [ProgramInfo].sNome & Space(1) & "Version " & version
        lblProgramName.AutoSize = True

        lblInfo.Text = "Analyse and draw directional data"
        lblInfo.AutoSize = True

        Dim yeardateAndYear As String = CStr(Year(Now()))
        lblCopyright.Text = "Copyright (c) (2005-" & yeardateAndYear & ") Zalronia srl"
        lblCopyright.AutoSize = True

        lblAllRights.Text = "All rights reserved"
        lblAllRights.AutoSize = True

        AddCredits()
    End Sub

    Private Sub AddCredits()

        'Define main font style
        Dim boldFontStyle As New Font(rtxtCredits.Font, FontStyle.Bold)
        Dim str As String = String.Empty
        str += "Credits" & vbCrLf & vbCrLf
        str += "Some icons belong to the Silk icon set of Mark James: <http://www.famfamfam.com/lab/icons/silk/>" & vbCrLf & vbCrLf
        str += "Some icons belong to the Fugue icon set of Yusuke Kamiyamane: <http://p.yusukekamiyamane.com/>" & vbCrLf & vbCrLf
        str += "The MapWinGIS OCX is developed and maintained by: <http://www.mapwindow.org/>" & vbCrLf & vbCrLf
        str += "The Microsoft Chart Controls for Microsoft .NET Framework 3.5 are developed and distributed by Microsoft: <http://www.microsoft.com/download/en/details.aspx?displaylang=en&id=14422>" & vbCrLf & vbCrLf

        rtxtCredits.Text = str
        ' Find selects the first match and returns where it starts, so the bold font lands on that
        ' word. Each phrase searched for here must appear in str.
        rtxtCredits.SelectionStart = rtxtCredits.Find("Credits")
        rtxtCredits.SelectionFont = boldFontStyle
        rtxtCredits.SelectionStart = rtxtCredits.Find("Silk")
        rtxtCredits.SelectionFont = boldFontStyle
        rtxtCredits.SelectionStart = rtxtCredits.Find("Fugue")
        rtxtCredits.SelectionFont = boldFontStyle
        rtxtCredits.SelectionStart = rtxtCredits.Find("MapWinGIS")
        rtxtCredits.SelectionFont = boldFontStyle
        rtxtCredits.SelectionStart = rtxtCredits.Find("Microsoft Chart Controls for Microsoft .NET Framework 3.5")
        rtxtCredits.SelectionFont = boldFontStyle
        ' The text box draws with the font for as long as the form is open.
        AddHandler Me.FormClosed, Sub() boldFontStyle.Dispose()

        ' The text is locked only after all the bold formatting is applied.
        rtxtCredits.ReadOnly = True

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub lblZalroniaSite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblZalroniaSite.LinkClicked
        Dim sURL As String = "https://www.zalronia.com"

        ' The site is opened only if it answers; otherwise the user is asked to check the Internet
        ' connection.
        If WebSiteIsAvailable(sURL) Then
            OpenDocument(sURL)
            Return
        Else
            MessageBox.Show("Unable to connect to the Zalronia site." & vbCr & vbLf & "Are you connected to the Internet ?", "No Response", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

#End Region

End Class
