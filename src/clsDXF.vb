' Builds a DXF drawing in memory as four text buffers (header, tables, blocks, entities) and
' writes them to disk. In each buffer the "|" character marks a line break. Callers append
' fragments in DXF order: header, then a tables section holding tables and their entries, then a
' blocks section, then an entities section with Draw calls. Save joins the buffers in that fixed
' order, adds "EOF" and writes one file line per "|"-separated piece. Because pieces are joined by
' plain concatenation, each fragment's leading or trailing "|" must line up with its neighbours so
' that no two DXF lines merge.
Option Explicit On

Friend Class clsDXF

    ''' <summary>
    ''' Receives the ENTITIES section text. EntitiesSectionStart replaces this buffer, while the
    ''' Draw methods and EntitiesSectionEnd append to it.
    ''' </summary>
    Private m_DXF_Entities As String
    ''' <summary>
    ''' Receives the HEADER section text from Header. The text starts with the section's own leading
    ''' "  0" line and ends with "  0" and no trailing "|", so the TABLES text that follows must
    ''' begin with "|".
    ''' </summary>
    Private m_DXF_Header As String
    ''' <summary>
    ''' Receives the TABLES section text, in whatever order the table methods are called.
    ''' </summary>
    Private m_DXF_Tables As String
    ''' <summary>
    ''' Receives the BLOCKS section text. Its fragments carry no leading "|", so the tables text
    ''' before it has to end with "|", as TablesSectionEnd does.
    ''' </summary>
    Private m_DXF_Blocks As String

    ''' <summary>
    ''' Clears all four buffers. Every other method appends, except EntitiesSectionStart, so call
    ''' this before building a second drawing with the same instance.
    ''' </summary>
    Public Sub Initialise()

        m_DXF_Entities = String.Empty
        m_DXF_Header = String.Empty
        m_DXF_Tables = String.Empty
        m_DXF_Blocks = String.Empty

    End Sub

    ''' <summary>
    ''' Appends a LINE entity with group 8 (layer), 10/20/30 (start point) and 11/21/31 (end point).
    ''' It is followed by an optional group 62 colour and a group 39 thickness. The trailing "|0|"
    ''' supplies the "0" line that the next entity or ENDSEC needs.
    ''' </summary>
    Public Sub DrawLine(ByVal sLayer As String,
                        ByVal rX1 As Single, ByVal rY1 As Single, ByVal rZ1 As Single,
                        ByVal rX2 As Single, ByVal rY2 As Single, ByVal rZ2 As Single,
                        Optional ByVal iThickness As Short = 0, Optional ByVal iColor As Short = -999)

        Dim sString As String = String.Empty

        sString = "LINE|8|" & sLayer &
                  "| 10|" & rX1 &
                  "| 20|" & rY1 &
                  "| 30|" & rZ1 &
                  "| 11|" & rX2 &
                  "| 21|" & rY2 &
                  "| 31|" & rZ2 &
                  " |"

        ' -999 is the "no colour" sentinel. When iColor is -999 the 62 group is left out
        ' altogether, so the entity keeps whatever colour its layer or reader defaults give it.
        If iColor <> -999 Then
            sString = sString & "62|  " & iColor & " |"
        End If

        ' Thickness is always written, as 0 when the argument is omitted.
        sString = sString + " 39|  " + CStr(iThickness) + "|0|"

        m_DXF_Entities = m_DXF_Entities + sString 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Appends a CIRCLE entity: group 10/20/30 is the centre and group 40 is the radius. The
    ''' optional colour and the thickness follow the same pattern as DrawLine.
    ''' </summary>
    Public Sub DrawCircle(ByVal sLayer As String,
                          ByVal rX As Single, ByVal rY As Single, ByVal rZ As Single, ByVal rRadius As Single,
                          Optional ByVal iThickness As Short = 0, Optional ByVal iColor As Short = -999)

        Dim sString As String = String.Empty

        sString = "CIRCLE|8|" & sLayer &
                  "| 10|" & rX &
                  "| 20|" & rY &
                  "| 30|" & rZ &
                  "| 40|" & rRadius &
                  " |"

        If iColor <> -999 Then
            sString = sString + "62|  " + CStr(iColor) + " |"
        End If

        sString = sString & " 39|  " & iThickness & "|0|"

        m_DXF_Entities = m_DXF_Entities + sString 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Appends an ARC entity. Groups 50 and 51 carry the start and end angles exactly as passed.
    ''' DrawSemiCircle passes angles in degrees, since it converts the same values with PI/180.
    ''' </summary>
    Public Sub DrawArc(ByVal sLayer As String,
                       ByVal rX As Single, ByVal rY As Single, ByVal rZ As Single,
                       ByVal rRadius As Single, ByVal rStartAngle As Single, ByVal rEndAngle As Single,
                       Optional ByVal iThickness As Short = 0, Optional ByVal iColor As Short = -999)

        Dim sString As String = String.Empty

        sString = "ARC|8|" & sLayer &
                  "| 10|" & rX &
                  "| 20|" & rY &
                  "| 30|" & rZ &
                  "| 40|" & rRadius &
                  "| 50|" & rStartAngle &
                  "| 51|" & rEndAngle &
                  " |"

        If iColor <> -999 Then
            sString = sString + "62|  " + CStr(iColor) + " |"
        End If

        sString = sString & " 39|  " & iThickness & "|0|"

        m_DXF_Entities = m_DXF_Entities + sString 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Draws a closed wedge: the arc itself plus two radius lines from the centre to the arc's end
    ''' points. The end points are found with cos/sin after converting degrees to radians. For
    ''' example, centre (0,0), radius 10, start 0 and end 180 gives lines to (10,0) and to about
    ''' (-10,0). All three pieces use the centre Z, so they lie in one plane.
    ''' </summary>
    Public Sub DrawSemiCircle(ByVal sLayer As String,
                              ByVal rXCentre As Single, ByVal rYCentre As Single, ByVal rZCentre As Single,
                              ByVal rRadius As Single, ByVal rStartAngle As Single, ByVal rEndAngle As Single,
                              Optional ByVal iThickness As Short = 0, Optional ByVal iColor As Short = -999)

        DrawArc(sLayer, rXCentre, rYCentre, rZCentre, rRadius, rStartAngle, rEndAngle, iThickness, iColor)
        DrawLine(sLayer, rXCentre, rYCentre, rZCentre, rXCentre + rRadius * Math.Cos(rStartAngle * (Math.PI / 180)), rYCentre + rRadius * Math.Sin(rStartAngle * (Math.PI / 180)), rZCentre, iThickness, iColor)
        DrawLine(sLayer, rXCentre, rYCentre, rZCentre, rXCentre + rRadius * Math.Cos(rEndAngle * (Math.PI / 180)), rYCentre + rRadius * Math.Sin(rEndAngle * (Math.PI / 180)), rZCentre, iThickness, iColor)

    End Sub

    ''' <summary>
    ''' Appends a TEXT entity. Group 10/20/30 is the insertion point, 40 the height, 1 the text
    ''' itself and 50 the rotation. sText goes in unaltered, so a "|" inside it would be split into
    ''' an extra file line by Save.
    ''' </summary>
    Public Sub DrawText(ByVal sLayer As String,
                        ByVal rX As Single, ByVal rY As Single, ByVal rZ As Single,
                        ByVal rHeight As Single, ByVal sText As String,
                        Optional ByVal iThickness As Short = 0,
                        Optional ByVal iColor As Short = -999,
                        Optional ByVal rRotation As Single = 0)

        'AutoCAD2000 DXF accepts a maximum of 256 characters for a single piece of text

        Dim sString As String = String.Empty

        ' The fragment ends in "| ", so the optional "62|" or the mandatory " 39|" that follows
        ' starts a new file line. The leading space that results is kept in the written group code
        ' line.
        sString = "TEXT|8|" & sLayer &
                  "| 10|" & rX &
                  "| 20|" & rY &
                  "| 30|" & rZ &
                  "| 40|" & rHeight &
                  "|1|" & sText &
                  "| 50| " & CStr(rRotation) &
                  "| "

        If iColor <> -999 Then
            sString = sString & "62|  " & iColor & " |"
        End If

        sString = sString & " 39|  " & iThickness & "|0|"

        m_DXF_Entities = m_DXF_Entities + sString 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Appends a closed polyline of four vertices. Each corner takes X and Y from the two input
    ''' points. Z is Z1 on the X1 corners and Z2 on the X2 corners: (X1,Y1,Z1), (X2,Y1,Z2),
    ''' (X2,Y2,Z2), (X1,Y2,Z1). Group 66 = 1 says vertices follow, and group 70 = 1 marks the
    ''' polyline closed.
    ''' </summary>
    Public Sub DrawRectangle(ByVal sLayer As String,
                             ByVal rX1 As Single, ByVal rY1 As Single, ByVal rZ1 As Single,
                             ByVal rX2 As Single, ByVal rY2 As Single, ByVal rZ2 As Single)

        Dim sArray(5) As String

        ' Groups 5 carry the fixed values 48 and 50 to 53 on every call. The vertices are placed
        ' on layer "0" rather than on sLayer, unlike DrawBorder.
        sArray(0) = "POLYLINE|  5|48|  8|" + sLayer + "|66|1| 10|0| 20|0| 30|0| 70|1|0"
        sArray(1) = "VERTEX|5|50|8|0| 10|" & rX1 & "| 20|" & rY1 & "| 30|" & rZ1 & "|  0"
        sArray(2) = "VERTEX|5|51|8|0| 10|" & rX2 & "| 20|" & rY1 & "| 30|" & rZ2 & "|  0"
        sArray(3) = "VERTEX|5|52|8|0| 10|" & rX2 & "| 20|" & rY2 & "| 30|" & rZ2 & "|  0"
        sArray(4) = "VERTEX|5|53|8|0| 10|" & rX1 & "| 20|" & rY2 & "| 30|" & rZ1 & "|  0"
        sArray(5) = "SEQEND|0|"

        ' Join inserts "|" between the six pieces, and the last piece ends with "|", so the buffer
        ' stays ready for the next entity name.
        m_DXF_Entities = m_DXF_Entities + Join(sArray, "|") 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Builds the same four-corner closed polyline as DrawRectangle, with the same Z assignment per
    ''' corner. Here every vertex carries sLayer, and no group 5 values are written. Groups 40 and
    ''' 41 are both set to 1 on the polyline header.
    ''' </summary>
    Public Sub DrawBorder(ByVal sLayer As String,
                          ByVal rX1 As Single, ByVal rY1 As Single, ByVal rZ1 As Single,
                          ByVal rX2 As Single, ByVal rY2 As Single, ByVal rZ2 As Single)

        Dim sArray(5) As String

        sArray(0) = "POLYLINE|  8|" + sLayer + "| 40|1| 41|1| 66|1| 70|1|0"
        sArray(1) = "VERTEX|  8|" & sLayer & "| 10|" & rX1 & "| 20|" & rY1 & "| 30|" & rZ1 & "|  0"
        sArray(2) = "VERTEX|  8|" & sLayer & "| 10|" & rX2 & "| 20|" & rY1 & "| 30|" & rZ2 & "|  0"
        sArray(3) = "VERTEX|  8|" & sLayer & "| 10|" & rX2 & "| 20|" & rY2 & "| 30|" & rZ2 & "|  0"
        sArray(4) = "VERTEX|  8|" & sLayer & "| 10|" & rX1 & "| 20|" & rY2 & "| 30|" & rZ1 & "|  0"
        sArray(5) = "SEQEND|  0|"

        m_DXF_Entities = m_DXF_Entities + Join(sArray, "|") 'make a string with DXF table content of the present section define geometry

    End Sub

    ''' <summary>
    ''' Writes the whole drawing, in the fixed order header, tables, blocks, entities, then "EOF".
    ''' Each "|"-separated piece becomes one line through PrintLine, with its spaces preserved. If
    ''' writing fails, any open file is closed and a message box suggests that the file may be in
    ''' use. No exception reaches the caller.
    ''' </summary>
    Public Sub Save(ByVal sDXFFile As String)

        Dim iLoop As Integer
        Dim iFile As Short
        Dim sDXFArray() As String

        Try

            ' An empty buffer adds nothing, so a skipped section simply does not appear. A buffer
            ' left with a trailing "|" still produces a line break before "EOF".
            sDXFArray = Split(m_DXF_Header + m_DXF_Tables + m_DXF_Blocks + m_DXF_Entities + "EOF", "|") 'file into an array: each dxf line is an array element

            iFile = CShort(FreeFile())
            FileOpen(iFile, sDXFFile, OpenMode.Output)

            For iLoop = 0 To UBound(sDXFArray)
                PrintLine(iFile, sDXFArray(iLoop))
            Next

            FileClose(iFile)

        Catch ex As Exception
            ' iFile stays 0 until FreeFile has returned a number, so an error raised earlier than
            ' that skips the close.
            If iFile <> 0 Then FileClose(iFile)
            MessageBox.Show("Error writing the DXF." + vbNewLine +
                "Check if the DXF file is already in use.",
                "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a HEADER section that sets thirteen $ variables, from $ACADVER to $PSLTSCALE. Only
    ''' the maximum extents are required. Every other value has a default, such as version AC1009,
    ''' limits 0..100 and dimension style STANDARD. Calling it twice writes two HEADER sections,
    ''' because the buffer is appended to and not replaced.
    ''' </summary>
    Public Sub Header(ByVal rX_Extmax As Single,
                      ByVal rY_Extmax As Single,
                      ByVal rZ_Extmax As Single,
                      Optional ByVal sCADVersion As String = "AC1009",
                      Optional ByVal iAngDir As Integer = 1,
                      Optional ByVal rX_Insbase As Single = 0,
                      Optional ByVal rY_Insbase As Single = 0,
                      Optional ByVal rZ_Insbase As Single = 0,
                      Optional ByVal rX_Extmin As Single = 0,
                      Optional ByVal rY_Extmin As Single = 0,
                      Optional ByVal rZ_Extmin As Single = 0,
                      Optional ByVal rX_Limmin As Single = 0,
                      Optional ByVal rY_Limmin As Single = 0,
                      Optional ByVal rX_Limmax As Single = 100,
                      Optional ByVal rY_Limmax As Single = 100,
                      Optional ByVal iOrthomode As Short = 1,
                      Optional ByVal rDimScale As Single = 1,
                      Optional ByVal sDimStyle As String = "STANDARD",
                      Optional ByVal rFilletRadius As Single = 0,
                      Optional ByVal iPsltScale As Integer = 1)

        Dim sArray(13) As String

        ' Each piece ends with the group code of the next line: "  9" before the next variable
        ' name, "  0" before ENDSEC and "  0" after it. The next variable name therefore starts
        ' the following piece.
        sArray(0) = "  0|SECTION|  2|HEADER|  9"
        sArray(1) = "$ACADVER|  1|" + sCADVersion + "|  9"
        sArray(2) = "$INSBASE| 10|" & rX_Insbase & "| 20|" & rY_Insbase & "| 30|" & rZ_Insbase & "|  9"
        sArray(3) = "$EXTMIN| 10|  " & rX_Extmin & "| 20|  " & rY_Extmin & "| 30|  " & rZ_Extmin & "|  9"
        sArray(4) = "$EXTMAX| 10|" & rX_Extmax & "| 20|" & rY_Extmax & "| 30|" & rZ_Extmax & "|  9"

        ' $LIMMIN and $LIMMAX carry only X and Y (groups 10 and 20), unlike the three-coordinate
        ' extents and base point above.
        sArray(5) = "$LIMMIN| 10|" & rX_Limmin & "| 20|" & rY_Limmin & "|  9"
        sArray(6) = "$LIMMAX| 10|" & rX_Limmax & "| 20|" & rY_Limmax & "|  9"
        sArray(7) = "$ORTHOMODE| 70|     " & iOrthomode & "|  9"
        sArray(8) = "$ANGDIR| 70|     " & iAngDir & "|  9"
        sArray(9) = "$DIMSCALE| 40|" & rDimScale & "|  9"

        sArray(10) = "$DIMSTYLE|  2|" + sDimStyle + "|  9"
        sArray(11) = "$FILLETRAD| 40|" & rFilletRadius & "|  9"
        sArray(12) = "$PSLTSCALE| 70|     " & iPsltScale & "|  0"
        sArray(13) = "ENDSEC|  0"

        m_DXF_Header = m_DXF_Header + Join(sArray, "|")

    End Sub

    ''' <summary>
    ''' Opens the TABLES section. The leading "|" ends the header's final "  0" line. The fragment
    ''' ends with "  0" and no "|", which matches TableStart and VportTable, since both begin with
    ''' "|TABLE".
    ''' </summary>
    Public Sub TablesSectionStart()

        m_DXF_Tables = m_DXF_Tables + "|SECTION|  2|TABLES|  0"

    End Sub

    ''' <summary>
    ''' Closes the TABLES section with the "0" line that BLOCKS or ENTITIES expects. The leading "|"
    ''' pairs with ENDTAB fragments that end in "  0".
    ''' </summary>
    Public Sub TablesSectionEnd()

        m_DXF_Tables = m_DXF_Tables + "|ENDSEC|  0|"

    End Sub

    ''' <summary>
    ''' Starts the BLOCKS section. It begins without "|", so it relies on TablesSectionEnd (or a
    ''' header-only file) having ended its text correctly.
    ''' </summary>
    Public Sub BlocksSectionStart()

        m_DXF_Blocks = m_DXF_Blocks + "SECTION|  2|BLOCKS|  0|"

    End Sub

    Public Sub BlocksSectionEnd()

        m_DXF_Blocks = m_DXF_Blocks + "ENDSEC|  0|"

    End Sub

    ''' <summary>
    ''' Replaces the entities buffer instead of appending. Any entity drawn before this call is
    ''' discarded, so this must be the first call that touches the ENTITIES section.
    ''' </summary>
    Public Sub EntitiesSectionStart()

        m_DXF_Entities = "SECTION|  2|ENTITIES|  0|"

    End Sub

    ''' <summary>
    ''' Appends ENDSEC and the "0" line that comes before "EOF" in Save.
    ''' </summary>
    Public Sub EntitiesSectionEnd()

        m_DXF_Entities = m_DXF_Entities + "ENDSEC|  0|"

    End Sub

    ''' <summary>
    ''' Appends a complete VPORT table holding one entry named *ACTIVE. It writes its own TABLE
    ''' header (group 70 = 2) and its own ENDTAB, so it is not wrapped in TableStart/TableEnd. Each
    ''' group code and value pair goes into the buffer in a fixed order, from 10/20 (lower-left
    ''' corner) to 78.
    ''' </summary>
    Public Sub VportTable(Optional ByVal rXLL As Single = 0,
                          Optional ByVal rYLL As Single = 0,
                          Optional ByVal rXUR As Single = 1,
                          Optional ByVal rYUR As Single = 1,
                          Optional ByVal rXCP As Single = 50,
                          Optional ByVal rYCP As Single = 50,
                          Optional ByVal rXSnapBP As Single = 0,
                          Optional ByVal rYSnapBP As Single = 0,
                          Optional ByVal rXSnapSpc As Single = 1,
                          Optional ByVal rYSnapSpc As Single = 1,
                          Optional ByVal rXGridSpc As Single = 0,
                          Optional ByVal rYGridSpc As Single = 0,
                          Optional ByVal rXViewDir As Single = 0,
                          Optional ByVal rYViewDir As Single = 0,
                          Optional ByVal rZViewDir As Single = 1,
                          Optional ByVal rXTargetP As Single = 0,
                          Optional ByVal rYTargetP As Single = 0,
                          Optional ByVal rZTargetP As Single = 0,
                          Optional ByVal rViewHeight As Single = 100,
                          Optional ByVal rAspectRatio As Single = 1.55,
                          Optional ByVal rLensLength As Single = 50,
                          Optional ByVal rFrontClippingPlane As Single = 0,
                          Optional ByVal rBackClippingPlane As Single = 0,
                          Optional ByVal rRotationAngle As Single = 0,
                          Optional ByVal rTwistAngle As Single = 0,
                          Optional ByVal rViewMode As Single = 0,
                          Optional ByVal rCircleZoomPercent As Single = 100,
                          Optional ByVal rFastZoomSetting As Single = 1,
                          Optional ByVal rUCSICONSetting As Single = 1,
                          Optional ByVal iSnap As Short = 0,
                          Optional ByVal iGrid As Short = 0,
                          Optional ByVal iSnapStyle As Short = 0,
                          Optional ByVal iSnapIsopair As Short = 0)

        ' The leading "|" closes the preceding "  0" line from TablesSectionStart or TableEnd. The
        ' closing "  0|ENDTAB|  0" at the end leaves the buffer in the same "no trailing |" state.
        Dim sString As String = "|TABLE|  2|VPORT| 70|     2|  0|VPORT|  2|*ACTIVE| 70|     0| "

        sString = sString & "10|" & rXLL & "| 20|" & rYLL & "| "
        sString = sString & "11|" & rXUR & "| 21|" & rYUR & "| "
        sString = sString & "12|" & rXCP & "| 22|" & rYCP & "| "

        sString = sString & "13|" & rXSnapBP & "| 23|" & rYSnapBP & "| "
        sString = sString & "14|" & rXSnapSpc & "| 24|" & rYSnapSpc & "| "
        sString = sString & "15|" & rXGridSpc & "| 25|" & rYGridSpc & "| "

        sString = sString & "16|" & rXViewDir & "| 26|" & rYViewDir & "| 36|" & rZViewDir & "| "
        sString = sString & "17|" & rXTargetP & "| 27|" & rYTargetP & "| 37|" & rZTargetP & "| "

        sString = sString & "40|" & rViewHeight & "| 41|" & rAspectRatio & "| 42|" & rLensLength & "| "
        sString = sString & "43|" & rFrontClippingPlane & "| 44|" & rBackClippingPlane & "| "

        sString = sString & "50|" & rRotationAngle & "| 51|" & rTwistAngle & "| "
        sString = sString & "71|     " & rViewMode & "| 72|   " & rCircleZoomPercent & "| "
        sString = sString & "73|     " & rFastZoomSetting & "| 74|     " & rUCSICONSetting & "| "
        sString = sString & "75|     " & iSnap & "| 76|     " & iGrid & "| "
        sString = sString & "77|     " & iSnapStyle & "| 78|     " & iSnapIsopair & "|  0|ENDTAB|  0"

        m_DXF_Tables = m_DXF_Tables + sString

    End Sub

    ''' <summary>
    ''' Appends one LTYPE entry with a pattern of at most two elements. Inputs that fail validation
    ''' produce a message box and no output. The entry must sit between TableStart("LTYPE", n) and
    ''' TableEnd, because it writes no TABLE header.
    ''' </summary>
    Public Sub LtypeTable(Optional ByVal sLineTypeName As String = "CONTINUOUS",
                          Optional ByVal sDescription As String = "Solid Line",
                          Optional ByVal iElements As Short = 0,
                          Optional ByVal rPatternLength As Single = 0,
                          Optional ByVal rElement1Length As Single = 0,
                          Optional ByVal rElement2Length As Single = 0)

        Dim sString As String

        ' Rejects more than two elements. A negative count passes this check and is written as is.
        If iElements > 2 Then
            MessageBox.Show("LTYPE table." + vbNewLine +
                            "Number of linetype elements must be between 0 and 2.",
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' A patterned line type needs a positive total length. With the defaults (0 elements,
        ' length 0) this check is skipped.
        If iElements > 0 And rPatternLength <= 0 Then
            MessageBox.Show("LTYPE table." + vbNewLine +
                            "Number of linetype elements is " + iElements.ToString + "." + vbNewLine +
                            "Total pattern length must be greater than 0.",
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Exact floating-point comparison of the two absolute element lengths with the pattern
        ' length. For example, 0.5 and -0.25 with length 0.75 pass, and the defaults 0 + 0 = 0
        ' pass. Element 2 is counted even when iElements is 1, although it is then not written.
        If (Math.Abs(rElement1Length) + Math.Abs(rElement2Length)) <> rPatternLength Then
            MessageBox.Show("LTYPE table." + vbNewLine +
                            "Elements lengths do not sum to toal pattern length.",
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        sString = "LTYPE|  2|" + sLineTypeName +
                  "|  70|     0|  "

        sString = sString +
                  "3|" + sDescription +
                  "| 72|    65| 73|     " + CStr(iElements) +
                  "| 40|" + CStr(rPatternLength)

        ' Str puts a leading space before non-negative numbers, which Trim removes. Str also
        ' always uses "." as the decimal separator, unlike the "&" conversions elsewhere in this
        ' class.
        If iElements > 0 Then
            sString = sString +
                      "|49|" + Trim(Str(rElement1Length))
            If iElements = 2 Then
                sString = sString +
                          "|49|" + Trim(Str(rElement2Length))
            End If
        End If

        sString = sString +
                  "|0|"

        m_DXF_Tables = m_DXF_Tables + sString

    End Sub

    ''' <summary>
    ''' Appends one LAYER entry (group 2 name, 6 line type, optional 62 colour). It must sit inside
    ''' a LAYER table opened with TableStart.
    ''' </summary>
    Public Sub LayerTable(ByVal sLayerName As String,
                          Optional ByVal iColor As Short = -999,
                          Optional ByVal sLineType As String = "CONTINUOUS")

        Dim sString As String

        sString = "LAYER|  2|" + sLayerName +
                  "| 70|     0| "

        ' Layer "0" with no colour given is forced to colour 7, so that entry always gets a 62
        ' group. Other layers without a colour omit it.
        If Trim(sLayerName) = "0" And iColor = -999 Then iColor = 7

        If iColor <> -999 Then
            sString = sString + "62|  " + CStr(iColor) + " |"
        End If

        sString = sString + " 6|" + sLineType + "|0|"

        m_DXF_Tables = m_DXF_Tables + sString

    End Sub

    ''' <summary>
    ''' Opens a named table and writes iMaxEntries as its group 70 count. Only the five listed names
    ''' are accepted. Any other name shows a message box and writes nothing, so a following TableEnd
    ''' would produce an unmatched ENDTAB.
    ''' </summary>
    Public Sub TableStart(ByVal sTable As String, ByVal iMaxEntries As Short)
        If sTable <> "LTYPE" And sTable <> "LAYER" And sTable <> "VIEW" And sTable <> "VPORT" And sTable <> "DIMSTYLE" Then
            MessageBox.Show("Unknown table name: " + sTable + "." + vbNewLine +
                            "Known names are: DIMSTYLE, LTYPE, LAYER, VPORT, VIEW",
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The leading "|" ends the previous "  0" line. The trailing "|" lets entry fragments such
        ' as "LTYPE|..." start on a new line.
        m_DXF_Tables = m_DXF_Tables & "|TABLE|  2|" & sTable & "| 70| " & iMaxEntries & "|  0|"

    End Sub

    ''' <summary>
    ''' Ends a table opened by TableStart. The entry before it must end in "|", as the entry methods
    ''' do. The fragment leaves no trailing "|", which TableStart, VportTable and TablesSectionEnd
    ''' all expect.
    ''' </summary>
    Public Sub TableEnd()

        m_DXF_Tables = m_DXF_Tables + "ENDTAB|  0"

    End Sub

    ''' <summary>
    ''' Appends a VIEW entry with only a name and flags 0. It belongs inside a VIEW table opened
    ''' with TableStart.
    ''' </summary>
    Public Sub ViewTable(ByVal sViewName As String)

        Dim sString As String

        sString = "VIEW|  2|" + sViewName +
                  "| 70|     0|0|"

        m_DXF_Tables = m_DXF_Tables + sString

    End Sub

    ''' <summary>
    ''' Appends one DIMSTYLE entry inside a DIMSTYLE table. Groups 3 to 7 are written as empty
    ''' lines. The numeric settings follow as group code and value pairs: 40 to 48 and 140 to 147 as
    ''' reals, then 71 to 78 and 170 to 178 with integer-style padding. The Single parameters are
    ''' still written in their ordinary string form.
    ''' </summary>
    Public Sub DimstyleTable(Optional ByVal sDimStyleName As String = "STANDARD",
                             Optional ByVal rDimScale As Single = 1,
                             Optional ByVal rDimASZ As Single = 0.18,
                             Optional ByVal rDimEXO As Single = 0.0625,
                             Optional ByVal rDimDLI As Single = 0.38,
                             Optional ByVal rDimEXE As Single = 0.18,
                             Optional ByVal rDimRND As Single = 0,
                             Optional ByVal rDimDLE As Single = 0,
                             Optional ByVal rDimTP As Single = 0,
                             Optional ByVal rDimTM As Single = 0,
                             Optional ByVal rDimTXT As Single = 0.18,
                             Optional ByVal rDimCEN As Single = 0.09,
                             Optional ByVal rDimTSZ As Single = 0,
                             Optional ByVal rDimALTF As Single = 25.4,
                             Optional ByVal rDimLFAC As Single = 1,
                             Optional ByVal rDimTVP As Single = 0,
                             Optional ByVal rDimTFAC As Single = 1,
                             Optional ByVal rDimGAP As Single = 0.09,
                             Optional ByVal rDimTOL As Single = 0,
                             Optional ByVal rDimLIM As Single = 0,
                             Optional ByVal rDimTIH As Single = 1,
                             Optional ByVal rDimTOH As Single = 1,
                             Optional ByVal rDimSE1 As Single = 0,
                             Optional ByVal rDimSE2 As Single = 0,
                             Optional ByVal rDimTAD As Single = 0,
                             Optional ByVal rDimZIN As Single = 0,
                             Optional ByVal rDimALT As Single = 0,
                             Optional ByVal rDimALTD As Single = 2,
                             Optional ByVal rDimTOFL As Single = 0,
                             Optional ByVal rDimSAH As Single = 0,
                             Optional ByVal rDimTIX As Single = 0,
                             Optional ByVal rDimSOXD As Single = 0,
                             Optional ByVal rDimDLRD As Single = 0,
                             Optional ByVal rDimCLRE As Single = 0,
                             Optional ByVal rDimCLRT As Single = 0)

        Dim sString As String

        ' Each "||" produces an empty value line after group codes 3, 4, 5, 6 and 7.
        sString = "DIMSTYLE|  2|" + sDimStyleName +
                  "| 70|     0| " +
                  "3||" +
                  "  4||" +
                  "  5||" +
                  "  6||" +
                  "  7|| "

        sString = sString &
                  "40|" & rDimScale &
                  "| 41|" & rDimASZ &
                  "| 42|" & rDimEXO &
                  "|"

        sString = sString &
                  "43|" & rDimDLI &
                  "| 44|" & rDimEXE &
                  "| 45|" & rDimRND &
                  "| 46|" & rDimDLE &
                  "| 47|" & rDimTP &
                  "| 48|" & rDimTM &
                  "|"

        sString = sString &
                  "140|" & rDimTXT &
                  "|141|" & rDimCEN &
                  "|142|" & rDimTSZ &
                  "|143|" & rDimALTF &
                  "|144|" & rDimLFAC &
                  "|"

        sString = sString &
                  "145|" & rDimTVP &
                  "|146|" & rDimTFAC &
                  "|147|" & rDimGAP &
                  "| 71|     " & rDimTOL &
                  "| 72|     " & rDimLIM &
                  "| 73|     " & rDimTIH &
                  "| 74|     " & rDimTOH &
                  "| 75|     " & rDimSE1 &
                  "| 76|     " & rDimSE2 &
                  "|"

        sString = sString &
                  "77|     " & rDimTAD &
                  "| 78|     " & rDimZIN &
                  "|170|     " & rDimALT &
                  "|171|     " & rDimALTD &
                  "|172|     " & rDimTOFL &
                  "|173|     " & rDimSAH &
                  "|174|     " & rDimTIX &
                  "|175|     " & rDimSOXD &
                  "|"

        sString = sString &
                  "176|     " & rDimDLRD &
                  "|177|     " & rDimCLRE &
                  "|178|     " & rDimCLRT &
                  "|0|"

        m_DXF_Tables = m_DXF_Tables + sString

    End Sub

    ''' <summary>
    ''' Appends a BLOCK definition followed immediately by ENDBLK, so the block holds no entities.
    ''' Groups 2 and 3 both carry sBlockName, group 10/20/30 is the base point, and group 70 is
    ''' iBlockType. It must be called between BlocksSectionStart and BlocksSectionEnd.
    ''' </summary>
    Public Sub Block(ByVal sBlockName As String,
                     Optional ByVal sLayerName As String = "0",
                     Optional ByVal iBlockType As Short = 1,
                     Optional ByVal rX As Single = 0,
                     Optional ByVal rY As Single = 0,
                     Optional ByVal rZ As Single = 0)

        m_DXF_Blocks = m_DXF_Blocks &
            "BLOCK|  8|" & sLayerName &
            "|  2|" & sBlockName & "|70|     " &
            iBlockType & "| 10|" &
            rX & "| 20|" & rY & "| 30|" &
            rZ & "|  3|" & sBlockName &
            "|  1||0|ENDBLK|  8|" &
            sLayerName & "|0|"

    End Sub

End Class
