' Starts, loads data for and shuts down the main window of the wind rose program. On Load the
' thread culture is switched to US format, then InitialiseVariables creates oEW and runs the
' license step, and a hash of wrn.dll is checked against a fixed string, which ends the process
' when it differs. SelectInputFile picks a file and a format index, which LoadData maps to one
' reader before updating the counters and enabling analysis. FormClosing confirms user closes,
' while FormClosed and Timer1_Tick end the process with End. sSaveFile and DrawDXFCardinals serve
' the DXF export.
Imports System.Environment
Imports System.IO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BatchProcessingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchProcessingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SandMovementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SandMovementToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeparationToolStripButton As ToolStripButton
    Friend WithEvents SeparationDistanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents tsmiBuyMeteoData As ToolStripMenuItem
    Friend WithEvents tsbBuyMeteoData As ToolStripButton

#Region "Events"

    ''' <summary>
    ''' Runs once when the form loads; any exception here is logged and ends the process, so the
    ''' window only opens after every step succeeds.
    ''' </summary>
    Private Sub frmMain_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Me.Text = "WindRose PRO"
            ' The user's own culture is kept so that dates shown to the user, such as the one
            ' written to the notes in LoadData, still use their format after the thread culture
            ' changes.
            UserCultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            'I'll work in standard US format when reading text files:
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US", False)
            lblCurrentFile.Visible = False
            pgbMainMask.Visible = False

            ' Settings held in My.Settings are written back automatically when the application
            ' exits.
            My.Application.SaveMySettingsOnExit = True
            Initialisation()
            ' Must run before iGetSeconds and the hash check below, because it creates oEW, which
            ' both of them call.
            InitialiseVariables()
            ' Set up control tooltips
            Dim cttCTT As New ToolTip
            cttCTT.SetToolTip(btnCopyNotes, "Copy notes")
            cttCTT.SetToolTip(btnClearNotes, "Clear notes")
            cttCTT.SetToolTip(btnSaveNotes, "Save notes")
            cttCTT.Active = True

            lblCurrentFile.Visible = True
            ' If the label still shows its own control name as text, it is cleared so that nothing
            ' is displayed until a file has been loaded.
            If lblCurrentFile.Text = lblCurrentFile.Name Then lblCurrentFile.Text = String.Empty
            ButtonsInitialState()
            Dim sVersion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision & " (" & ProgramInfo.sVersione & ")"
            iTimeS = iGetSeconds()
            Me.Text = Me.Text & " " & sVersion
            ' The SHA1 of wrn.dll in the start-up folder is passed through oEW.Buio and compared
            ' below with a fixed string.
            Dim sHashDll As String = GetSHA1(Application.StartupPath & "\wrn.dll")
            Me.Text = Me.Text & " (Evaluation version)"
            ' .NET ends the process in FormClosed after Application.Exit; Mono raises no FormClosed
            ' for it, hence End.
            If Not oEW.Buio(sHashDll) = "BJ+7MI8GfkCFg8/F6hh6v9sDU5RKgZQ9RFaskj9TeUswCd/1+KZ+wYOLdgOb7zxj" Then
                Application.Exit()
                End
            End If

            txtNotes.Text = String.Empty
            ' Both flags start False, so notes are kept across loads and analyses until the user
            ' ticks the boxes set from them just below.
            bDeleteNotesLoading = False
            bDeleteNotesAnalysing = False

            chkDeleteLoading.Checked = bDeleteNotesLoading
            chkDeleteAnalysing.Checked = bDeleteNotesAnalysing
            ' The zoom box shows the scale of the current plot type: rWR for a wind rose and rData
            ' otherwise.
            If Plot.Type = Ptype.WindRose Then
                txtZoomFactor.Text = Scales.rWR.ToString
            Else
                txtZoomFactor.Text = Scales.rData.ToString
            End If

            Me.WindowState = FormWindowState.Maximized

        Catch ex As Exception
            ' Only the path of the log file is built here; it goes into the message so that the
            ' user can find the log that WriteErrorLog fills.
            Dim sErrorMessage As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Zalronia\WindRosePRO\windrosepro.log"
            Dim sInnerException As String = If(ex.InnerException Is Nothing, String.Empty, ex.InnerException.ToString)
            IssueErrorMessage("Error initialising the application." & vbCrLf & ex.Message & vbCrLf & "Please report this problem and the log file contents to info@meteo-vendor.example. Thank you." & vbCrLf & "Log file: " & sErrorMessage & vbCrLf & "Additional information: " & vbCrLf & sInnerException)
            WriteErrorLog(ex)
            ' The checks above did not complete, so the main window must not open.
            Application.Exit()
            End
        End Try

    End Sub

    Sub InitialiseVariables()
        Dim sLicenseCode As String
        sLicenseCode = String.Empty

        ' A new instance is created on every call; its debug file, data file and Pos are set
        ' before Prendi is called, and R2 and CI2 are read only after that call.
        oEW = New wrn.wrn()
        oEW.fDebug = ProgramInfo.sDebugFile

        Dim sDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ZalroniaSw\WindRosePRO"
        ' The data folder under the common application data directory is created on first run so
        ' that wrn.dat can be placed in it.
        If Not Directory.Exists(sDataPath) Then Directory.CreateDirectory(sDataPath)
        Dim sFile As String = sDataPath & "\wrn.dat"

        oEW.F = sFile
        oEW.Pos = String.Empty

        oEW.Prendi()
        Dim sSerial As String = oEW.R2
        Dim sComputerId1 As String = oEW.CI2

        Dim sComputerId2 As String = oEW.getHash_Id

        ' After this line both computer-id variables hold the value from getHash_Id, whatever CI2
        ' returned.
        If Not sComputerId1 = sComputerId2 Then sComputerId1 = sComputerId2

        ' The three custom data fields are set to empty strings before validation runs.
        lic = New QLM.LV()
        lic.CustomData1 = ""
        lic.CustomData2 = ""
        lic.CustomData3 = ""
        Dim bMachineLocked As Boolean = False

        ' When validation at start-up returns False, the registration dialog is shown modally with
        ' the computed computer id.
        If Not lic.ValidateLicenseAtStartup(sComputerId1, bMachineLocked, sLicenseCode) Then
            DisplayLicenseForm(sComputerId2)
        End If

        ' If bEXA is True once the license step is done, the application exits and End stops the
        ' process at once.
        If bEXA Then
            Application.Exit()
            End
        End If

    End Sub

    ''' <summary>
    ''' Hands the communication key, web service address and computer id to the dialog before
    ''' showing it modally, so the dialog has them all as it opens.
    ''' </summary>
    Private Sub DisplayLicenseForm(computerID As String)

        Dim frm As New frmR
        frm.CommunicationEncryptionKey = communicationEncryptionKey
        frm.WebServiceUrl = webServiceUrl
        frm.ComputerID = computerID
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns 0 when wrn.dll is absent, 19 when its checked hash differs from the fixed string,
    ''' and 0.5 * 66 = 33 otherwise; if an exception is raised, the message is shown and the
    ''' function returns its default of 0.
    ''' </summary>
    Function iGetSeconds() As Integer

        Dim sDllFile As String = Application.StartupPath & "\wrn.dll"
        Dim sDll, sDllHash As String

        Try
            If Not System.IO.File.Exists(sDllFile) Then
                iGetSeconds = 0
                Exit Function
            End If
            sDllHash = GetSHA1(sDllFile)

            sDll = oEW.Buio(sDllHash)
            If Not sDll = "BJ+7MI8GfkCFg8/F6hh6v9sDU5RKgZQ9RFaskj9TeUswCd/1+KZ+wYOLdgOb7zxj" Then
                iGetSeconds = 19
                Exit Function
            End If
            iGetSeconds = (0.5 * 66)
        Catch ex As Exception
            IssueErrorMessage("Error getting DLL properties." & vbCrLf & "DLL file: " & sDllFile & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Only a close started by the user asks for confirmation; clicking Cancel (vbCancel, equal to
    ''' DialogResult.Cancel) keeps the form open.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If MessageBox.Show("Are you sure you want to Exit the application ?", "Exit", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = vbCancel Then
                e.Cancel = True
            End If
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            ' A close that Application.Exit started is not passed back to it: .NET ignores the
            ' re-entry, Mono would repeat it until the stack overflows.
            Application.Exit()
        End If
    End Sub

    Private Sub QuitApplication()
        ' Answering No leaves everything as it is; otherwise Close is called and End then stops
        ' the process whatever FormClosing decided.
        If MessageBox.Show("Quit the application ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Me.Close()
        End
    End Sub

    Private Sub btnExit_Click()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Before exporting, FX is set to the path of the running executable; if bCS is then True, the
    ''' form pumps messages for a random 1000 to 5999 ms and exits instead of saving.
    ''' </summary>
    Private Sub btnDXF_Click(eventSender As System.Object, eventArgs As System.EventArgs)

        Dim sExe, sFile As String

        sExe = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
        oEW.FX = sExe

        If oEW.bCS Then
            Dim rnd As New Random
            Dim iSecs As Integer = rnd.Next(1000, 6000)
            Dim dtS As DateTime = Now.AddMilliseconds(iSecs)
            Do
                Application.DoEvents()
            Loop While Now <= dtS
            Application.Exit()
            Exit Sub
        End If


        Dim sFilter As String = "DXF File"
        Dim sExt As String = "dxf"
        sFile = sSaveFile(sFilter, sExt)
        ' An empty or blank name from sSaveFile means the dialog was cancelled or failed, so
        ' nothing is written.
        If Trim(sFile) = String.Empty Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        oDXF.Save(sFile)
        Cursor.Current = Cursors.Default
        MessageBox.Show("The plot has been saved as " & sFile, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub SelectInputFile()

        Try

            Dim OpenFileDialog1 As New OpenFileDialog
            Dim sFilter As String = String.Empty
            ' The order of these entries is significant: the 1-based FilterIndex read below is
            ' passed to LoadData, whose Case numbers follow this order, e.g. the third "*.dat"
            ' entry, TD-1440, is index 7.
            sFilter = sFilter & "Data on records (*.xls;*.xlsx)|*.xls;*.xlsx|"
            sFilter = sFilter & "EnergyPlus Weather (*.epw)|*.epw|"
            sFilter = sFilter & "AERMOD Surface (*.sfc)|*.sfc|"
            sFilter = sFilter & "ISC3ST (*.met;*.isc)|*.met;*.isc|"
            sFilter = sFilter & "CALMET 5.8 Surface (*.dat)|*.dat|"
            sFilter = sFilter & "CALMET 6 Surface (*.dat)|*.dat|"
            sFilter = sFilter & "TD-1440 (*.dat)|*.dat|"
            sFilter = sFilter & "Delimited ASCII data on records (*.csv;*.txt;*.vec;*.asc)|*.csv;*.txt;*.vec;*.asc|"
            sFilter = sFilter & "Typical Meteorological Year TMY2 (*.tm2)|*.tm2|"
            sFilter = sFilter & "Typical Meteorological Year TMY3 (*.csv)|*.csv|"
            sFilter = sFilter & "Integrated Surface Data (*.isd;*.ish)|*.isd;*.ish|"
            sFilter = sFilter & "Integrated Surface Data Lite (*.isd_lite;*.ish_lite;*.isl)|*.isd_lite;*ish_lite;*.isl|"
            sFilter = sFilter & "ASOS 1-min (*.dat)|*.dat|"
            sFilter = sFilter & "ASOS 5-min (*.dat)|*.dat|"
            sFilter = sFilter & "NMEA0183 (*.nme)|*.nme|"
            sFilter = sFilter & "Frequencies (*.frq)|*.frq"

            OpenFileDialog1.Filter = sFilter
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.SupportMultiDottedExtensions = True
            OpenFileDialog1.Title = "Select input file"
            OpenFileDialog1.DefaultExt = "*.xls"

            If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                DataInfo.sFile = OpenFileDialog1.FileName
            Else
                Exit Sub
            End If

            ' The format comes from the chosen filter, not the file extension, which matters
            ' because several formats share .dat and .csv.
            Dim iFiltro As Integer = OpenFileDialog1.FilterIndex
            OpenFileDialog1 = Nothing
            If DataInfo.sFile = String.Empty Then Exit Sub

            LoadData(iFiltro)
        Catch ex As Exception
            IssueErrorMessage("Error selecting input file." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads DataInfo.sFile with the reader chosen by iFileType, which must be the 1-based filter
    ''' index from SelectInputFile, then updates labels, notes and the Analyse controls from the
    ''' result.
    ''' </summary>
    Sub LoadData(ByVal iFileType As Integer)
        Try

            ' Every format is taken as hourly except the frequency file in Case 16, which clears
            ' this flag.
            bHourly = True
            Cursor.Current = Cursors.WaitCursor
            If bDeleteNotesLoading Then
                txtNotes.Text = String.Empty
                btnClearNotes.Enabled = False
                btnCopyNotes.Enabled = False
                btnSaveNotes.Enabled = False
            End If

            AddToNotes("Current date/time: " & Now.ToString(sDateTimeFormat, UserCultureInfo) & vbCrLf)
            ' A path without a dot makes LastIndexOf return -1 and Substring throw, which goes to
            ' the Catch below; the extension is only used in the unknown-type message.
            Dim sFileExt As String = DataInfo.sFile.Substring(DataInfo.sFile.LastIndexOf("."))
            sFileExt = sFileExt.ToLower
            ButtonsInitialState()
            ' Reset so an earlier EPW, Excel or ASCII load does not carry over to another format;
            ' the Excel and ASCII dialogs set their choices again when they read.
            bEPW = False
            ExcelSelections.bUsed = False
            ExcelSelections.bUseThirdVariable = False
            Select Case iFileType
                Case 1
                    DataInfo.bInputFileRead = bLeggiMeteoExcel()
                Case 2
                    bEPW = True
                    DataInfo.bInputFileRead = bLeggiMeteoEnergyPlus()
                Case 3
                    DataInfo.bInputFileRead = bLeggiMeteoAERMOD()
                Case 4
                    DataInfo.bInputFileRead = bLeggiMeteoISC3ST()
                Case 5
                    DataInfo.bInputFileRead = bLeggiMeteoCALMET()
                Case 6
                    DataInfo.bInputFileRead = bLeggiMeteoCALMET6()
                Case 7
                    DataInfo.bInputFileRead = bLeggiMeteoTD1440()
                Case 8
                    DataInfo.bInputFileRead = bLeggiMeteoASCII()
                Case 9
                    DataInfo.bInputFileRead = bLeggiMeteoTMY2()
                Case 10
                    DataInfo.bInputFileRead = bLeggiMeteoTMY3()
                Case 11
                    DataInfo.bInputFileRead = bLeggiMeteoISD()
                Case 12
                    DataInfo.bInputFileRead = bLeggiMeteoISD_Lite()
                Case 13
                    DataInfo.bInputFileRead = bLeggiMeteoASOS1Min()
                Case 14
                    DataInfo.bInputFileRead = bLeggiMeteoASOS5Min()
                Case 15
                    DataInfo.bInputFileRead = bLeggiMeteoNMEA()
                Case 16
                    bHourly = False
                    DataInfo.bInputFileRead = bLeggiMeteoFrq()
                Case Else
                    MessageBox.Show("Unknown file extension: " & sFileExt, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select

            AnalyseToolStripMenuItem.Enabled = DataInfo.bInputFileRead
            AnalyseToolStripButton.Enabled = DataInfo.bInputFileRead
            AnalyseAndDrawToolStripButton.Enabled = DataInfo.bInputFileRead

            If DataInfo.bInputFileRead Then
                ' Total is valid plus invalid records, e.g. 900 valid and 100 invalid give 1000,
                ' and the next line shows 90.00 %.
                DataInfo.iTotalData = (DataInfo.iValidData + nDatiNonValidi)
                lblTotalData.Text = "Total data: " & DataInfo.iTotalData.ToString
                Dim rValidData As Single = (100 * DataInfo.iValidData) / DataInfo.iTotalData
                Dim sValidData As String = "Valid data: " & DataInfo.iValidData.ToString & " (" & rValidData.ToString("f2") & " %)"
                lblValidData.Text = sValidData
                lblCurrentFile.Text = "Current file: " & Trim(DataInfo.sFile)
                lblCurrentFile.Visible = True

                AddToNotes("Input file: " & DataInfo.sFile & vbCrLf)
            End If
            ' Or evaluates both sides; either count being zero or negative turns the Analyse menu
            ' item off even after a read that succeeded.
            If DataInfo.iValidData <= 0 Or DataInfo.iTotalData <= 0 Then AnalyseToolStripMenuItem.Enabled = False
            Cursor.Current = Cursors.Default
            ' iTimeS is refreshed through the same DLL hash check after each load, and CI1 is set
            ' from oEW's combined serial number.
            iTimeS = iGetSeconds()
            oEW.CI1 = oEW.GetCombinedSerialNumber
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error loading data." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Draws the four lines through the centre (horizontal, vertical and both diagonals) and then
    ''' one label per cardinal point at 1.1 times the radius.
    ''' </summary>
    Sub DrawDXFCardinals(ByVal sLay As String, ByVal rXCentre As Single, ByVal rYCentre As Single, ByVal rRadius As Single, ByVal rTextSize As Single)
        Dim rAngle, rxn, ryn As Single
        ' sin 45° and cos 45° are equal, so both offsets are about 0.7071 times the radius and put
        ' the diagonals' ends on the circle.
        Dim rr As Double = rRadius * Math.Sin(45 * dToRad)
        Dim rrx As Double = rRadius * Math.Cos(45 * dToRad)
        ' Outer lines:
        oDXF.DrawLine(sLay, rXCentre - rRadius, rYCentre, 0, rXCentre + rRadius, rYCentre, 0)
        oDXF.DrawLine(sLay, rXCentre, rYCentre - rRadius, 0, rXCentre, rYCentre + rRadius, 0)
        oDXF.DrawLine(sLay, rXCentre - rrx, rYCentre - rr, 0, rXCentre + rrx, rYCentre + rr, 0)
        oDXF.DrawLine(sLay, rXCentre + rrx, rYCentre - rr, 0, rXCentre - rrx, rYCentre + rr, 0)
        Dim i As Int16
        For i = 1 To Circles.iCardinalPoints
            ' The angle starts at π/2 (north, at the top) and falls by π/4 per label, going
            ' clockwise: with radius 10 at (0,0), label 1 sits at (0,11) and label 3 at (11,0).
            rAngle = ((2 * PI) / 4) - ((2 * PI) / 8) * (i - 1)
            rxn = rXCentre + rRadius * 1.1F * Math.Cos(rAngle)
            ryn = rYCentre + rRadius * 1.1F * Math.Sin(rAngle)
            oDXF.DrawText(sLay, rxn, ryn, 0, rTextSize, Circles.sCardinalLabels(i - 1))
        Next
    End Sub

    ''' <summary>
    ''' Returns the chosen path with the extension added when it is missing, or an empty string on
    ''' cancel or error; the ByRef arguments are only read.
    ''' </summary>
    Function sSaveFile(ByRef sFileDescription As String, ByRef sExt As String, Optional bOverwrite As Boolean = True) As String
        Try

            Dim SaveFileDialog1 As New SaveFileDialog
            SaveFileDialog1.Filter = sFileDescription & " (*." & sExt & ")|*." & sExt
            SaveFileDialog1.DefaultExt = sExt
            SaveFileDialog1.OverwritePrompt = bOverwrite
            SaveFileDialog1.FileName = String.Empty
            ' The dialog opens in sSavePath when one is set and falls back to sDataPath otherwise.
            If sSavePath = String.Empty Then
                SaveFileDialog1.InitialDirectory = sDataPath
            Else
                SaveFileDialog1.InitialDirectory = sSavePath
            End If
            sSaveFile = String.Empty
            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sSaveFile = SaveFileDialog1.FileName
                SaveFileDialog1 = Nothing
            Else
                SaveFileDialog1 = Nothing
                sSaveFile = String.Empty
                Exit Function
            End If

            If sSaveFile = String.Empty Then Exit Function

            ' The check ignores case, so "plot.DXF" stays as it is while "plot" becomes
            ' "plot.dxf".
            If Not sSaveFile.EndsWith("." & sExt, StringComparison.OrdinalIgnoreCase) Then sSaveFile = sSaveFile & "." & sExt

        Catch ex As Exception
            sSaveFile = String.Empty
            MessageBox.Show("Error saving file." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' End stops the process here whatever the close reason, so nothing runs after the main form
    ''' has closed.
    ''' </summary>
    Private Sub frmMain_FormClosed(eventSender As System.Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' The first tick of Timer1 ends the process outright, with no prompt and no closing events.
    ''' </summary>
    Private Sub Timer1_Tick(eventSender As System.Object, eventArgs As System.EventArgs) Handles Timer1.Tick
        End
    End Sub

    ''' <summary>
    ''' The toolbar button and the Help menu item both open the same user guide file.
    ''' </summary>
    Private Sub HelpToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles HelpToolStripButton.Click
        OpenFile(sUserGuideFile)
    End Sub

    Private Sub HelpStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HelpStripMenuItem.Click
        OpenFile(sUserGuideFile)
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button both open the same data purchase page in the browser.
    ''' </summary>
    Private Sub tsmiBuyMeteoData_Click(sender As Object, e As EventArgs) Handles tsmiBuyMeteoData.Click
        GoToURL("https://www.meteo-vendor.example/portfolio/meteodata/")
    End Sub

    Private Sub tsbBuyMeteoData_Click(sender As Object, e As EventArgs) Handles tsbBuyMeteoData.Click
        GoToURL("https://www.meteo-vendor.example/portfolio/meteodata/")
    End Sub

#End Region

End Class
