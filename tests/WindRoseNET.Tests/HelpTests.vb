Imports QlmLicenseLib

Public Class HelpTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub LicenseKeyOpensTheRegistrationAndClearDeletesTheStoredKeys()
        Dim oLicense As New QlmLicense
        ' These made-up keys give the registration form a stored activation key to show when the
        ' key menu item opens it.
        oLicense.StoreKeys("MADE-UP-KEY", "MADE-UP-LICENSE")
        Dim sShown As String = Nothing
        WhenShown(Of frmR)(Sub(f)
                               sShown = f.txtActivationKey.Text
                               f.Close()
                           End Sub)
        Click(Main.KeyStripMenuItem)
        Assert.Equal("MADE-UP-KEY", sShown)
        Assert.True(bEXA)

        Click(Main.ClearLicenseToolStripMenuItem)
        ' ReadKeys returns False once the clear item has deleted the stored keys.
        Assert.False(oLicense.ReadKeys(Nothing, Nothing))
        Assert.Equal({"The stored license keys have been deleted."}, Messages)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesReadsTheVersionFile()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests")
        ' The version file has the version on its first line, followed by the notes. The file URI
        ' makes the update check read this folder.
        File.WriteAllLines(Path.Combine(sFolder, ChkVrs.sVersionFile), {"3.2.1", "Faster charts."})
        ChkVrs.sRemotePath = New Uri(sFolder & Path.DirectorySeparatorChar).AbsoluteUri
        Dim sReply As String = Nothing
        WhenShown(Of frmVersion)(Sub(f)
                                     sReply = f.txtReply.Text
                                     f.Close()
                                 End Sub)
        Click(Main.UpdatesToolStripMenuItem)
        Assert.Equal("3.2.1", ChkVrs.sVersion)
        Assert.Contains("Version 3.2.1 is available", sReply)
        Assert.Contains("Faster charts.", sReply)

        ' This folder holds no version file, so the check sets bNetError and raises exactly one
        ' message.
        ChkVrs.sRemotePath = New Uri(Path.Combine(sFolder, "missing") & Path.DirectorySeparatorChar).AbsoluteUri
        Click(Main.UpdatesToolStripMenuItem)
        Assert.True(ChkVrs.bNetError)
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesOffersNoVersionThatIsRunning()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests")
        ' The file names the running assembly's own version, so no update is offered.
        File.WriteAllLines(Path.Combine(sFolder, ChkVrs.sVersionFile), {GetType(frmMain).Assembly.GetName().Version.ToString(), "This version."})
        ChkVrs.sRemotePath = New Uri(sFolder & Path.DirectorySeparatorChar).AbsoluteUri
        Click(Main.UpdatesToolStripMenuItem)
        Assert.Equal({"WindRose PRO is up to date."}, Messages)
    End Sub

    <Fact>
    Public Sub HelpAndAsciiOutputOpenTheirFiles()
        ' the user guide is the README that the build copies beside the program
        Assert.Equal("README.md", Path.GetFileName(sUserGuideFile))
        ' Points the guide at the README beside the test assembly, so the help item has a file to
        ' open.
        sUserGuideFile = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "README.md")
        Assert.True(File.Exists(sUserGuideFile))
        Click(Main.HelpStripMenuItem)
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 180, 6.0)
        Analyse()
        ' Cleared so that only messages raised by the ASCII output item are checked.
        Messages.Clear()
        Click(Main.ASCIIOutputToolStripMenuItem)
        Assert.Empty(Messages)
    End Sub

End Class
