''' <summary>
''' Loads an AERMOD surface file through frmAERMOD and checks that all three records are kept. The
''' dialog's Read click is set up before LoadData opens it.
''' </summary>
Public Class LoadTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub AermodSurfaceFileLoadsThroughItsDialog()
        DataInfo.sFile = TestFile("aermod.sfc",
            "   45.500N   9.200E  UA_ID: 12345  SF_ID: 67890  OS_ID:  VERSION: 21112",
            "21  1  1   1  1  -10.0 0.300 -9.000 -9.000 -999.  300.  150.0 0.1000 1.00 0.20  3.50 270.0  10.0 275.0   2.0  0   0.00  80. 1010.  10",
            "21  1  1   1  2  -10.0 0.300 -9.000 -9.000 -999.  300.  150.0 0.1000 1.00 0.20  5.10  90.0  10.0 275.0   2.0  0   0.00  80. 1010.  10",
            "21  1  1   1  3  -10.0 0.300 -9.000 -9.000 -999.  300.  150.0 0.1000 1.00 0.20  1.20 180.0  10.0 275.0   2.0  0   0.00  80. 1010.  10")
        WhenShown(Of frmAERMOD)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(3)

        Assert.True(DataInfo.bInputFileRead)
        Assert.Equal(3, DataInfo.iTotalData)
        Assert.Equal(3, DataInfo.iValidData)
        ' The second record's columns hold speed 5.10, then direction 90.0.
        Assert.Equal(90.0F, DatiMeteo(1).WD)
        Assert.Equal(5.1F, DatiMeteo(1).WS)
        ' The two-digit year 21 is stored as 2021.
        Assert.Equal(2021S, DatiMeteo(2).iYear)
        Assert.Equal(3S, DatiMeteo(2).iHour)
        Assert.Equal("Total data: 3", Main.lblTotalData.Text)
    End Sub

End Class
