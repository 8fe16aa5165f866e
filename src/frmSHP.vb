' Collects the settings for exporting a wind rose as a shapefile, validates them, stores them in
' the shared SHPSettings structure and passes them to a clsSHP instance that writes the file. The
' clsSHP instance also receives the current plot's speed ranges, colours, calms and joint
' occurrences. On load, FillForm copies SHPSettings into the controls, and the two check boxes
' switch which coordinate boxes are usable through SetCoordinatesObjects and SetLonLatCoords.
' Pressing OK runs bCheckInput, AssignValues, the existing-file check and then PlotSHP, stopping
' at the first step that fails. Field errors are marked through one ErrorProvider, while
' exceptions are reported with IssueErrorMessage.
Option Strict Off
Option Explicit On
Friend Class frmSHP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by bCheckInput for every field error. It is cleared only on load and at the start of
    ''' each OK press, so marks from a failed attempt stay visible until the user presses OK again.
    ''' </summary>
    Dim errPrv As New ErrorProvider
    ''' <summary>
    ''' Written by PlotSHP, which reports its own exceptions instead of rethrowing them. btnOk_Click
    ''' reads this flag to decide whether to announce success and close the form.
    ''' </summary>
    Private bPlotFailed As Boolean
    Private Sub frmSHP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' The controls are filled before the ErrorProvider is configured, and clearing it here
        ' means the form opens with no error marks.
        FillForm()
        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()

    End Sub
    ''' <summary>
    ''' Copies the stored SHPSettings into the controls. If any step throws, the error is reported
    ''' with IssueErrorMessage and the controls after that point keep whatever they held before.
    ''' </summary>
    Public Sub FillForm()

        Try
            ' first line
            Dim obj As System.Windows.Forms.TextBox = txtSHPFile
            DisableTxt(obj)
            txtSHPFile = obj
            txtSHPFile.Text = SHPSettings.sFile
            ' Setting Checked raises chkMetric_CheckedChanged when the value actually changes,
            ' which calls SetCoordinatesObjects with chkDegDec's current state. The explicit call
            ' below repeats it with the stored flags, so the layout matches the settings whether
            ' or not the event fired.
            chkMetric.Checked = SHPSettings.bMetric
            ' set visibility of both metric and long - lat coordinates of wind rose center
            SetCoordinatesObjects(SHPSettings.bMetric, SHPSettings.bLLDecimal)
            ' text fields for metric
            If SHPSettings.bMetric Then
                txtXCentre.Text = SHPSettings.dXCentre.ToString
                txtYCentre.Text = SHPSettings.dYCentre.ToString
            Else ' text fields for long-lat
                txtLatitude.Text = SHPSettings.dLatitude.ToString
                txtLongitude.Text = SHPSettings.dLongitude.ToString

                txtLatDeg.Text = SHPSettings.dLatDeg.ToString
                txtLatMin.Text = SHPSettings.dLatMin.ToString
                txtLatSec.Text = SHPSettings.dLatSec.ToString

                txtLonDeg.Text = SHPSettings.dLonDeg.ToString
                txtLonMin.Text = SHPSettings.dLonMin.ToString
                txtLonSec.Text = SHPSettings.dLonSec.ToString
            End If

            ' The radius is stored as Double but narrowed to Single before FillTextField writes
            ' it.
            FillTextField(txtMaxRadius, CSng(SHPSettings.dMaxRadius))
            ' chkDegDec is set after the coordinates are filled. Both its CheckedChanged handler
            ' and the following call run SetLonLatCoords, which enables either the decimal or the
            ' degree-minute-second boxes.
            chkDegDec.Checked = SHPSettings.bLLDecimal
            SetLonLatCoords(SHPSettings.bLLDecimal)
            chkOverwrite.Checked = SHPSettings.bOverwrite


        Catch ex As Exception
            IssueErrorMessage("Error initialising SHP form." + vbCrLf + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Closes without calling AssignValues, so anything typed since load is not written to
    ''' SHPSettings.
    ''' </summary>
    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the export in a fixed order: validation, copying the controls into SHPSettings, the
    ''' existing-file check, then PlotSHP. SHPSettings is updated before the file check, so the
    ''' typed values are kept in the settings even when an existing file stops the export.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        errPrv.Clear()
        Try
            ' bCheckInput parses numbers with CSng, so non-numeric text throws and ends up in the
            ' Catch below instead of returning False.
            If Not bCheckInput() Then Exit Sub

            ' assign variables to public variables
            AssignValues()
            ' check the file
            If IO.File.Exists(SHPSettings.sFile) Then
                ' Only the .shp path is tested for existence, so companion files left without a
                ' .shp do not reach this branch.
                If chkOverwrite.Checked Then
                    ' The companion files are named by changing the extension of the path, e.g. rose.shp
                    ' gives rose.shx, rose.dbf and rose.prj. All four are deleted so no stale part
                    ' of the old shapefile remains next to the new one.
                    Dim sFileShx As String = SHPSettings.sFile
                    sFileShx = IO.Path.ChangeExtension(sFileShx, ".shx")
                    Dim sFileDbf As String = SHPSettings.sFile
                    sFileDbf = IO.Path.ChangeExtension(sFileDbf, ".dbf")
                    Dim sFilePrj As String = IO.Path.ChangeExtension(SHPSettings.sFile, ".prj")
                    DeleteFile(SHPSettings.sFile)
                    DeleteFile(sFileShx)
                    DeleteFile(sFileDbf)
                    DeleteFile(sFilePrj)
                Else
                    ' Without the overwrite box the export stops and the existing files are left
                    ' untouched.
                    MessageBox.Show("File " + SHPSettings.sFile + " already exists." + vbCrLf + "Select the " +
                                    "overwrite checkbox to overwrite it.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            ' plot the SHP file
            PlotSHP()
            ' PlotSHP has already shown its own error message, so returning here keeps the form
            ' open for another attempt.
            If bPlotFailed Then Exit Sub

            MessageBox.Show("The shapefile has been produced." + vbCrLf + SHPSettings.sFile,
                            "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.Close()

        Catch ex As Exception
            ' Restores the normal cursor before the error box appears, in case a wait cursor is
            ' still showing.
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error creating SHP file" + vbCrLf + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the path box from a save dialog limited to *.shp. Cancelling, or getting back a blank
    ''' name, leaves the current path unchanged. Whether the chosen file already exists is handled
    ''' later in btnOk_Click.
    ''' </summary>
    Private Sub btnSHPFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSHPFile.Click

        Dim sFile As String = String.Empty

        Dim fD As New SaveFileDialog
        fD.Filter = "Shapefiles (*.shp)|*.shp"

        If fD.ShowDialog(Me) = DialogResult.OK Then
            sFile = fD.FileName
        Else
            fD = Nothing
            Exit Sub
        End If
        fD = Nothing
        If Trim(sFile) = String.Empty Then Exit Sub
        txtSHPFile.Text = sFile

    End Sub


    ''' <summary>
    ''' Every KeyPress handler below follows the same pattern. The character code is passed to
    ''' AccettaSoloNumeri, which may change it, and the resulting code is written back as the typed
    ''' character. A code of 0 marks the key as handled, so the box ignores it.
    ''' </summary>
    Private Sub txtLatitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatitude.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatitude, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtLongitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLongitude.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLongitude, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The two Boolean arguments differ by box. Decimal latitude, decimal longitude and the centre
    ''' coordinates pass True, True. Degree boxes pass True, False, minute boxes pass False, False,
    ''' and seconds boxes and the radius pass False, True.
    ''' </summary>
    Private Sub txtLatDeg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatDeg.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatDeg, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLatMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatMin, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLatSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatSec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatSec, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtLonDeg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonDeg.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonDeg, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLonMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonMin, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLonSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonSec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonSec, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same flag pair as the seconds boxes. Zero or negative radii are rejected separately
    ''' by bCheckInput.
    ''' </summary>
    Private Sub txtMaxRadius_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRadius.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtMaxRadius, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The centre coordinates take the same flags as the decimal latitude and longitude boxes.
    ''' </summary>
    Private Sub txtXCentre_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtXCentre.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtXCentre, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtYCentre_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYCentre.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtYCentre, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks every invalid field through errPrv instead of stopping at the first one, and returns
    ''' True only when no check assigned sMessage. Only the boxes for the active mode are checked,
    ''' so disabled boxes may hold blank or out-of-range values. Example: latitude 95 in decimal
    ''' mode fails the [-90,90] test, marks txtLatitude and makes the result False.
    ''' </summary>
    Function bCheckInput() As Boolean

        Dim sMessage As String = Nothing

        ' check if centre coordinates have been specified accordingly to the settings
        If chkMetric.Checked Then
            If Trim(txtXCentre.Text) = String.Empty Then
                sMessage = "Insert the X coordinate of centre (m)."
                errPrv.SetError(txtXCentre, sMessage)
            End If
            If Trim(txtYCentre.Text) = String.Empty Then
                sMessage = "Insert the Y coordinate of centre (m)."
                errPrv.SetError(txtYCentre, sMessage)
            End If
        Else
            ' In decimal mode only the two decimal boxes are checked; AssignValues fills the
            ' degree-minute-second boxes from them afterwards.
            If chkDegDec.Checked Then
                If txtLatitude.Text.Trim = String.Empty Then
                    sMessage = "Insert the latitude as decimal number [-90,+90]." + vbCrLf +
                                "Positive values are for the Northern hemisphere."
                    errPrv.SetError(txtLatitude, sMessage)
                Else
                    Dim val As Single = CSng(txtLatitude.Text)
                    If val < -90 Or val > 90 Then
                        sMessage = "Insert the latitude as decimal number [-90,+90]." + vbCrLf +
                                    "Positive values are for the Northern hemisphere."
                        errPrv.SetError(txtLatitude, sMessage)
                    End If
                End If
                If txtLongitude.Text.Trim = String.Empty Then
                    sMessage = "Insert the longitude as decimal number [-180,+180]." + vbCrLf +
                                "Positive values are for the East."
                    errPrv.SetError(txtLongitude, sMessage)
                Else
                    Dim val As Single = CSng(txtLongitude.Text)
                    If val < -180 Or val > 180 Then
                        sMessage = "Insert the longitude as decimal number [-180,+180]." + vbCrLf +
                                    "Positive values are for the East."
                        errPrv.SetError(txtLongitude, sMessage)
                    End If
                End If
            Else ' deg, min, sec
                If txtLatDeg.Text.Trim = String.Empty Then
                    sMessage = "Insert the degrees of latitude [-90,+90]." + vbCrLf +
                                "Positive values are for the Northern hemisphere."
                    errPrv.SetError(txtLatDeg, sMessage)
                Else
                    Dim val As Single = CSng(txtLatDeg.Text)
                    ' Each part is checked against its own range only; no check combines degrees,
                    ' minutes and seconds into a single angle.
                    If val < -90 Or val > 90 Then
                        sMessage = "Insert the degrees of latitude [-90,+90]." + vbCrLf +
                                    "Positive values are for the Northern hemisphere."
                        errPrv.SetError(txtLatDeg, sMessage)
                    End If
                End If
                If txtLatMin.Text.Trim = String.Empty Then
                    sMessage = "Insert the minutes of latitude [0,60]."
                    errPrv.SetError(txtLatMin, sMessage)
                Else
                    Dim val As Single = CSng(txtLatMin.Text)
                    If val < 0 Or val > 60 Then
                        sMessage = "Insert the minutes of latitude [0,60]."
                        errPrv.SetError(txtLatMin, sMessage)
                    End If
                End If
                If txtLatSec.Text.Trim = String.Empty Then
                    sMessage = "Insert the seconds of latitude [0,60]."
                    errPrv.SetError(txtLatSec, sMessage)
                Else
                    Dim val As Single = CSng(txtLatSec.Text)
                    If val < 0 Or val > 60 Then
                        sMessage = "Insert the seconds of latitude [0,60]."
                        errPrv.SetError(txtLatSec, sMessage)
                    End If
                End If

                If txtLonDeg.Text.Trim = String.Empty Then
                    sMessage = "Insert the degrees of longitude [-180,+180]." + vbCrLf +
                                "Positive values are for the East."
                    errPrv.SetError(txtLonDeg, sMessage)
                Else
                    Dim val As Single = CSng(txtLonDeg.Text)
                    If val < -180 Or val > 180 Then
                        sMessage = "Insert the degrees of longitude [-180,+180]." + vbCrLf +
                                    "Positive values are for the East."
                        errPrv.SetError(txtLonDeg, sMessage)
                    End If
                End If
                If txtLonMin.Text.Trim = String.Empty Then
                    sMessage = "Insert the minutes of longitude [0,60]."
                    errPrv.SetError(txtLonMin, sMessage)
                Else
                    Dim val As Single = CSng(txtLonMin.Text)
                    If val < 0 Or val > 60 Then
                        sMessage = "Insert the minutes of longitude [0,60]."
                        errPrv.SetError(txtLonMin, sMessage)
                    End If
                End If
                If txtLonSec.Text.Trim = String.Empty Then
                    sMessage = "Insert the seconds of longitude [0,60]."
                    errPrv.SetError(txtLonSec, sMessage)
                Else
                    Dim val As Single = CSng(txtLonSec.Text)
                    If val < 0 Or val > 60 Then
                        sMessage = "Insert the seconds of longitude [0,60]."
                        errPrv.SetError(txtLonSec, sMessage)
                    End If
                End If
            End If
        End If

        ' check the maximum radius
        If txtMaxRadius.Text.Trim = String.Empty Then
            sMessage = "Insert a positive value in metres." + vbCrLf +
                        "It is used to scale the plot in the real world."
            errPrv.SetError(txtMaxRadius, sMessage)
        Else
            ' The test is <= 0, so zero is rejected as well as negative values.
            If CSng(txtMaxRadius.Text) <= 0 Then
                sMessage = "Insert a positive value."
                errPrv.SetError(txtMaxRadius, sMessage)
            End If
        End If

        ' Only blankness is checked here; whether the path already exists is tested in
        ' btnOk_Click.
        If txtSHPFile.Text.Trim = String.Empty Then
            sMessage = "Specify the name of the SHP file to be produced."
            errPrv.SetError(txtSHPFile, sMessage)
        End If

        ' sMessage starts as Nothing and is set by any failed check, so it serves as the pass/fail
        ' flag. Its text is simply the last error found and is not shown from here.
        Return sMessage Is Nothing

    End Function
    ''' <summary>
    ''' Copies the validated controls into SHPSettings and keeps the decimal and
    ''' degree-minute-second forms of the centre in step by writing the converted form back into the
    ''' other boxes. In metric mode the geographic fields of SHPSettings keep their earlier values.
    ''' CDbl throws on a blank box, so this relies on bCheckInput having passed first.
    ''' </summary>
    Private Sub AssignValues()

        SHPSettings.bMetric = chkMetric.Checked
        SHPSettings.bLLDecimal = chkDegDec.Checked
        SHPSettings.bOverwrite = chkOverwrite.Checked

        If chkMetric.Checked Then
            SHPSettings.dXCentre = CDbl(txtXCentre.Text)
            SHPSettings.dYCentre = CDbl(txtYCentre.Text)
        Else

            If chkDegDec.Checked Then

                SHPSettings.dLatitude = CDbl(txtLatitude.Text)
                SHPSettings.dLongitude = CDbl(txtLongitude.Text)

                Dim ValArray() As String

                ' sDegDec2DegMinSec returns one string with its parts separated by #. Indexes 0, 1
                ' and 2 are read as degrees, minutes and seconds, so the result must split into at
                ' least three parts.
                ValArray = Split(sDegDec2DegMinSec(SHPSettings.dLongitude), "#")
                txtLonDeg.Text = ValArray(0).ToString
                txtLonMin.Text = ValArray(1).ToString
                txtLonSec.Text = ValArray(2).ToString

                ' The settings are parsed back from the text just written, so SHPSettings holds
                ' exactly what the boxes show.
                SHPSettings.dLonDeg = CDbl(txtLonDeg.Text)
                SHPSettings.dLonMin = CDbl(txtLonMin.Text)
                SHPSettings.dLonSec = CDbl(txtLonSec.Text)

                ValArray = Split(sDegDec2DegMinSec(SHPSettings.dLatitude), "#")
                txtLatDeg.Text = ValArray(0).ToString
                txtLatMin.Text = ValArray(1).ToString
                txtLatSec.Text = ValArray(2).ToString

                SHPSettings.dLatDeg = CDbl(txtLatDeg.Text)
                SHPSettings.dLatMin = CDbl(txtLatMin.Text)
                SHPSettings.dLatSec = CDbl(txtLatSec.Text)

            Else

                ' assign values typed by the user
                SHPSettings.dLatDeg = CDbl(txtLatDeg.Text)
                SHPSettings.dLatMin = CDbl(txtLatMin.Text)
                SHPSettings.dLatSec = CDbl(txtLatSec.Text)

                SHPSettings.dLonDeg = CDbl(txtLonDeg.Text)
                SHPSettings.dLonMin = CDbl(txtLonMin.Text)
                SHPSettings.dLonSec = CDbl(txtLonSec.Text)

                ' convert them to decimal and assign values
                SHPSettings.dLongitude = dDegMinSec2DegDec(SHPSettings.dLonDeg, SHPSettings.dLonMin, SHPSettings.dLonSec)
                SHPSettings.dLatitude = dDegMinSec2DegDec(SHPSettings.dLatDeg, SHPSettings.dLatMin, SHPSettings.dLatSec)

                ' Writing the decimal result back means the user can switch chkDegDec later
                ' without retyping. ToString and CDbl both use the current culture, so the text
                ' round-trips.
                txtLongitude.Text = SHPSettings.dLongitude.ToString
                txtLatitude.Text = SHPSettings.dLatitude.ToString

            End If

        End If

        ' The radius and path are stored in every mode, after the centre values.
        SHPSettings.dMaxRadius = CDbl(txtMaxRadius.Text)
        SHPSettings.sFile = txtSHPFile.Text


    End Sub

    ''' <summary>
    ''' Builds a clsSHP from the global plot state and SHPSettings, then computes the radii and
    ''' writes the wind rose. Exceptions are caught here, reported and recorded in bPlotFailed
    ''' instead of being rethrown, so callers have to check that flag.
    ''' </summary>
    Public Sub PlotSHP()

        Dim CircularFenceSHP As New clsSHP
        bPlotFailed = False

        Try

            Cursor.Current = Cursors.WaitCursor

            Dim Dummy(iIntervals - 1, Plot.iDirections - 1) As Double
            Dim PieDummy(iIntervals - 1, Plot.iDirections - 1) As Single

            Dim RangeDummyLow(iIntervals - 1) As Single
            Dim RangeDummyUp(iIntervals - 1) As Single
            Dim PlotColorsDummy(iIntervals - 1) As RGB_Tern_str

            ' fill low and upper limits of each speed class and set the color of each class
            For k As Integer = 0 To iIntervals - 1
                RangeDummyLow(k) = Ranges(k).InitialValue
                RangeDummyUp(k) = Ranges(k).FinalValue
                PlotColorsDummy(k) = Ranges(k).FillColor
            Next k
            ' assign values
            CircularFenceSHP.WSLower = RangeDummyLow
            CircularFenceSHP.WSUpper = RangeDummyUp
            CircularFenceSHP.WindColors = PlotColorsDummy

            ' center coordinates and radiuses
            CircularFenceSHP.CentreMetric = SHPSettings.bMetric
            ' CentreLat and CentreLon carry either metric or geographic values, depending on
            ' CentreMetric. In metric mode Y goes into CentreLat and X into CentreLon.
            If SHPSettings.bMetric Then
                CircularFenceSHP.CentreLat = SHPSettings.dYCentre
                CircularFenceSHP.CentreLon = SHPSettings.dXCentre
            Else
                CircularFenceSHP.CentreLat = SHPSettings.dLatitude
                CircularFenceSHP.CentreLon = SHPSettings.dLongitude
            End If

            CircularFenceSHP.MaxRadiusM = SHPSettings.dMaxRadius
            CircularFenceSHP.SHPFile = SHPSettings.sFile
            CircularFenceSHP.LegendCaptions = LegendaPlot.Caption
            CircularFenceSHP.Directions = Plot.iDirections
            CircularFenceSHP.Speeds = iIntervals
            CircularFenceSHP.CalmsNumber = Calms.iNumber
            CircularFenceSHP.CalmsCircle = Calms.bCircle
            ' CShort of a Boolean gives -1 for True and 0 for False, so RoseType receives one of
            ' those two values.
            CircularFenceSHP.RoseType = CShort(Plot.bNoSpaces)
            ' Every property is set before GetRadiuses runs below, and GetRadiuses runs before the
            ' plot call.
            CircularFenceSHP.JointOccurrencies = rCombinedEvents


            ' get the radii for circular fence
            CircularFenceSHP.GetRadiuses()

            ' plot SHP wind rose
            If Plot.Type = Ptype.WindRose Then
                ' Only the WindRose plot type writes a file. For any other type no plotting method
                ' runs, and PlotSHP returns with bPlotFailed still False.
                CircularFenceSHP.PlotWindRose_NEW()
            End If

            Cursor.Current = Cursors.Default

            If CircularFenceSHP IsNot Nothing Then
                CircularFenceSHP = Nothing
            End If


        Catch ex As Exception

            Cursor.Current = Cursors.Default
            ' Set before the message, so btnOk_Click returns without showing its success message.
            bPlotFailed = True
            IssueErrorMessage("Error creating the shapefile." + vbCrLf + ex.Message)
            If CircularFenceSHP IsNot Nothing Then
                CircularFenceSHP = Nothing
            End If

        End Try

    End Sub


    ''' <summary>
    ''' Changing the metric box re-applies both flags, so leaving metric mode restores the latitude
    ''' and longitude boxes chosen by chkDegDec.
    ''' </summary>
    Private Sub chkMetric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMetric.CheckedChanged
        SetCoordinatesObjects(chkMetric.Checked, chkDegDec.Checked)
    End Sub

    Private Sub chkDegDec_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDegDec.CheckedChanged
        SetLonLatCoords(chkDegDec.Checked)
    End Sub
    ''' <summary>
    ''' Enables exactly one of the two geographic input forms, either the two decimal boxes or the
    ''' six degree-minute-second boxes, and disables the other.
    ''' </summary>
    Private Sub SetLonLatCoords(ByVal bDegDec As Boolean)

        If bDegDec Then
            EnableTxt(txtLatitude)
            EnableTxt(txtLongitude)

            DisableTxt(txtLatDeg)
            DisableTxt(txtLatMin)
            DisableTxt(txtLatSec)

            DisableTxt(txtLonDeg)
            DisableTxt(txtLonMin)
            DisableTxt(txtLonSec)
        Else
            DisableTxt(txtLatitude)
            DisableTxt(txtLongitude)

            EnableTxt(txtLatDeg)
            EnableTxt(txtLatMin)
            EnableTxt(txtLatSec)

            EnableTxt(txtLonDeg)
            EnableTxt(txtLonMin)
            EnableTxt(txtLonSec)
        End If

    End Sub
    ''' <summary>
    ''' In metric mode, turns on the metric frame and the centre boxes and turns off the geographic
    ''' frame, chkDegDec and all eight latitude and longitude boxes. Otherwise it disables the
    ''' centre boxes and lets SetLonLatCoords choose which latitude and longitude boxes to enable.
    ''' </summary>
    Private Sub SetCoordinatesObjects(ByVal bMetric As Boolean, ByVal bDegDec As Boolean)

        ' metric stuff
        frameMetric.Enabled = bMetric
        frameLonLat.Enabled = Not bMetric
        chkDegDec.Enabled = Not bMetric
        If bMetric Then
            EnableTxt(txtXCentre)
            EnableTxt(txtYCentre)

            DisableTxt(txtLatDeg)
            DisableTxt(txtLatMin)
            DisableTxt(txtLatSec)

            DisableTxt(txtLonDeg)
            DisableTxt(txtLonMin)
            DisableTxt(txtLonSec)

            DisableTxt(txtLatitude)
            DisableTxt(txtLongitude)

        Else
            DisableTxt(txtXCentre)
            DisableTxt(txtYCentre)

            SetLonLatCoords(bDegDec)

        End If

    End Sub

End Class
