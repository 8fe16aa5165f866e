' Shows the batch options dialog, loading its controls from the shared Batch settings and writing
' them back when the user starts the run. On load, FillForm copies each Batch value into its
' control and fills the height and format lists. Pressing OK runs bCheckInput, stores the controls
' into Batch, derives font and square size from the height, sizes the progress bar, calls RunBatch
' and closes. The legend and hourly check boxes keep their dependent controls enabled only while
' ticked.
Option Explicit On
Imports System.IO.Directory, System.IO.Path
Public Class frmBatch
   ''' <summary>
   ''' These three arrays are parallel: entry k of iHeights goes with iFontSize(k) and
   ''' rSquareSize(k), so they must keep the same length and order.
   ''' </summary>
   Dim iHeights() As Integer = {300, 400, 500, 600}
   Dim iFontSize() As Integer = {8, 9, 10, 11}
   Dim rSquareSize() As Single = {14.0, 16.0, 18.0, 20.0}

   Dim errPrv As ErrorProvider = New ErrorProvider()
   Dim toolTip1 As ToolTip = New ToolTip

   Private Sub frmBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Call FillForm()

   End Sub
   Private Sub FillForm()
      Try
         toolTip1.SetToolTip(btnOk, "Start batch procedure")
         toolTip1.SetToolTip(btnExit, "Exit")
         toolTip1.Active = True

         chkHourly.Checked = Batch.bHourly
         chkMonthly.Checked = Batch.bMonthly
         chkTriHourly.Checked = Batch.bTriHourly
         chkSeasonal.Checked = Batch.bSeasonal

         chkOptimizeCircles.Checked = Batch.bOptimizeCircles
         chkShowLegend.Checked = Batch.bShowlegend
         chkLegendPercentages.Checked = Batch.bLegendPercentages
         chkDataInformation.Checked = Batch.bDataInformation


         grpHourlyGrouping.Enabled = Batch.bHourly
         optInitialHour.Checked = Batch.bInitialHour
         optFinalHour.Checked = Batch.bFinalHour
         optClosestHour.Checked = Batch.bClosestHour

         ' Assigning Checked raises CheckedChanged only when the value changes, so the legend rule
         ' is applied here directly as well.
         If Not chkShowLegend.Checked Then chkLegendPercentages.Checked = False
         chkLegendPercentages.Enabled = chkShowLegend.Checked

         txtPrefix.Text = Batch.sPrefix
         txtOutputDirectory.Text = Batch.sOutputDirectory
         cmbImageHeight.Items.Clear()
         For k As Byte = 0 To iHeights.GetUpperBound(0)
            cmbImageHeight.Items.Add(iHeights(k).ToString)
         Next
         cmbImageHeight.Text = Batch.iImageHeight.ToString

         cmbImageFormat.Items.Clear()
         cmbImageFormat.Items.Add("Jpeg")
         cmbImageFormat.Items.Add("Png")
         cmbImageFormat.Items.Add("Bmp")
         ' ImageFormat.ToString gives "Jpeg", "Png" or "Bmp" for these formats, matching the list
         ' entries added above.
         cmbImageFormat.Text = Batch.oFmt.ToString


         pgbBatch.Visible = False
      Catch ex As Exception
         Call IssueErrorMessage("Error initialising Batch form." & ControlChars.NewLine & ex.Message)
      End Try
   End Sub
   Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
      Close()
   End Sub

   Private Sub btnOutputDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputDirectory.Click
      Dim folBrows As FolderBrowserDialog = New FolderBrowserDialog()

      folBrows.Description = "Select the output directory"
      folBrows.ShowNewFolderButton = True

      ' Opens the browser at the current folder so the user starts from the previous choice.
      If txtOutputDirectory.Text <> String.Empty Then folBrows.SelectedPath = txtOutputDirectory.Text

      If folBrows.ShowDialog() = DialogResult.OK Then
         txtOutputDirectory.Text = folBrows.SelectedPath
         toolTip1.SetToolTip(lblOutputFolder, txtOutputDirectory.Text)
      End If
   End Sub

   Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
      Dim numProcess As Integer = 0

      ' Removes old error marks before bCheckInput sets new ones.
      errPrv.Clear()
      If bCheckInput() Then
         Batch.bHourly = chkHourly.Checked
         Batch.bMonthly = chkMonthly.Checked
         Batch.bTriHourly = chkTriHourly.Checked
         Batch.bSeasonal = chkSeasonal.Checked
         Batch.bOptimizeCircles = chkOptimizeCircles.Checked
         Batch.sOutputDirectory = txtOutputDirectory.Text
         Batch.sPrefix = txtPrefix.Text
         Batch.iImageHeight = CType(cmbImageHeight.Text, Integer)
         Batch.bShowlegend = chkShowLegend.Checked
         Batch.bLegendPercentages = chkLegendPercentages.Checked
         Batch.bDataInformation = chkDataInformation.Checked

         Batch.bInitialHour = optInitialHour.Checked
         Batch.bFinalHour = optFinalHour.Checked
         Batch.bClosestHour = optClosestHour.Checked

         If chkShowLegend.Checked Then
            ' SelectedIndex picks the matching parallel entry, e.g. height 500 is index 2, giving
            ' font 10 and square 18. Without a legend, the last entries (11 and 20) are used
            ' whatever the height.
            Batch.iFontSize = iFontSize(cmbImageHeight.SelectedIndex)
            Batch.rSquareSize = rSquareSize(cmbImageHeight.SelectedIndex)
         Else
            Batch.iFontSize = iFontSize(iFontSize.GetUpperBound(0))
            Batch.rSquareSize = rSquareSize(rSquareSize.GetUpperBound(0))
         End If

         ' UCase makes the match case-insensitive; if nothing matches, Batch.oFmt keeps its
         ' earlier value.
         If UCase(cmbImageFormat.Text) = "JPEG" Then
            Batch.oFmt = Imaging.ImageFormat.Jpeg
         ElseIf UCase(cmbImageFormat.Text) = "PNG" Then
            Batch.oFmt = Imaging.ImageFormat.Png
         ElseIf UCase(cmbImageFormat.Text) = "BMP" Then
            Batch.oFmt = Imaging.ImageFormat.Bmp
         End If


         ' Progress steps are 24 for hourly, 8 for tri-hourly, 12 for monthly and 4 for seasonal,
         ' plus one. For example, hourly and seasonal together give 24 + 4 + 1 = 29.
         If Batch.bHourly Then numProcess = numProcess + 24
         If Batch.bTriHourly Then numProcess = numProcess + 8
         If Batch.bMonthly Then numProcess = numProcess + 12
         If Batch.bSeasonal Then numProcess = numProcess + 4
         numProcess = numProcess + 1
         pgbBatch.Visible = True
         pgbBatch.Minimum = 0
         pgbBatch.Maximum = numProcess

         ' RunBatch runs after every Batch value has been set, and the bar is hidden and the form
         ' closed only once it returns.
         RunBatch()
         pgbBatch.Visible = False
         Close()
      End If
   End Sub
   ''' <summary>
   ''' Every check runs, so several controls can show errors at once. sMessage stays Nothing only
   ''' when all checks pass, and only its presence is returned, not its text.
   ''' </summary>
   Function bCheckInput() As Boolean
      Dim sMessage As String = Nothing

      ' The error for the whole group of processing types is attached to chkHourly.
      If Not chkHourly.Checked And Not chkMonthly.Checked And Not chkTriHourly.Checked And Not chkSeasonal.Checked Then
         sMessage = "Select at least ont processing type."
         errPrv.SetError(chkHourly, sMessage)

      End If

      If txtOutputDirectory.Text.Trim = String.Empty Then
         sMessage = "Select the output directory."
         errPrv.SetError(txtOutputDirectory, sMessage)

      Else
         ' Exists is Directory.Exists from the imported namespace, so a path naming a file also
         ' fails this check.
         If Not Exists(txtOutputDirectory.Text) Then
            sMessage = "The output directory does not exist."
            errPrv.SetError(txtOutputDirectory, sMessage)
         End If
      End If


      Return sMessage Is Nothing
   End Function

   ''' <summary>
   ''' Unticking the legend also clears and disables percentages, so percentages are never saved as
   ''' on without a legend.
   ''' </summary>
   Private Sub chkShowLegend_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowLegend.CheckedChanged
      If Not chkShowLegend.Checked Then chkLegendPercentages.Checked = False
      chkLegendPercentages.Enabled = chkShowLegend.Checked

   End Sub

   ''' <summary>
   ''' The hourly grouping options only matter when hourly processing is selected.
   ''' </summary>
   Private Sub chkHourly_CheckedChanged(sender As Object, e As EventArgs) Handles chkHourly.CheckedChanged
      grpHourlyGrouping.Enabled = chkHourly.Checked

   End Sub

End Class
