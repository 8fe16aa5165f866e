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

    Friend Sub SetUp()
        UserCultureInfo = New CultureInfo("en-US", False)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        Initialisation()
        oEW = New wrn.wrn()
        ButtonsInitialState()
    End Sub

    ''' <summary>
    ''' While the caller's next step shows a dialog modally, runs act on the first visible form of
    ''' type T.
    ''' </summary>
    Friend Sub WhenShown(Of T As Form)(act As Action(Of T))
        Dim oTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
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
    ''' Writes a test input file in the temporary folder and returns its path.
    ''' </summary>
    Friend Function TestFile(sName As String, ParamArray sLines() As String) As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests")
        Directory.CreateDirectory(sFolder)
        Dim sFile As String = Path.Combine(sFolder, sName)
        File.WriteAllLines(sFile, sLines)
        Return sFile
    End Function

End Module
