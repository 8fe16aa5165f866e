Imports NetTopologySuite.IO.Esri

Public Class ExportTests

    Public Sub New()
        SetUp()
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 90, 6.0, #2021-02-04 03:00#, 180, 3.0,
                    #2021-03-04 04:00#, 270, 7.0, #2021-03-04 05:00#, 0, 12.0)
        Analyse()
        ' the exports are offered once a wind rose is drawn
        Click(Main.DrawToolStripMenuItem)
        Messages.Clear()
    End Sub

    Private Function TempFile(sName As String) As String
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", sName)
        If File.Exists(sFile) Then File.Delete(sFile)
        Return sFile
    End Function

    <Fact>
    Public Sub KmlExportWritesTheRoseAndItsLegendAtTheFlatHeights()
        Dim sFile As String = TempFile("rose.kml")
        KMLSettings.dMinFlatHeight = 3
        KMLSettings.dMaxFlatHeight = 7
        LegendaPlot.Caption(0) = "< 5 m/s"
        MessageAnswer = DialogResult.No
        WhenShown(Of frmKML)(Sub(f)
                                 f.txtKMLFile.Text = sFile
                                 f.chkLegend.Checked = True
                                 f.chkConstantHeight.Checked = True
                                 f.btnOk.PerformClick()
                             End Sub)
        Click(Main.KMLToolStripMenuItem)

        Assert.Equal({"Plot correctly exported." & vbCrLf & "Do you want to open it?"}, Messages)
        Dim sKml As String = File.ReadAllText(sFile)
        Assert.Contains("<Polygon>", sKml)
        Assert.Contains("rose.bmp", sKml)
        ' the sectors stand at the flat heights, the top one at the highest
        Assert.Contains("12,45,7 ", sKml)
        ' a caption with a markup character stays well-formed
        Dim oKml As New Xml.XmlDocument()
        oKml.LoadXml(sKml)
        Assert.Contains("<name>&lt; 5 m/s</name>", sKml)
        Assert.True(New FileInfo(Path.Combine(Path.GetDirectoryName(sFile), "rose.bmp")).Length > 0)
    End Sub

    <Fact>
    Public Sub ShpExportWritesOnePolygonForEachSectorAndClass()
        Dim sFile As String = TempFile("rose.shp")
        WhenShown(Of frmSHP)(Sub(f)
                                 f.txtSHPFile.Text = sFile
                                 f.chkDegDec.Checked = True
                                 f.txtLatitude.Text = "45.5"
                                 f.txtLongitude.Text = "9.2"
                                 f.txtMaxRadius.Text = "1000"
                                 f.btnOk.PerformClick()
                             End Sub)
        Click(Main.SHPToolStripMenuItem1)

        Assert.Equal({"The shapefile has been produced." & vbCrLf & sFile}, Messages)
        ' a sector of no events is an empty polygon
        Dim oFeatures = Shapefile.ReadAllFeatures(sFile, New Shapefiles.Readers.ShapefileReaderOptions With {
                                                      .GeometryBuilderMode = Shapefiles.Readers.GeometryBuilderMode.IgnoreInvalidShapes})
        ' 16 directions by 3 speed classes
        Assert.Equal(48, oFeatures.Length)
        Dim oEast = oFeatures.Where(Function(x) CDbl(x.Attributes("Direction")) = 90).OrderBy(Function(x) CDbl(x.Attributes("SpeedLower"))).ToList()
        Assert.Equal({0.0, 5.0, 10.0}, oEast.Select(Function(x) CDbl(x.Attributes("SpeedLower"))))
        Assert.Equal({1.0, 1.0, 0.0}, oEast.Select(Function(x) CDbl(x.Attributes("Events"))))
        Assert.True(oEast(1).Geometry.Area > oEast(0).Geometry.Area)
    End Sub

    ''' <summary>
    ''' Builds the DXF drawing and saves it as DXF export does after the protection check
    ''' (btnDXF_Click); returns its lines, trimmed.
    ''' </summary>
    Private Function MakeDxf() As String()
        Dim sFile As String = TempFile("rose.dxf")
        GetType(frmMain).GetMethod("MakeDXF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, Nothing)
        Main.Timer1.Stop()
        Assert.True(bDXF_Ok)
        CType(GetType(frmMain).GetField("oDXF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Main), clsDXF).Save(sFile)
        Return File.ReadAllLines(sFile).Select(Function(l) l.Trim).ToArray()
    End Function

    <Fact>
    Public Sub DxfRoseStacksTheClassesOfEachSector()
        ' the arcs of each class layer, one a direction in order
        Dim sLines() As String = MakeDxf()
        Dim oArcs As New Dictionary(Of String, List(Of Double))
        For i As Integer = 0 To sLines.Length - 1
            If sLines(i) = "ARC" AndAlso sLines(i + 2).StartsWith("ROSE") Then
                If Not oArcs.ContainsKey(sLines(i + 2)) Then oArcs(sLines(i + 2)) = New List(Of Double)
                oArcs(sLines(i + 2)).Add(CDbl(sLines(Array.IndexOf(sLines, "40", i) + 1)))
            End If
        Next
        ' east: one event in the first class, one in the second
        Dim rFirst As Double = oArcs("ROSE1")(4)
        Assert.True(rFirst > 0)
        Assert.Equal(2 * rFirst, oArcs("ROSE2")(4), 3)
        Assert.Equal(2 * rFirst, oArcs("ROSE3")(4), 3)
        ' west: one event in the second class
        Assert.Equal(0.0, oArcs("ROSE1")(12))
        Assert.Equal(rFirst, oArcs("ROSE2")(12), 3)
    End Sub

    <Fact>
    Public Sub DxfWedgesWithGapsCentreOnTheirDirections()
        Plot.bNoSpaces = False
        Dim sLines() As String = MakeDxf()
        ' the first arc of the first class is north's, half a sector wide about 90 degrees
        Dim i As Integer = Enumerable.Range(0, sLines.Length).First(Function(j) sLines(j) = "ARC" AndAlso sLines(j + 2) = "ROSE1")
        Dim iStart As Integer = Array.IndexOf(sLines, "50", i)
        Assert.Equal(84.375, CDbl(sLines(iStart + 1)), 3)
        Assert.Equal("51", sLines(iStart + 2))
        Assert.Equal(95.625, CDbl(sLines(iStart + 3)), 3)
    End Sub

End Class
