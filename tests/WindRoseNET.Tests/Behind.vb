Imports System.Globalization
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests begin behind the licence checks: this sets up, on the default instance of frmMain and
''' without showing it, what frmMain_Load sets up after its checks, with the program's own
''' routines. Default form instances belong to their thread, so each test class sets up anew.
''' </summary>
Friend Module Behind

    Friend ReadOnly Property Main As frmMain
        Get
            Return WindRose_NET.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>The texts of the message boxes that the jobs showed, dismissed as they appeared.</summary>
    Friend Messages As New List(Of String)
    ''' <summary>The answer given to the next message boxes; None closes them.</summary>
    Friend MessageAnswer As DialogResult = DialogResult.None
    <ThreadStatic> Private tmrMessages As System.Windows.Forms.Timer

    Friend Sub SetUp()
        Messages.Clear()
        MessageAnswer = DialogResult.None
        If tmrMessages Is Nothing Then
            tmrMessages = New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler tmrMessages.Tick, AddressOf DismissMessages
            tmrMessages.Start()
        End If
        UserCultureInfo = New CultureInfo("en-US", False)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        Initialisation()
        oEW = New wrn.wrn()
        ButtonsInitialState()
    End Sub

    <ThreadStatic> Private oShown As Dictionary(Of Form, Date)

    ''' <summary>
    ''' Dismisses the message boxes, recording their texts, and closes any other dialog that stays
    ''' open for more than 30 seconds, recording it as stuck, so that a test fails rather than hangs.
    ''' </summary>
    Private Sub DismissMessages(sender As Object, e As EventArgs)
        If oShown Is Nothing Then oShown = New Dictionary(Of Form, Date)
        ' a default instance shown again is timed from its new showing
        For Each f As Form In oShown.Keys.Where(Function(x) Not (x.Visible AndAlso x.Modal)).ToList()
            oShown.Remove(f)
        Next
        For Each f As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal).ToList()
            If Not oShown.ContainsKey(f) Then oShown(f) = Now
            If (Now - oShown(f)).TotalSeconds > 30 Then
                Messages.Add("stuck: " & f.GetType().Name & " " & f.Text)
                oShown.Remove(f)
                f.Close()
            End If
        Next
        For Each f As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            If MessageAnswer = DialogResult.None Then f.Close() Else f.DialogResult = MessageAnswer
        Next
    End Sub

    ''' <summary>
    ''' While the caller's next step shows a dialog modally, runs act on the first visible form of
    ''' type T.
    ''' </summary>
    Friend Sub WhenShown(Of T As Form)(act As Action(Of T), Optional sTypeName As String = Nothing)
        Dim oTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (sTypeName Is Nothing OrElse x.GetType().Name = sTypeName))
                                    If f IsNot Nothing Then
                                        oTimer.Stop()
                                        act(f)
                                    End If
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>
    ''' Clicks a menu item or toolbar button of the main window, then stops the evaluation timer
    ''' that analysis and plotting arm, so that it does not end the test run.
    ''' </summary>
    Friend Sub Click(oItem As ToolStripItem)
        oItem.PerformClick()
        Main.Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Presses a button of the main window, which is never shown (PerformClick needs a visible
    ''' button).
    ''' </summary>
    Friend Sub Press(oButton As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oButton, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Answers the next file dialog (open or save) with sFile.
    ''' </summary>
    Friend Sub ChooseFile(sFile As String)
        WhenShown(Of Form)(Sub(f)
                               f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                               f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                           End Sub, "DialogForm")
    End Sub

    ''' <summary>
    ''' Writes a test input file in the temporary folder and returns its path.
    ''' </summary>
    Friend Function TestFile(sName As String, ParamArray sLines() As String) As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests")
        Directory.CreateDirectory(sFolder)
        Dim sFile As String = Path.Combine(sFolder, sName)
        File.WriteAllLines(sFile, sLines)
        Return sFile
    End Function

    ''' <summary>
    ''' Loads hourly records (date and hour, direction, speed) as an AERMOD surface file through
    ''' Load data and its dialog.
    ''' </summary>
    Friend Sub LoadRecords(ParamArray oRecords() As Object)
        Dim sLines As New List(Of String) From {"   45.500N   9.200E  UA_ID: 12345  SF_ID: 67890  OS_ID:  VERSION: 21112"}
        For i As Integer = 0 To oRecords.Length - 1 Step 3
            Dim dt As Date = CDate(oRecords(i))
            sLines.Add(String.Format(Globalization.CultureInfo.InvariantCulture,
                "{0:yy} {1,2} {2,2} {3,3} {4,2} -10.0 0.300 -9.000 -9.000 -999. 300. 150.0 0.1000 1.00 0.20 {5:0.00} {6:0.0} 10.0 275.0 2.0 0 0.00 80. 1010. 10",
                dt, dt.Month, dt.Day, dt.DayOfYear, dt.Hour, oRecords(i + 2), oRecords(i + 1)))
        Next
        DataInfo.sFile = TestFile("records.sfc", sLines.ToArray)
        WhenShown(Of frmAERMOD)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(3)
    End Sub

    ''' <summary>
    ''' Analyses the loaded data as Actions > Analyse does and returns the report.
    ''' </summary>
    Friend Function Analyse() As String
        Click(Main.AnalyseToolStripMenuItem)
        Return File.ReadAllText(sOutputFile)
    End Function

End Module
