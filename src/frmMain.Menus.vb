Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "File"

    ''' <summary>
    ''' The File menu item and the toolbar button below both call LoadConfiguration, so the two
    ''' entry points behave the same.
    ''' </summary>
    Private Sub LoadConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadConfigurationToolStripMenuItem.Click
        LoadConfiguration()
    End Sub

    Private Sub LoadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripButton.Click
        LoadConfiguration()
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button both call SaveConfiguration, so any change to saving
    ''' belongs there rather than in either handler.
    ''' </summary>
    Private Sub SaveConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveConfigurationToolStripMenuItem.Click
        SaveConfiguration()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        SaveConfiguration()
    End Sub

    ''' <summary>
    ''' Loads the options from a configuration file, then shows them as the dialogs' OK does.
    ''' </summary>
    Private Sub LoadConfiguration()
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Configuration file (*.xml)|*.xml"
        ' CheckFileExists makes the dialog refuse a typed name that does not exist, so only an
        ' existing path can reach bLoadConfiguration.
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Title = "Load configuration"
        ' A cancelled dialog leaves sConfigurationFile and every option untouched.
        If OpenFileDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The field is assigned before bLoadConfiguration runs, which takes no argument. Nothing
        ' resets the field when the load fails, so it keeps the path that failed.
        sConfigurationFile = OpenFileDialog1.FileName
        If bLoadConfiguration() Then
            ' The zoom box shows the scale that the current plot type uses: rWR for wind roses and
            ' rData for every other type. This is the same choice MakeDXF makes for rScale. The
            ' box is filled before UpdateElements refreshes the rest of the form.
            txtZoomFactor.Text = If(Plot.Type = Ptype.WindRose, Scales.rWR, Scales.rData).ToString
            UpdateElements()
        Else
            IssueErrorMessage("Error loading the configuration file " & sConfigurationFile)
        End If
    End Sub

    ''' <summary>
    ''' Saves the options in a configuration file.
    ''' </summary>
    Private Sub SaveConfiguration()
        ' sSaveFile returns the chosen name. A blank or all-space result, checked after Trim,
        ' cancels the save without touching sConfigurationFile.
        Dim sFile As String = sSaveFile("Configuration file", "xml")
        If Trim(sFile) = String.Empty Then Exit Sub
        ' The path is stored before the save runs, so it stays assigned even if Save throws. This
        ' routine catches no exception, so a failed write propagates to the click handler.
        sConfigurationFile = sFile
        CreateXmlFile().Save(sConfigurationFile)
    End Sub

#End Region

#Region "Options"

    ''' <summary>
    ''' Each Options entry opens a VB default form instance modally. The menu item and its toolbar
    ''' twin open the same dialog, and no DialogResult is checked here.
    ''' </summary>
    Private Sub IntervalsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalsToolStripMenuItem.Click
        frmIntervals.ShowDialog()
    End Sub

    Private Sub IntervalsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalsToolStripButton.Click
        frmIntervals.ShowDialog()
    End Sub

    Private Sub TitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleToolStripMenuItem.Click
        frmTitle.ShowDialog()
    End Sub

    Private Sub TitleToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleToolStripButton.Click
        frmTitle.ShowDialog()
    End Sub

    Private Sub LogoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoToolStripMenuItem.Click
        frmLogo.ShowDialog()
    End Sub

    Private Sub LogoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoToolStripButton.Click
        frmLogo.ShowDialog()
    End Sub

    Private Sub CalmsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalmsToolStripMenuItem.Click
        frmCalms.ShowDialog()
    End Sub

    Private Sub CalmsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalmsToolStripButton.Click
        frmCalms.ShowDialog()
    End Sub

    Private Sub LegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LegendToolStripMenuItem.Click
        frmLegend.ShowDialog()
    End Sub

    Private Sub LegendToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LegendToolStripButton.Click
        frmLegend.ShowDialog()
    End Sub

    Private Sub TypesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypesToolStripMenuItem.Click
        frmType.ShowDialog()
    End Sub

    Private Sub TypesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypesToolStripButton.Click
        frmType.ShowDialog()
    End Sub

    Private Sub ScalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScalesToolStripMenuItem.Click
        frmScale.ShowDialog()
    End Sub

    Private Sub ScalesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScalesToolStripButton.Click
        frmScale.ShowDialog()
    End Sub

    Private Sub CirclesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CirclesToolStripMenuItem.Click
        frmCircles.ShowDialog()
    End Sub

    Private Sub CirclesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CirclesToolStripButton.Click
        frmCircles.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both Runways entries open frmCrosswind.
    ''' </summary>
    Private Sub RunwaysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunwaysToolStripMenuItem.Click
        frmCrosswind.ShowDialog()
    End Sub

    Private Sub RunwaysToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunwaysToolStripButton.Click
        frmCrosswind.ShowDialog()
    End Sub

    Private Sub SandMovementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SandMovementToolStripMenuItem.Click
        frmSand.ShowDialog()
    End Sub

    Private Sub SandMovementToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SandMovementToolStripButton.Click
        frmSand.ShowDialog()
    End Sub

    Private Sub FilteringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilteringToolStripMenuItem.Click
        frmFiltering.ShowDialog()
    End Sub

    Private Sub FilteringToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilteringToolStripButton.Click
        frmFiltering.ShowDialog()
    End Sub

    Private Sub DateTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeToolStripMenuItem.Click
        frmDateTime.ShowDialog()
    End Sub

    Private Sub DateTimeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeToolStripButton.Click
        frmDateTime.ShowDialog()
    End Sub

    Private Sub WindPowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindPowerToolStripMenuItem.Click
        frmWindPower.ShowDialog()
    End Sub

    Private Sub WindPowerToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindPowerToolStripButton.Click
        frmWindPower.ShowDialog()
    End Sub

    Private Sub OtherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherToolStripMenuItem.Click
        frmOther.ShowDialog()
    End Sub

    Private Sub OtherToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherToolStripButton.Click
        frmOther.ShowDialog()
    End Sub
#End Region

#Region "Actions"

    ''' <summary>
    ''' The toolbar Draw button and the Draw menu item both call MakePlot.
    ''' </summary>
    Private Sub DrawToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawToolStripButton.Click
        MakePlot()
    End Sub

    Private Sub ASCIIOutputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ASCIIOutputToolStripMenuItem.Click
        ' As OutputToolStripMenuItem does.
        If sImageType = "tif" Then frmWind.ShowDialog()
        ' ShowFile runs for every image type, after frmWind closes when the type is "tif", and
        ' whatever frmWind returned.
        ShowFile(sOutputFile)
    End Sub

    ''' <summary>
    ''' Both Excel entries share ExportExcel, so a change to the report flow belongs there.
    ''' </summary>
    Private Sub XLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XLSToolStripMenuItem.Click
        ExportExcel()
    End Sub

    Private Sub ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripMenuItem.Click
        ExportExcel()
    End Sub

    ''' <summary>
    ''' The KML and KML1 entries, like the SHP pairs below, are twins that open the same dialog.
    ''' EnableAfterPlot enables both twins together, and only after a wind rose plot.
    ''' </summary>
    Private Sub KMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KMLToolStripMenuItem.Click
        frmKML.ShowDialog()
    End Sub

    Private Sub KMLToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KMLToolStripMenuItem1.Click
        frmKML.ShowDialog()
    End Sub

    Private Sub SHPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SHPToolStripMenuItem.Click
        frmSHP.ShowDialog()
    End Sub

    Private Sub SHPToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SHPToolStripMenuItem1.Click
        frmSHP.ShowDialog()
    End Sub

    Private Sub DXFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXFToolStripMenuItem.Click
        ' MakeDXF sets bDXF_Ok to True only after closing its entity section and to False when it
        ' catches an error. Its early return for plot types that need hourly input leaves the flag
        ' at whatever value it had before.
        MakeDXF()
        ' The DXF step passes on this menu's own sender and e, so btnDXF_Click sees the menu item
        ' as sender.
        If bDXF_Ok Then btnDXF_Click(sender, e)
    End Sub

    Private Sub DXFToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXFToolStripMenuItem1.Click
        MakeDXF()
        If bDXF_Ok Then btnDXF_Click(sender, e)
    End Sub

    ''' <summary>
    ''' ChartType is set before frmCharts opens, so the dialog can see which chart was chosen. Each
    ''' entry in this group and in the repeated group below sets exactly one CHtype.
    ''' </summary>
    Private Sub RawDataToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RawDataToolStripMenuItem1.Click
        ChartType = CHtype.RawData
        frmCharts.ShowDialog()
    End Sub

    Private Sub TypicalDayToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypicalDayToolStripMenuItem1.Click
        ChartType = CHtype.TypicalDay
        frmCharts.ShowDialog()
    End Sub

    Private Sub DataColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataColumnsToolStripMenuItem.Click
        ChartType = CHtype.DataColumn
        frmCharts.ShowDialog()
    End Sub

    Private Sub MonthlyDistributionToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthlyDistributionToolStripMenuItem1.Click
        ChartType = CHtype.MonthlyDistribution
        frmCharts.ShowDialog()
    End Sub

    Private Sub WeibullToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeibullToolStripMenuItem1.Click
        ChartType = CHtype.Weibull
        frmCharts.ShowDialog()
    End Sub

    Private Sub RayleighToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RayleighToolStripMenuItem1.Click
        ChartType = CHtype.Rayleigh
        frmCharts.ShowDialog()
    End Sub

    Private Sub WorkingEventsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkingEventsToolStripMenuItem1.Click
        ChartType = CHtype.Working
        frmCharts.ShowDialog()
    End Sub

    Private Sub RawDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RawDataToolStripMenuItem.Click
        ChartType = CHtype.RawData
        frmCharts.ShowDialog()
    End Sub

    Private Sub TypicalDayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypicalDayToolStripMenuItem.Click
        ChartType = CHtype.TypicalDay
        frmCharts.ShowDialog()
    End Sub

    ''' <summary>
    ''' The Data pie entry selects CHtype.DataColumn, the same value as Data columns.
    ''' </summary>
    Private Sub DataPieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPieToolStripMenuItem.Click
        ChartType = CHtype.DataColumn
        frmCharts.ShowDialog()
    End Sub

    Private Sub MonthlyDistributionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthlyDistributionToolStripMenuItem.Click
        ChartType = CHtype.MonthlyDistribution
        frmCharts.ShowDialog()
    End Sub

    Private Sub WeibullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeibullToolStripMenuItem.Click
        ChartType = CHtype.Weibull
        frmCharts.ShowDialog()
    End Sub

    Private Sub RayleighToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RayleighToolStripMenuItem.Click
        ChartType = CHtype.Rayleigh
        frmCharts.ShowDialog()
    End Sub

    Private Sub WorkingEventsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkingEventsToolStripMenuItem.Click
        ChartType = CHtype.Working
        frmCharts.ShowDialog()
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button both open frmTurbines.
    ''' </summary>
    Private Sub TurbinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurbinesToolStripMenuItem.Click
        frmTurbines.ShowDialog()
    End Sub

    Private Sub TurbinesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurbinesToolStripButton.Click
        frmTurbines.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes the Excel report in the file that the user names.
    ''' </summary>
    Private Sub ExportExcel()
        ' The extension passed here is "xlsx". A blank name from sSaveFile, after Trim, stops the
        ' export before WriteExcelReport2 runs.
        Dim sFile As String = sSaveFile("Excel file", "xlsx")
        If Trim(sFile) = String.Empty Then Exit Sub
        WriteExcelReport2(sFile)
        ' bExcelCreated is read after WriteExcelReport2 returns. The confirmation appears only
        ' when the flag is True, and this routine shows nothing when it is False.
        If bExcelCreated Then
            MessageBox.Show("The Excel report has been saved as " & sFile, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "Help"

    Private Sub KeyStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyStripMenuItem.Click
        ' The value from oEW.getHash_Id is handed straight to DisplayLicenseForm and is not used
        ' anywhere else here.
        DisplayLicenseForm(oEW.getHash_Id)
    End Sub

    Private Sub ClearLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLicenseToolStripMenuItem.Click
        ' The keys are deleted at once, with no confirmation prompt. The notice only reports the
        ' deletion after it has happened.
        Dim oLicense As New QLM.LV
        oLicense.QlmLicenseObject.DeleteKeys()
        MessageBox.Show("The stored license keys have been deleted.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub EmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailToolStripMenuItem.Click
        OpenDocument("mailto:info@meteo-vendor.example")
    End Sub

    Private Sub WebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebToolStripMenuItem.Click
        GoToURL("https://www.zalronia.com")
    End Sub

    Private Sub UpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdatesToolStripMenuItem.Click
        ' WebClient throws on any HTTP or network failure, and that exception lands in the Catch
        ' below. Splitting with a count of 2 keeps every line after the first together as the
        ' description, whether the file uses CRLF or LF breaks.
        Try
            ' The version file holds the version on its first line, then its description.
            Dim sVersionFile() As String = New Net.WebClient().DownloadString(ChkVrs.sRemotePath & ChkVrs.sVersionFile).Split(New String() {vbCrLf, vbLf}, 2, StringSplitOptions.None)
            ' A first line that is not a valid version string makes New Version throw. That case
            ' is caught below and is reported like a connection failure.
            ChkVrs.sVersion = sVersionFile(0).Trim
            ' A one-line file gives an empty description instead of an index error.
            ChkVrs.sDescription = If(sVersionFile.Length > 1, sVersionFile(1).Trim, String.Empty)
            ' bNetError is cleared only after a successful download, and it is set again in the
            ' Catch.
            ChkVrs.bNetError = False
            ' Only a newer version than the one running is offered.
            If New Version(ChkVrs.sVersion) > My.Application.Info.Version Then
                frmVersion.ShowDialog()
            Else
                MessageBox.Show("WindRose PRO is up to date.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ChkVrs.bNetError = True
            ' Every exception in the Try block produces this same message, including a parse
            ' failure of the version text.
            MessageBox.Show("Unable to connect to the web site." & vbCrLf & "Are you connected to the Internet ?", "No Response", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "Title"

    ''' <summary>
    ''' pTitleStartCord holds the grab point in picTitle's own client coordinates. MouseMove keeps
    ''' that point under the cursor.
    ''' </summary>
    Private Sub picTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTitle.MouseDown
        ' Same drag scheme as the subtitle.
        pTitleStartCord = e.Location
        ' The border is shown only while the button is held. MouseUp removes it again.
        picTitle.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picTitle_Mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTitle.MouseUp
        ' MouseUp only clears the border. The position reached during the drag is kept, and
        ' CombineImages uses picTitle.Left and Top as the title's offset in the combined bitmap.
        picTitle.BorderStyle = BorderStyle.None
    End Sub

    Private Sub picTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTitle.MouseMove
        ' Only left-button moves drag the title, and its position is not clamped to the form. Each
        ' move adds the cursor's offset from the grab point. A grab at (10, 5) followed by a move
        ' reported at (14, 5) shifts Left by 4 and leaves Top unchanged. Because the control then
        ' follows the cursor, later events are reported near the grab point again.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picTitle.Top += e.Location.Y - pTitleStartCord.Y
            picTitle.Left += e.Location.X - pTitleStartCord.X
        End If
    End Sub

#End Region

End Class
