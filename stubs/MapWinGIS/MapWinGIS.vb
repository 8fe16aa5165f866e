' STAND-IN for MapWinGIS, an ActiveX GIS library that can't be had here. It offers only the
' members that the program calls (clsSHP) and writes the shapefile for real: SaveAs hands the
' polygons and their attributes to NetTopologySuite.IO.Esri.Shapefile, which writes the .shp,
' .shx and .dbf files.
Imports System.Collections.Generic
Imports NetTopologySuite.Features
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.IO.Esri

Namespace MapWinGIS

    Public Enum ShpfileType
        SHP_POLYGON = 5
    End Enum

    Public Enum FieldType
        STRING_FIELD = 0
        INTEGER_FIELD = 1
        DOUBLE_FIELD = 2
    End Enum

    Public Class Point
        Public Property x As Double
        Public Property y As Double
    End Class

    Public Class Field
        Public Property Name As String
        Public Property Type As FieldType
    End Class

    Public Class Shape
        Friend ReadOnly Points As New List(Of Point)

        ''' <summary>
        ''' Any other type gives False but still clears the points; nothing else about the type is
        ''' kept.
        ''' </summary>
        Public Function Create(ShpType As ShpfileType) As Boolean
            Points.Clear()
            Return ShpType = ShpfileType.SHP_POLYGON
        End Function

        Public Function InsertPoint(NewPoint As Point, ByRef PointIndex As Integer) As Boolean
            If PointIndex < 0 Or PointIndex > Points.Count Then Return False
            Points.Insert(PointIndex, NewPoint)
            Return True
        End Function
    End Class

    Public Class Shapefile

        Private ReadOnly m_Fields As New List(Of Field)
        Private ReadOnly m_Shapes As New List(Of Shape)
        Private ReadOnly m_Values As New List(Of Object())
        Private m_Open As Boolean

        Public Property LastErrorCode As Integer

        Public ReadOnly Property ErrorMsg(ErrorCode As Integer) As String
            Get
                Select Case ErrorCode
                    Case 0 : Return "No error"
                    Case 1 : Return "Only polygon shapefiles can be created"
                    Case 2 : Return "The shapefile is not open for editing"
                    Case 3 : Return "Index out of range"
                    Case Else : Return "Error writing the shapefile"
                End Select
            End Get
        End Property

        ''' <summary>
        ''' ShapefileName is ignored and nothing is written until SaveAs. Unlike MapWinGIS, no shape
        ''' ID field is added, so field indexes start with the caller's first field.
        ''' </summary>
        Public Function CreateNewWithShapeID(ShapefileName As String, ShapefileType As ShpfileType) As Boolean
            m_Fields.Clear()
            m_Shapes.Clear()
            m_Values.Clear()
            m_Open = (ShapefileType = ShpfileType.SHP_POLYGON)
            LastErrorCode = If(m_Open, 0, 1)
            Return m_Open
        End Function

        Public Function EditInsertField(NewField As Field, ByRef FieldIndex As Integer) As Boolean
            If Not bCheck(FieldIndex, m_Fields.Count) Then Return False
            m_Fields.Insert(FieldIndex, NewField)
            For i As Integer = 0 To m_Values.Count - 1
                Dim oValues() As Object = m_Values(i)
                ReDim Preserve oValues(m_Fields.Count - 1)
                m_Values(i) = oValues
            Next
            Return True
        End Function

        Public Function EditInsertShape(NewShape As Shape, ByRef ShapeIndex As Integer) As Boolean
            If Not bCheck(ShapeIndex, m_Shapes.Count) Then Return False
            m_Shapes.Insert(ShapeIndex, NewShape)
            m_Values.Insert(ShapeIndex, New Object(m_Fields.Count - 1) {})
            Return True
        End Function

        Public Function EditCellValue(FieldIndex As Integer, ShapeIndex As Integer, NewVal As Object) As Boolean
            If Not bCheck(FieldIndex, m_Fields.Count - 1) OrElse Not bCheck(ShapeIndex, m_Shapes.Count - 1) Then Return False
            m_Values(ShapeIndex)(FieldIndex) = NewVal
            Return True
        End Function

        ''' <summary>
        ''' Writes the shapes, each a polygon, with their attributes in the field types.
        ''' </summary>
        Public Function SaveAs(ShapefileName As String) As Boolean
            Try
                Dim oFactory As New GeometryFactory()
                Dim oFeatures As New List(Of IFeature)
                For i As Integer = 0 To m_Shapes.Count - 1
                    Dim oCoords As New List(Of Coordinate)
                    For Each p As Point In m_Shapes(i).Points
                        oCoords.Add(New Coordinate(p.x, p.y))
                    Next
                    If Not oCoords(0).Equals2D(oCoords(oCoords.Count - 1)) Then oCoords.Add(oCoords(0).Copy())
                    ' A shapefile's outer ring runs clockwise.
                    If NetTopologySuite.Algorithm.Orientation.IsCCW(oCoords.ToArray()) Then oCoords.Reverse()
                    Dim oAttributes As New AttributesTable()
                    For j As Integer = 0 To m_Fields.Count - 1
                        Dim v As Object = m_Values(i)(j)
                        Select Case m_Fields(j).Type
                            Case FieldType.DOUBLE_FIELD : oAttributes.Add(m_Fields(j).Name, If(v Is Nothing, 0.0, CDbl(v)))
                            Case FieldType.INTEGER_FIELD : oAttributes.Add(m_Fields(j).Name, If(v Is Nothing, 0, CInt(v)))
                            Case Else : oAttributes.Add(m_Fields(j).Name, If(v Is Nothing, String.Empty, CStr(v)))
                        End Select
                    Next
                    oFeatures.Add(New Feature(oFactory.CreatePolygon(oCoords.ToArray()), oAttributes))
                Next
                NetTopologySuite.IO.Esri.Shapefile.WriteAllFeatures(oFeatures, ShapefileName)
                LastErrorCode = 0
                Return True
            Catch ex As Exception
                LastErrorCode = 4
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Close only ends editing and writes nothing; the shapes stay in memory.
        ''' </summary>
        Public Function Close() As Boolean
            m_Open = False
            Return True
        End Function

        ''' <summary>
        ''' The error codes 2 and 3 are this stub's own; they are read back only through ErrorMsg
        ''' above.
        ''' </summary>
        Private Function bCheck(iIndex As Integer, iMax As Integer) As Boolean
            If Not m_Open Then
                LastErrorCode = 2
            ElseIf iIndex < 0 Or iIndex > iMax Then
                LastErrorCode = 3
            Else
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
