' Lets the user drag the subtitle, notes, legend and logo boxes around the form, zoom the plot,
' manage the notes text and print the chart image. Each draggable box keeps its own press point,
' which is set on MouseDown and read on MouseMove, and it shows a border only while the button is
' held. The zoom buttons change one of two scale values, picked by the plot type, and then redraw
' through MakePlot. Page setup, preview and print all go through PreparePrintDocument, which gives
' a fresh PrintDocument the form-wide printer and page settings so that choices made in one dialog
' carry over to the others.
Imports System.Drawing.Printing

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Press points in the box's own client coordinates, saved on MouseDown and used as the drag
    ''' anchor on every later MouseMove.
    ''' </summary>
    Private pSubTitleStartCord As Point 'coordinate iniziali del titolo
    Private pNotesStartCord As Point 'coordinate iniziali delle note
    Private pLegendStartCord As Point 'coordinate iniziali della legenda
    Private pLogoStartCord As Point 'coordinate iniziali del logo

    ''' <summary>
    ''' These two flags only mirror the state of the matching check boxes. They change nowhere else
    ''' in this file.
    ''' </summary>
    Private bDeleteNotesLoading As Boolean 'controllo inserimento note durante caricamento dati
    Private bDeleteNotesAnalysing As Boolean 'controllo inserimento note durante calcolo e creazione grafico

    ''' <summary>
    ''' One PrinterSettings object is shared by the printer dialog, the page settings below and
    ''' every PrintDocument built here, so a printer chosen once applies to all later output.
    ''' </summary>
    Private pPrinterSettings As New PrinterSettings
    ''' <summary>
    ''' Page settings are tied to the shared printer settings and passed to each PrintDocument as
    ''' its defaults.
    ''' </summary>
    Private pPageSettings As New PageSettings(pPrinterSettings)

    ''' <summary>
    ''' Only a right click opens the title dialog. A left click does nothing here.
    ''' </summary>
    Private Sub picTitle_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTitle.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            frmTitle.ShowDialog() 'selezionato per modificare il testo del titolo
        End If
    End Sub

    ''' <summary>
    ''' The border set here is the only sign that the box is being dragged. MouseUp removes it.
    ''' </summary>
    Private Sub picSubTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSubTitle.MouseDown
        pSubTitleStartCord = e.Location
        picSubTitle.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picSubTitle_Mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSubTitle.MouseUp
        picSubTitle.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' The control moves with the cursor, so the press point stays under the cursor and the
    ''' difference is a per-move delta. For example, pressed at (10,5) and now at (14,2), Left grows
    ''' by 4 and Top shrinks by 3.
    ''' </summary>
    Private Sub picSubTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSubTitle.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picSubTitle.Top += e.Location.Y - pSubTitleStartCord.Y
            picSubTitle.Left += e.Location.X - pSubTitleStartCord.X
        End If
    End Sub

    Private Sub picSubTitle_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSubTitle.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            frmTitle.ShowDialog() 'selezionato per modificare il testo del titolo
        End If
    End Sub

    Private Sub picNotes_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picNotes.MouseDown
        pNotesStartCord = e.Location
        picNotes.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picNotes_Mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picNotes.MouseUp
        picNotes.BorderStyle = BorderStyle.None
    End Sub

    Private Sub picNotes_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picNotes.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picNotes.Top += e.Location.Y - pNotesStartCord.Y
            picNotes.Left += e.Location.X - pNotesStartCord.X
        End If
    End Sub

    ''' <summary>
    ''' A right click on the notes opens the same dialog as the title and subtitle.
    ''' </summary>
    Private Sub picNotes_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picNotes.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            frmTitle.ShowDialog() 'selezionato per modificare il testo del titolo
        End If
    End Sub

    Private Sub picLegend_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLegend.MouseDown
        pLegendStartCord = e.Location
        picLegend.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picLegend_Mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLegend.MouseUp
        picLegend.BorderStyle = BorderStyle.None
    End Sub

    Private Sub picLegend_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLegend.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picLegend.Top += e.Location.Y - pLegendStartCord.Y
            picLegend.Left += e.Location.X - pLegendStartCord.X
        End If
    End Sub

    Private Sub picLogo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLogo.MouseDown
        pLogoStartCord = e.Location
        picLogo.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picLogo_Mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLogo.MouseUp
        picLogo.BorderStyle = BorderStyle.None
    End Sub

    Private Sub picLogo_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLogo.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picLogo.Top += e.Location.Y - pLogoStartCord.Y
            picLogo.Left += e.Location.X - pLogoStartCord.X
        End If
    End Sub

    ''' <summary>
    ''' CSng throws InvalidCastException if the step combo holds non-numeric text. The handler has
    ''' no Try block, so that error is not caught here.
    ''' </summary>
    Private Sub ZoomInToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomInToolStripButton.Click
        ' Type 0 adjusts rWR, and any other type adjusts rData. The text box shows whichever value
        ' was changed before the plot is rebuilt.
        If Plot.Type = 0 Then
            Scales.rWR += CSng(cmbZoomStep.Text)
            txtZoomFactor.Text = Scales.rWR.ToString
        Else
            Scales.rData += CSng(cmbZoomStep.Text)
            txtZoomFactor.Text = Scales.rData.ToString
        End If
        MakePlot()
    End Sub

    Private Sub ZoomOutToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomOutToolStripButton.Click
        If Plot.Type = 0 Then
            Scales.rWR -= CSng(cmbZoomStep.Text)
            txtZoomFactor.Text = Scales.rWR.ToString
        Else
            Scales.rData -= CSng(cmbZoomStep.Text)
            txtZoomFactor.Text = Scales.rData.ToString
        End If
        MakePlot()
    End Sub

    ''' <summary>
    ''' The notes buttons are disabled once the text is empty, so no empty copy or save can be
    ''' started from them.
    ''' </summary>
    Private Sub btnClearNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearNotes.Click
        txtNotes.Text = String.Empty
        btnClearNotes.Enabled = False
        btnCopyNotes.Enabled = False
        btnSaveNotes.Enabled = False
    End Sub

    Private Sub btnCopyNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyNotes.Click
        ' Clipboard.SetText throws on an empty string, so copying is skipped when there are no
        ' notes.
        If txtNotes.Text.Length > 0 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(txtNotes.Text)
        End If
    End Sub

    Private Sub btnSaveNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNotes.Click
        SaveNotes()
    End Sub

    ''' <summary>
    ''' Sets oEW.FX to the running executable's path and checks oEW.bCS before the save dialog
    ''' opens.
    ''' </summary>
    Private Sub SaveNotes()
        Dim FX As String
        ' Builds the path from the application folder and assembly name, adding a ".exe" suffix.
        FX = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oEW.FX = FX
        ' When bCS is True, messages keep being processed for a random 1000 to 5999 milliseconds
        ' before Application.Exit is called.
        If oEW.bCS = True Then
            Dim dataS As New Random
            Dim iSh As Integer = dataS.Next(1000, 6000)
            Dim dataP As Date = Now.AddMilliseconds(iSh)
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until Now > dataP
            Application.Exit()
        End If
        Try
            Dim sFileToSave As String
            Dim sfd As New SaveFileDialog
            sfd.Filter = "WindRose PRO notes (*.rtf)|*.rtf"
            ' Cancelling the dialog leaves the method without writing anything.
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sFileToSave = sfd.FileName
            Else
                Exit Sub
            End If
            sfd = Nothing
            If sFileToSave = String.Empty Then
                Exit Sub
            End If
            ' With only a path given, RichTextBox.SaveFile writes RTF, which matches the dialog's
            ' filter. Any IO error is caught and reported below.
            txtNotes.SaveFile(sFileToSave)
        Catch ex As Exception
            IssueErrorMessage("Error saving the notes to file." & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub chkDeleteLoading_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDeleteLoading.CheckedChanged
        bDeleteNotesLoading = chkDeleteLoading.Checked
    End Sub

    Private Sub chkDeleteAnalysing_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDeleteAnalysing.CheckedChanged
        bDeleteNotesAnalysing = chkDeleteAnalysing.Checked
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PageSetupToolStripMenuItem.Click
        DoPageSetup()
    End Sub

    Private Sub PageSetupToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PageSetupToolStripMenuItem1.Click
        DoPageSetup()
    End Sub

    Private Sub DoPageSetup()
        Try
            With New PageSetupDialog
                ' Each call builds a new PrintDocument, but it shares the form's page and printer
                ' settings, so settings chosen here carry over to preview and print.
                .Document = PreparePrintDocument()
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ShowPreview()
    End Sub

    Private Sub PreviewToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewToolStripMenuItem1.Click
        ShowPreview()
    End Sub

    ''' <summary>
    ''' Disposing the preview dialog at the end of the Using block also frees its window.
    ''' </summary>
    Private Sub ShowPreview()
        Using ppd As New PrintPreviewDialog
            With ppd
                ' The preview draws through the same handlers as printing, so what it shows is the
                ' printed page.
                .Document = PreparePrintDocument()
                ' The preview opens maximised so the page is shown as large as possible.
                .WindowState = FormWindowState.Maximized
                .ShowDialog()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' The dialog edits the shared pPrinterSettings object directly. Its result is not checked, so
    ''' nothing else happens after it closes.
    ''' </summary>
    Private Sub SelectPrinterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectPrinterToolStripMenuItem.Click
        Dim pd As PrintDialog
        pd = New PrintDialog()
        pd.PrinterSettings = pPrinterSettings
        pd.ShowDialog()
    End Sub

    Private Sub SelectPrinterToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectPrinterToolStripMenuItem1.Click
        Dim pd As PrintDialog
        pd = New PrintDialog()
        pd.PrinterSettings = pPrinterSettings
        pd.ShowDialog()
    End Sub

    Private Sub PrintToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem2.Click
        PrintNow()
    End Sub

    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem1.Click
        PrintNow()
    End Sub

    ''' <summary>
    ''' Sends the page straight to the printer stored in pPrinterSettings without showing a print
    ''' dialog.
    ''' </summary>
    Private Sub PrintNow()
        Dim OBJprint As New PrintDocument
        PreparePrintDocument().Print()
    End Sub

    ''' <summary>
    ''' Each call gives a new document with handlers attached. Page setup, preview and print each
    ''' call it once.
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim pd As New PrintDocument
        ' The shared objects are assigned, not copied, so changes made in the page setup dialog
        ' persist in pPageSettings.
        pd.DefaultPageSettings = pPageSettings
        pd.PrinterSettings = pPrinterSettings
        AddHandler pd.QueryPageSettings, AddressOf Print_QueryPageSettings
        AddHandler pd.PrintPage, AddressOf Print_PrintPage
        Return pd
    End Function

    ''' <summary>
    ''' Runs before each page and sets the orientation from the combined image: landscape when it is
    ''' wider than it is tall, portrait otherwise.
    ''' </summary>
    Private Sub Print_QueryPageSettings(sender As Object, e As QueryPageSettingsEventArgs)
        Dim bgImage As Bitmap = CombineImages()
        e.PageSettings.Landscape = bgImage.Width > bgImage.Height
    End Sub

    ''' <summary>
    ''' Scales the combined image to fill one margin dimension and keeps its aspect ratio.
    ''' </summary>
    Private Sub Print_PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        Dim bgImage As Bitmap = CombineImages()
        Dim imageWidthToDraw As Integer
        Dim imageHeightToDraw As Integer

        ' A square image takes the portrait branch, because the test is strictly greater-than.
        If bgImage.Width > bgImage.Height Then
            e.PageSettings.Landscape = True
            imageWidthToDraw = e.MarginBounds.Width
            ' For example, a 1600×1000 image with a margin width of 1000 is drawn 1000 wide and
            ' 625 high. The Double from / is rounded into the Integer.
            imageHeightToDraw = (e.MarginBounds.Width * bgImage.Height) / bgImage.Width
        Else
            e.PageSettings.Landscape = False
            imageHeightToDraw = e.MarginBounds.Height
            ' For example, an 800×1200 image with a margin height of 900 is drawn 600 wide and 900
            ' high.
            imageWidthToDraw = (e.MarginBounds.Height * bgImage.Width) / bgImage.Height
        End If

        ' Drawing starts at the margin corner, and the size comes from the margin bounds.
        e.Graphics.DrawImage(bgImage, e.MarginBounds.Left, e.MarginBounds.Top, imageWidthToDraw, imageHeightToDraw)
        ' The output is always a single page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Batch processing needs date and time data. Without it, an information message is shown and
    ''' the dialog is not opened.
    ''' </summary>
    Private Sub BatchProcessingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BatchProcessingToolStripMenuItem.Click
        If Not bUseDateTime Then
            MessageBox.Show("This action can be performed only when data are associated to date and time.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        frmBatch.ShowDialog()
    End Sub

    Private Sub BatchProcessingToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BatchProcessingToolStripButton.Click
        If Not bUseDateTime Then
            MessageBox.Show("This action can be performed only when data are associated to date and time.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        frmBatch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Separation distances need exactly 36 directions. Any other count gets an information message
    ''' instead of the dialog.
    ''' </summary>
    Private Sub SeparationDistanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SeparationDistanceToolStripMenuItem.Click
        If Plot.iDirections <> 36 Then
            MessageBox.Show("Separation distances can be calculated only when 36 directions are used.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        frmSeparationDistance.ShowDialog()
    End Sub


    Private Sub SeparationToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SeparationToolStripButton.Click
        If Plot.iDirections <> 36 Then
            MessageBox.Show("Separation distances can be calculated only when 36 directions are used.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        frmSeparationDistance.ShowDialog()
    End Sub

End Class
