''' <summary>
''' Shows up to the first ten lines of the input file DataInfo.sFile in a text box when the form
''' loads. The file is read once, on load.
''' </summary>
Public Class frmPreviewData

    Dim sString As String = String.Empty

    Private Sub frmPreviewData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim MyToolTips As New ToolTip

        MyToolTips.SetToolTip(btnClose, "Exit")

        'Displays the ToolTip.
        MyToolTips.Active = True

        ReadInputFile()

        txtPreview.Text = sString

    End Sub

    Private Sub ReadInputFile()

        Dim hFile As Integer

        hFile = FreeFile()
        sString = String.Empty

        Try
            Dim sLine As String
            Dim NumLines As Integer = 10

            FileOpen(hFile, DataInfo.sFile, OpenMode.Input)
            ' Stops after ten lines or at end of file. Each line gets a CRLF, so the text ends
            ' with a line break.
            For count As Integer = 0 To NumLines - 1
                If EOF(hFile) Then Exit For
                sLine = LineInput(hFile)
                sString = sString & sLine & vbCrLf
            Next
            FileClose(hFile)
        Catch ex As Exception
            ' The handle is closed here as well. Lines read before the error stay in sString and
            ' are still shown.
            IssueErrorMessage("Error previewing input file " & DataInfo.sFile & vbCrLf & ex.Message)
            FileClose(hFile)
        End Try

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

End Class
