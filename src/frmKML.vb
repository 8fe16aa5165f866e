' Collects the settings for exporting a wind rose as a KML file and then writes the file. The
' settings are the centre point (as decimal latitude and longitude, degrees-minutes-seconds, or
' UTM northing, easting and zone), the camera range, heading and tilt, the rose size, height and
' styling, and an optional bitmap legend. On load, FillForm copies the shared KMLSettings
' structure into the controls, and CoordinatesActions enables only the boxes that the chosen
' coordinate mode reads. OK runs bCheckInput, then AssignVariables to copy the controls back into
' KMLSettings, then PrepareLegend if a legend is wanted, then PlotKML, which hands everything to
' clsKML. PrepareLegend must come before PlotKML because it sets sLegendName, which PlotKML passes
' on as the legend URL.
Imports System.IO

Friend Class frmKML
    ''' <summary>
    ''' Marks each invalid box with its own message. It is cleared on load and at the start of every
    ''' OK click, so only the marks from the latest check stay visible.
    ''' </summary>
    Private errPrv As New ErrorProvider
    ''' <summary>
    ''' Bare file name of the legend bitmap, with no folder, set by PrepareLegend and read by
    ''' PlotKML. It stays Nothing until a legend has been prepared.
    ''' </summary>
    Private sLegendName As String
    ''' <summary>
    ''' Last path accepted in the save dialog. It is used only to fill txtKMLFile, and it is that
    ''' box, not this field, that AssignVariables stores in KMLSettings.sFile.
    ''' </summary>
    Private sFKML As String
    Private Sub frmKML_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try


            Dim ToolTip1 As New ToolTip
            ToolTip1.SetToolTip(btnOk, "Create KML and exit")
            ToolTip1.SetToolTip(btnExit, "Exit without creating KML")
            ToolTip1.SetToolTip(btnKMLFile, "Specify a KML file")

            ToolTip1.Active = True

            ' FillForm runs before the error provider is configured, so any exception it throws is
            ' reported by the handler below and leaves the form open with whatever it had filled
            ' so far.
            FillForm()

            ' With blinking turned off, the error icons stay steady next to the boxes until the
            ' next Clear.
            errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
            errPrv.Clear()

        Catch ex As Exception
            IssueErrorMessage("Error initialising KML form." & vbCrLf & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every stored KMLSettings value into its control. It can be called again at any time
    ''' to reset the form to the stored settings.
    ''' </summary>
    Public Sub FillForm()
        ' A Byte is enough here because the loop only counts UTM zones 1 to 60.
        Dim i As Byte

        cmbUTMZone.Items.Clear()
        For i = 1 To 60
            cmbUTMZone.Items.Add(i)
        Next
        ' Zone 30 is only a starting value. It is replaced by the stored zone below, and only when
        ' the stored mode is UTM.
        cmbUTMZone.Text = "30"
        ' When bEPW is set, lon/lat mode is forced and written back into KMLSettings. The decimal
        ' boxes then take their text from EPW_Header instead of from the stored numbers.
        If bEPW Then KMLSettings.bUseLonLat = True
        chkLonLatUTM.Checked = KMLSettings.bUseLonLat
        If KMLSettings.bUseLonLat Then
            If bEPW Then
                txtLatitude.Text = EPW_Header.sLatitude
                txtLongitude.Text = EPW_Header.sLongitude
            Else
                txtLatitude.Text = KMLSettings.dLatitude.ToString
                txtLongitude.Text = KMLSettings.dLongitude.ToString
            End If

            ' Both the degree-minute-second boxes and the decimal boxes are filled, whichever
            ' format is selected. The selection only decides which set is enabled and which set
            ' AssignVariables reads.
            txtLatDeg.Text = Trim(KMLSettings.dLatDeg.ToString)
            txtLatMin.Text = Trim(KMLSettings.dLatMin.ToString)
            txtLatSec.Text = Trim(KMLSettings.dLatSec.ToString)

            txtLonDeg.Text = Trim(KMLSettings.dLonDeg.ToString)
            txtLonMin.Text = Trim(KMLSettings.dLonMin.ToString)
            txtLonSec.Text = Trim(KMLSettings.dLonSec.ToString)
        Else
            ' In UTM mode the latitude and longitude boxes are left untouched, and only the UTM
            ' fields are restored.
            txtNorthing.Text = KMLSettings.dNorthing.ToString
            txtEasting.Text = KMLSettings.dEasting.ToString
            cmbUTMZone.Text = KMLSettings.iUTMZone.ToString
            chkSouthernHemisphere.Checked = KMLSettings.bSouthernHemisphere
        End If
        ' The path box is filled only by code, here and in btnKMLFile_Click. The user changes it
        ' only through the save dialog.
        DisableTxt(txtKMLFile)
        txtKMLFile.Text = KMLSettings.sFile

        FillTextField(txtRange, KMLSettings.dRange)
        FillTextField(txtHeading, KMLSettings.dHeading)
        FillTextField(txtTilt, KMLSettings.dTilt)
        FillTextField(txtLineWidth, KMLSettings.iLineWidth)
        FillTextField(txtOpacity, KMLSettings.iOpacity)

        FillTextField(txtMaxRadius, KMLSettings.dMaxRadius)
        FillTextField(txtMinHeight, KMLSettings.dMinHeight)
        FillTextField(txtMaxHeight, KMLSettings.dMaxHeight)


        ' Only the R, G and B channels are copied. FromArgb with three arguments gives a fully
        ' opaque colour, and AssignVariables later reads back only these three channels.
        btnLineColor.BackColor = Color.FromArgb(KMLSettings.LineColor.R, KMLSettings.LineColor.G, KMLSettings.LineColor.B)

        btnLegendBackColor.BackColor = Color.FromArgb(KMLSettings.BackColor.R, KMLSettings.BackColor.G, KMLSettings.BackColor.B)


        chkConstantHeight.Checked = KMLSettings.bConstantHeight
        chkDegDec.Checked = KMLSettings.bLLDecimal

        ' Setting Checked on chkLonLatUTM and chkDegDec above may already have fired their
        ' CheckedChanged handlers, but only if a value actually changed, and
        ' chkDegDec_CheckedChanged ignores the coordinate mode. This explicit call reapplies the
        ' enabling from the two stored flags, so the final state is correct in every case.
        CoordinatesActions(KMLSettings.bUseLonLat, KMLSettings.bLLDecimal)


        chkLegend.Checked = KMLSettings.bCreateLegend
        btnLegendPosition.Enabled = KMLSettings.bCreateLegend
        ' The legend X and Y boxes are not typed into on this form. Their values come from
        ' KMLSettings.rXOve and rYOve.
        DisableTxt(txtLegendX)
        DisableTxt(txtLegendY)
        txtLegendX.Text = KMLSettings.rXOve
        txtLegendY.Text = KMLSettings.rYOve


        ' The combined flags are tested first because they would also satisfy the single tests. If
        ' both flags are False, none of the three options is set here.
        If (KMLSettings.bFill And KMLSettings.bOutline) Then
            optFillAndOutline.Checked = True
        ElseIf KMLSettings.bFill Then
            optFill.Checked = True
        ElseIf KMLSettings.bOutline Then
            optOutline.Checked = True
        End If
    End Sub


    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, the current path stays in the box unchanged.
    ''' </summary>
    Private Sub btnKMLFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnKMLFile.Click

        Dim dlg As New SaveFileDialog With {
            .Filter = "KML files (*.kml)|*.kml"
        }
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            sFKML = dlg.FileName
        Else
            dlg = Nothing
            Exit Sub
        End If
        dlg = Nothing
        ' A blank result never overwrites the existing path.
        If Trim(sFKML) <> String.Empty Then txtKMLFile.Text = sFKML
    End Sub


    Private Sub btnLineColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLineColor.Click
        PickColor(btnLineColor)
    End Sub

    ''' <summary>
    ''' OK runs four steps in order: validate, store the controls into KMLSettings, build the
    ''' legend, write the KML. Nothing past validation runs if any box is marked.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Dim bOk As Boolean = False
        errPrv.Clear()
        If bCheckInput() Then
            AssignVariables()
            ' If building the legend fails, the error is reported but PlotKML still runs, with
            ' sLegendName as it was left.
            If KMLSettings.bCreateLegend Then PrepareLegend()
            ' PlotKML sets bOk through its ByRef parameter. bOk stays False if the export threw,
            ' and then the offer to open the file is skipped.
            PlotKML(bOk)
            If bOk Then
                If MessageBox.Show("Plot correctly exported." & vbCrLf & "Do you want to open it?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Try
                        OpenDocument(KMLSettings.sFile)
                    Catch ex As Exception
                        IssueErrorMessage("Unable to open the file in Google Earth." & vbCrLf & ex.Message)
                    End Try
                End If
            End If
            ' Once validation has passed, the form closes whether or not the export succeeded.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when no check below assigned sMsg. sMsg serves only as a flag: each
    ''' failing field gets its own message through errPrv, and a later failure overwrites sMsg. Each
    ''' Dim D As Single = ...Text is an implicit conversion. Outside the height boxes, text that is
    ''' not a number throws here instead of marking the field, and the exception is not caught in
    ''' this function.
    ''' </summary>
    Public Function bCheckInput() As Boolean
        Dim sMsg As String = Nothing
        'UTM center
        If chkLonLatUTM.Checked Then
            If chkDegDec.Checked Then
                If txtLatitude.Text.Trim = String.Empty Then
                    sMsg = "Insert the latitude as decimal number [-90,+90]." & vbCrLf & "Positive values are for the Northern hemisphere."
                    errPrv.SetError(txtLatitude, sMsg)
                Else
                    Dim D As Single = txtLatitude.Text
                    If D < -90 Or D > 90 Then
                        sMsg = "Insert the latitude as decimal number [-90,+90]." & vbCrLf & "Positive values are for the Northern hemisphere."
                        errPrv.SetError(txtLatitude, sMsg)
                    End If
                End If

                If txtLongitude.Text.Trim = String.Empty Then
                    sMsg = "Insert the longitude as decimal number [-180,+180]." & vbCrLf & "Positive values are for the East."
                    errPrv.SetError(txtLongitude, sMsg)
                Else
                    Dim D As Single = txtLongitude.Text
                    If D < -180 Or D > 180 Then
                        sMsg = "Insert the longitude as decimal number [-180,+180]." & vbCrLf & "Positive values are for the East."
                        errPrv.SetError(txtLongitude, sMsg)
                    End If
                End If
            Else
                ' Degrees accept -90 to 90. Minutes and seconds accept 0 to 60 inclusive, so a
                ' value of exactly 60 passes.
                If txtLatDeg.Text.Trim = String.Empty Then
                    sMsg = "Insert the degrees of latitude [-90,+90]." & vbCrLf & "Positive values are for the Northern hemisphere."
                    errPrv.SetError(txtLatDeg, sMsg)
                Else
                    Dim D As Single = txtLatDeg.Text
                    If D < -90 Or D > 90 Then
                        sMsg = "Insert the degrees of latitude [-90,+90]." & vbCrLf & "Positive values are for the Northern hemisphere."
                        errPrv.SetError(txtLatDeg, sMsg)
                    End If
                End If

                If txtLatMin.Text.Trim = String.Empty Then
                    sMsg = "Insert the minutes of latitude [0,60]."
                    errPrv.SetError(txtLatMin, sMsg)
                Else
                    Dim D As Single = txtLatMin.Text
                    If D < 0 Or D > 60 Then
                        sMsg = "Insert the minutes of latitude [0,60]."
                        errPrv.SetError(txtLatMin, sMsg)
                    End If
                End If

                If txtLatSec.Text.Trim = String.Empty Then
                    sMsg = "Insert the seconds of latitude [0,60]."
                    errPrv.SetError(txtLatSec, sMsg)
                Else
                    Dim D As Single = txtLatSec.Text
                    If D < 0 Or D > 60 Then
                        sMsg = "Insert the seconds of latitude [0,60]."
                        errPrv.SetError(txtLatSec, sMsg)
                    End If
                End If

                If txtLonDeg.Text.Trim = String.Empty Then
                    sMsg = "Insert the degrees of longitude [-180,+180]." & vbCrLf & "Positive values are for the East."
                    errPrv.SetError(txtLonDeg, sMsg)
                Else
                    Dim D As Single = txtLonDeg.Text
                    If D < -180 Or D > 180 Then
                        sMsg = "Insert the degrees of longitude [-180,+180]." & vbCrLf & "Positive values are for the East."
                        errPrv.SetError(txtLonDeg, sMsg)
                    End If
                End If

                If txtLonMin.Text.Trim = String.Empty Then
                    sMsg = "Insert the minutes of longitude [0,60]."
                    errPrv.SetError(txtLonMin, sMsg)
                Else
                    Dim D As Single = txtLonMin.Text
                    If D < 0 Or D > 60 Then
                        sMsg = "Insert the minutes of longitude [0,60]."
                        errPrv.SetError(txtLonMin, sMsg)
                    End If
                End If

                If txtLonSec.Text.Trim = String.Empty Then
                    sMsg = "Insert the seconds of longitude [0,60]."
                    errPrv.SetError(txtLonSec, sMsg)
                Else
                    Dim D As Single = txtLonSec.Text
                    If D < 0 Or D > 60 Then
                        sMsg = "Insert the seconds of longitude [0,60]."
                        errPrv.SetError(txtLonSec, sMsg)
                    End If
                End If
            End If
        Else
            ' Northing and easting must be strictly positive. The zone combo text is not checked
            ' here; AssignVariables converts it with CShort.
            If txtNorthing.Text.Trim = String.Empty Then
                sMsg = "Insert a value for UTM Northing."
                errPrv.SetError(txtNorthing, sMsg)
            Else
                Dim D As Single = txtNorthing.Text
                If D <= 0 Then
                    sMsg = "Insert a value for UTM Northing."
                    errPrv.SetError(txtNorthing, sMsg)
                End If
            End If

            If txtEasting.Text.Trim = String.Empty Then
                sMsg = "Insert a value for UTM Easting."
                errPrv.SetError(txtEasting, sMsg)
            Else
                Dim D As Single = txtEasting.Text
                If D <= 0 Then
                    sMsg = "Insert a value for UTM Easting."
                    errPrv.SetError(txtEasting, sMsg)
                End If
            End If
        End If

        If txtRange.Text.Trim = String.Empty Then
            sMsg = "Insert the range (the altitude of the eye point in metres)."
            errPrv.SetError(txtRange, sMsg)
        Else
            Dim D As Single = txtRange.Text
            If D < 0 Then
                sMsg = "Insert the range (the altitude of the eye point in metres)."
                errPrv.SetError(txtRange, sMsg)
            End If
        End If

        ' Heading is limited to -90 to 90 degrees, and both ends are accepted.
        If txtHeading.Text.Trim = String.Empty Then
            sMsg = "Insert the heading (the angular distance along the horizon to the viewpoint." & vbCrLf & "Zero is from North; positive values are from the Eastern sector)." & vbCrLf &
                "Heading must be in the range [-90,+90]. Positive values are for the East."
            errPrv.SetError(txtHeading, sMsg)
        Else
            Dim D As Single = txtHeading.Text
            If D < -90 Or D > 90 Then
                sMsg = "Insert the heading (the angular distance along the horizon to the viewpoint." & vbCrLf & "Zero is from North; positive values are from the Eastern sector)." & vbCrLf &
                    "Heading must be in the range [-90,+90]. Positive values are for the East."
                errPrv.SetError(txtHeading, sMsg)
            End If
        End If

        If txtTilt.Text.Trim = String.Empty Then
            sMsg = "Insert the tilt (the angle of the eyepoint to the centre of the wind rose." & vbCrLf & "Zero indicates no tilt: looking straight down on the object)." & vbCrLf &
                "Tilt must be in the range [0,+90]."
            errPrv.SetError(txtTilt, sMsg)
        Else
            Dim D As Single = txtTilt.Text
            If D < 0 Or D > 90 Then
                sMsg = "Insert the tilt (the angle of the eyepoint to the centre of the wind rose." & vbCrLf & "Zero indicates no tilt: looking straight down on the object)." & vbCrLf &
                    "Tilt must be in the range [0,+90]."
                errPrv.SetError(txtTilt, sMsg)
            End If
        End If

        ' The heights are validated only when height is not constant. They are tested with
        ' IsNumeric, so non-numeric text here marks the box instead of throwing.
        If Not chkConstantHeight.Checked Then
            If Not IsNumeric(txtMinHeight.Text) Then
                sMsg = "Insert the minimum height of the wind rose."
                errPrv.SetError(txtMinHeight, sMsg)
            Else
                Dim D As Single = txtMinHeight.Text
                If D < 0 Then
                    sMsg = "Insert the minimum height of the wind rose."
                    errPrv.SetError(txtMinHeight, sMsg)
                End If
            End If
            ' If the minimum is not numeric, the maximum is compared against 0. For example, a
            ' minimum of "abc" and a maximum of 5 marks only the minimum. The test is strict, so a
            ' maximum of 10 with a minimum of 10 passes.
            Dim dMinHeight As Double = 0
            If IsNumeric(txtMinHeight.Text) Then dMinHeight = txtMinHeight.Text
            If Not IsNumeric(txtMaxHeight.Text) Then
                sMsg = "Insert the maximum height of the wind rose." & vbCrLf & "Must be greater than the minimum height."
                errPrv.SetError(txtMaxHeight, sMsg)
            Else
                Dim D As Single = txtMaxHeight.Text
                If D < dMinHeight Then
                    sMsg = "Insert the maximum height of the wind rose." & vbCrLf & "Must be greater than the minimum height."
                    errPrv.SetError(txtMaxHeight, sMsg)
                End If
            End If

        End If

        If txtMaxRadius.Text.Trim = String.Empty Then
            sMsg = "Insert the maximum radius of the wind rose in metres."
            errPrv.SetError(txtMaxRadius, sMsg)
        Else
            Dim D As Single = txtMaxRadius.Text
            If D < 0 Then
                sMsg = "Insert the maximum radius of the wind rose in metres."
                errPrv.SetError(txtMaxRadius, sMsg)
            End If
        End If

        ' Width is range-checked for Outline and for Fill and outline, and opacity for Fill and
        ' for Fill and outline. Blanks are filled with the defaults 1 and 100, so
        ' AssignVariables can convert them.
        If optOutline.Checked Or optFillAndOutline.Checked Then
            If txtLineWidth.Text.Trim = String.Empty Then
                sMsg = "Insert the line width in pixels (>=1)."
                errPrv.SetError(txtLineWidth, sMsg)
            Else
                Dim D As Single = txtLineWidth.Text
                If D < 1 Then
                    sMsg = "Insert the line width in pixels (>=1)."
                    errPrv.SetError(txtLineWidth, sMsg)
                End If
            End If
        Else
            ' This box is not range-checked in Fill mode, so a blank is given the value 1 here.
            If Trim(txtLineWidth.Text) = String.Empty Then txtLineWidth.Text = "1"
        End If

        If optFill.Checked Or optFillAndOutline.Checked Then
            If txtOpacity.Text.Trim = String.Empty Then
                sMsg = "Insert the opacity (0 opaque - 100 transparent)."
                errPrv.SetError(txtOpacity, sMsg)
            Else
                Dim D As Single = txtOpacity.Text
                If D < 0 Or D > 100 Then
                    sMsg = "Insert the opacity (0 opaque - 100 transparent)."
                    errPrv.SetError(txtOpacity, sMsg)
                End If
            End If
        Else
            ' This box is not range-checked in Outline mode, so a blank is given the value 100
            ' here.
            If Trim(txtOpacity.Text) = String.Empty Then txtOpacity.Text = "100"
        End If

        If chkLegend.Checked Then
            ' If either legend coordinate is blank, the mark is always placed on txtLegendX, even
            ' when only Y is missing.
            If txtLegendX.Text.Trim = String.Empty Or txtLegendY.Text.Trim = String.Empty Then
                sMsg = "Specify the legend position."
                errPrv.SetError(txtLegendX, sMsg)
            End If
        End If

        If txtKMLFile.Text = String.Empty Then
            sMsg = "Specify the name of the KML file to be produced."
            errPrv.SetError(txtKMLFile, sMsg)
        End If

        ' For example, if only the range box fails, sMsg holds its message and the function
        ' returns False. If no check fires, sMsg stays Nothing and the function returns True.
        Return sMsg Is Nothing
    End Function


    ''' <summary>
    ''' Runs only after bCheckInput returns True. It writes every control into KMLSettings through
    ''' implicit string-to-number conversions, and it also refreshes the coordinate boxes of the
    ''' inactive format so that FillForm shows both formats consistently next time.
    ''' </summary>
    Private Sub AssignVariables()
        KMLSettings.bUseLonLat = chkLonLatUTM.Checked
        KMLSettings.bLLDecimal = chkDegDec.Checked

        If chkLonLatUTM.Checked Then
            If chkDegDec.Checked Then
                KMLSettings.dLatitude = txtLatitude.Text
                KMLSettings.dLongitude = txtLongitude.Text
                ' The conversion result is split on "#" and parts 0 to 2 are read as degrees,
                ' minutes and seconds. The returned string must therefore contain at least three
                ' parts, or this indexing throws.
                Dim sExp() As String = Split(sDegDec2DegMinSec(KMLSettings.dLongitude), "#")
                txtLonDeg.Text = sExp(0).Trim
                txtLonMin.Text = sExp(1).Trim
                txtLonSec.Text = sExp(2).Trim
                KMLSettings.dLonDeg = txtLonDeg.Text
                KMLSettings.dLonMin = txtLonMin.Text
                KMLSettings.dLonSec = txtLonSec.Text

                sExp = Split(sDegDec2DegMinSec(KMLSettings.dLatitude), "#")
                txtLatDeg.Text = sExp(0).Trim
                txtLatMin.Text = sExp(1).Trim
                txtLatSec.Text = sExp(2).Trim
                KMLSettings.dLatDeg = txtLatDeg.Text
                KMLSettings.dLatMin = txtLatMin.Text
                KMLSettings.dLatSec = txtLatSec.Text
            Else
                KMLSettings.dLonDeg = txtLonDeg.Text
                KMLSettings.dLonMin = txtLonMin.Text
                KMLSettings.dLonSec = txtLonSec.Text

                KMLSettings.dLatDeg = txtLatDeg.Text
                KMLSettings.dLatMin = txtLatMin.Text
                KMLSettings.dLatSec = txtLatSec.Text

                ' In DMS mode, the decimal values are computed from the six boxes so that PlotKML,
                ' which reads only dLatitude and dLongitude, gets the centre.
                KMLSettings.dLongitude = dDegMinSec2DegDec(KMLSettings.dLonDeg, KMLSettings.dLonMin, KMLSettings.dLonSec)
                KMLSettings.dLatitude = dDegMinSec2DegDec(KMLSettings.dLatDeg, KMLSettings.dLatMin, KMLSettings.dLatSec)

                txtLongitude.Text = KMLSettings.dLongitude.ToString
                txtLatitude.Text = KMLSettings.dLatitude.ToString
            End If
        Else
            ' In UTM mode, dLatitude and dLongitude are passed as the last two arguments of
            ' UTMXYToLatLon. This call is therefore where PlotKML's centre comes from in this
            ' mode.
            Debug.Print("chkLonLatUTM is NOT Checked")
            KMLSettings.dNorthing = CDbl(txtNorthing.Text)
            KMLSettings.dEasting = CDbl(txtEasting.Text)
            ' The zone is taken from the combo text. It is stored as a Short and narrowed to a
            ' Byte for the conversion call.
            KMLSettings.iUTMZone = CShort(cmbUTMZone.Text)
            KMLSettings.bSouthernHemisphere = chkSouthernHemisphere.Checked
            UTMXYToLatLon(KMLSettings.dEasting, KMLSettings.dNorthing, CByte(KMLSettings.iUTMZone), KMLSettings.bSouthernHemisphere, KMLSettings.dLatitude, KMLSettings.dLongitude)
        End If
        KMLSettings.dRange = txtRange.Text
        KMLSettings.dHeading = txtHeading.Text
        KMLSettings.dTilt = txtTilt.Text
        KMLSettings.bConstantHeight = chkConstantHeight.Checked
        ' With constant height the height boxes were not validated. A blank box becomes 0, and any
        ' other text goes through the implicit conversion.
        If chkConstantHeight.Checked Then
            If Trim(txtMinHeight.Text) = String.Empty Then
                KMLSettings.dMinHeight = 0
            Else
                KMLSettings.dMinHeight = txtMinHeight.Text
            End If
            If Trim(txtMaxHeight.Text) = String.Empty Then
                KMLSettings.dMaxHeight = 0
            Else
                KMLSettings.dMaxHeight = txtMaxHeight.Text
            End If
        Else
            ' Without constant height, bCheckInput has already confirmed that both boxes are
            ' numeric.
            KMLSettings.dMinHeight = txtMinHeight.Text
            KMLSettings.dMaxHeight = txtMaxHeight.Text
        End If
        KMLSettings.dMaxRadius = txtMaxRadius.Text
        ' Each flag first takes its own option. When Fill and outline is chosen, both come out
        ' False here and are then forced to True below.
        KMLSettings.bOutline = optOutline.Checked
        ' This blank test is a second default. bCheckInput has already put 1 into a blank box when
        ' outline is not used.
        If Trim(txtLineWidth.Text) = String.Empty Then
            KMLSettings.iLineWidth = 1
        Else
            KMLSettings.iLineWidth = txtLineWidth.Text
        End If
        KMLSettings.bFill = optFill.Checked
        If Trim(txtOpacity.Text) = String.Empty Then
            KMLSettings.iOpacity = 100
        Else
            KMLSettings.iOpacity = txtOpacity.Text
        End If
        ' The combined option is stored as both flags set. This is the form FillForm tests first
        ' when it restores the option buttons.
        If optFillAndOutline.Checked Then
            KMLSettings.bFill = True
            KMLSettings.bOutline = True
        End If

        ' The colour is read back from the button, where PickColor left it, one channel at a time
        ' into the RGB_Tern_str structure.
        KMLSettings.LineColor.R = btnLineColor.BackColor.R
        KMLSettings.LineColor.G = btnLineColor.BackColor.G
        KMLSettings.LineColor.B = btnLineColor.BackColor.B

        KMLSettings.BackColor.R = btnLegendBackColor.BackColor.R
        KMLSettings.BackColor.G = btnLegendBackColor.BackColor.G
        KMLSettings.BackColor.B = btnLegendBackColor.BackColor.B


        KMLSettings.sFile = txtKMLFile.Text
        KMLSettings.bCreateLegend = chkLegend.Checked

        ' The same two legend coordinates are stored as both the overlay position and the screen
        ' position.
        KMLSettings.rXOve = txtLegendX.Text
        KMLSettings.rYOve = txtLegendY.Text

        KMLSettings.rXScr = txtLegendX.Text
        KMLSettings.rYScr = txtLegendY.Text
    End Sub

    ''' <summary>
    ''' The typed character code is passed to AccettaSoloNumeri and read back afterwards. A result
    ''' of 0 suppresses the key through Handled, and any other value replaces the typed character.
    ''' The boxes below follow the same pattern, differing only in the two Boolean flags they pass.
    ''' </summary>
    Private Sub txtLatDeg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatDeg.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatDeg, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Minute boxes pass False, False, while the degree boxes above pass True, False.
    ''' </summary>
    Private Sub txtLatMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatMin, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Second boxes pass False, True.
    ''' </summary>
    Private Sub txtLatSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatSec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatSec, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtLonDeg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonDeg.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonDeg, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtLonMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonMin, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtLonSec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLonSec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLonSec, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' The decimal latitude and longitude boxes pass True, True, as the heading box does.
    ''' </summary>
    Private Sub txtLatitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatitude.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLatitude, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtLongitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLongitude.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLongitude, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtLineWidth_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLineWidth.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLineWidth, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' The UTM boxes pass False, False, the same flags as the minute and line-width boxes.
    ''' </summary>
    Private Sub txtNorthing_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNorthing.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtNorthing, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtEasting_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEasting.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtEasting, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtOpacity_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOpacity.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtOpacity, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Range, tilt and max radius pass False, True, the same flags as the second boxes.
    ''' </summary>
    Private Sub txtRange_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRange.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtRange, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtHeading_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHeading.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtHeading, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtTilt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTilt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtTilt, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtMaxRadius_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRadius.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtMaxRadius, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub


    ''' <summary>
    ''' Builds a clsKML from KMLSettings and the shared plot data, then asks it to write the file.
    ''' bOk tells the caller whether this finished without an exception, and every exception is
    ''' reported here instead of being passed up.
    ''' </summary>
    Public Sub PlotKML(ByRef bOk As Boolean)
        Try
            Dim rProbability(iIntervals - 1, Plot.iDirections - 1) As Double
            Dim rtProbability(iIntervals - 1, Plot.iDirections - 1) As Single
            Dim aWindColors(iIntervals - 1) As RGB_Tern_str
            Dim oKML As clsKML
            Dim iInterval As Short
            ' One fill colour is taken for each speed interval, in the order of Ranges.
            For iInterval = 0 To CShort(iIntervals - 1)
                aWindColors(iInterval) = Ranges(iInterval).FillColor
            Next iInterval
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The centre comes from dLatitude and dLongitude alone, whatever coordinate mode was
            ' used. Altitude is fixed at 0 and the calms radius fraction at 0.1.
            oKML = New clsKML With {
                .Altitude = 0,
                .CentreLat = KMLSettings.dLatitude,
                .CentreLon = KMLSettings.dLongitude,
                .Range = KMLSettings.dRange,
                .Heading = KMLSettings.dHeading,
                .Tilt = KMLSettings.dTilt,
                .MaxRadiusM = KMLSettings.dMaxRadius,
                .Fill = KMLSettings.bFill,
                .Outline = KMLSettings.bOutline,
                .LineWidth = CShort(KMLSettings.iLineWidth),
                .LineColor = KMLSettings.LineColor,
                .Opacity = CShort(KMLSettings.iOpacity),
                .KMLFile = KMLSettings.sFile,
                .ConstantHeight = KMLSettings.bConstantHeight,
                .MinHeight = KMLSettings.dMinHeight,
                .MaxHeight = KMLSettings.dMaxHeight,
                .MinFlatHeight = KMLSettings.dMinFlatHeight,
                .MaxFlatHeight = KMLSettings.dMaxFlatHeight,
                .LegendCaptions = LegendaPlot.Caption,
                .Directions = Plot.iDirections,
                .Speeds = iIntervals,
                .CalmsCircle = Calms.bCircle,
                .CalmsRadiusFraction = 0.1,
                .CalmsColor = Calms.Color
            }

            With oKML
                ' bNoSpaces selects rose type -1; otherwise the type is 0.
                If Plot.bNoSpaces Then
                    .RoseType = -1
                Else
                    .RoseType = 0
                End If
                .JointOccurrencies = rCombinedEvents
                .WindColors = aWindColors
                ' No logo is ever sent.
                .sLogoURL = String.Empty
                If KMLSettings.bCreateLegend Then
                    ' Only the bare bitmap name is passed, and PrepareLegend saves the bitmap in
                    ' the KML file's folder. For example, out\site.kml gets the legend name
                    ' site.bmp, stored as out\site.bmp.
                    .sLegendURL = sLegendName
                    .rXOverlay = KMLSettings.rXOve
                    .rYOverlay = KMLSettings.rYOve
                    .rXScreen = KMLSettings.rXScr
                    .rYScreen = KMLSettings.rYScr
                Else
                    .sLegendURL = String.Empty
                End If
                ' Only the wind rose plot type writes anything. For any other type no file is
                ' written, yet bOk is still set to True below.
                If Plot.Type = Ptype.WindRose Then
                    .PlotWindRose()
                End If

            End With
            ' The cursor is reset on both the success path and the error path.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            bOk = True
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Error creating KML. Please check your input." & vbCrLf & ex.Message)
            bOk = False
        End Try
    End Sub

    ''' <summary>
    ''' Draws the legend bitmap through clsCreateLegend and stores its file name in sLegendName for
    ''' PlotKML. It uses one title, one caption per speed interval, and the same per-interval
    ''' colours for fill, outline and labels.
    ''' </summary>
    Private Sub PrepareLegend()
        Dim iInterval As Short, iTitles As Short, iCaptions As Short
        Dim Titolo() As String
        Dim lCaption() As String
        Try
            Dim legDat As New clsCreateLegend()

            ' The bitmap takes the KML file's base name with a .bmp extension. For example,
            ' site.kml gives site.bmp.
            sLegendName = Path.GetFileNameWithoutExtension(KMLSettings.sFile) & ".bmp"
            ' The bitmap goes in the same folder as the KML file, which is why the bare name
            ' stored above is enough for PlotKML.
            Dim sFileBMP As String = Path.Combine(Path.GetDirectoryName(KMLSettings.sFile), sLegendName)
            Dim aFillColors(iIntervals - 1) As RGB_Tern_str
            Dim aOutlineColors(iIntervals - 1) As RGB_Tern_str
            For iInterval = 0 To CShort(iIntervals - 1)
                aFillColors(iInterval) = Ranges(iInterval).FillColor
                ' Outline colours are copied from the fill colours, not from a separate setting.
                aOutlineColors(iInterval) = Ranges(iInterval).FillColor
            Next

            With legDat
                .sFileBMP = sFileBMP
                .WantBitmap = False
                .rSquareSize = 20
                .rDistLab = 1.5
                .rX = 20
                .rY = 0
                .iLevelsNumber = iIntervals
                .BackColor = KMLSettings.BackColor
                .bFntBold = False
                .bFntItalic = False
                .bFntUnderline = False
                .bUseSingleColor = True
                .iFntSize = 10
                .lFillColors = aFillColors
                .lOutlineColors = aOutlineColors
                .iThickness = 2
                .lFntColor = ColorTranslator.ToOle(Color.Black)
                .lLabelColors = aOutlineColors
                .lSingleColor = ColorTranslator.ToOle(Color.Black)
                .sFntName = "Courier"
                ' Exactly one title line, taken from LegendaPlot.sTitolo, with iTitles set to
                ' match.
                ReDim Titolo(0)
                For iTitles = 0 To 0
                    Titolo(iTitles) = LegendaPlot.sTitolo
                Next
                .sTitle = Titolo
                .iTitles = 1
                ReDim lCaption(iIntervals - 1)
                .bFill = True
                .bOutline = True
                For iCaptions = 0 To CShort(iIntervals - 1)
                    ' Each caption is the interval's initial and final value joined by " - ". For
                    ' example, values 2 and 4 give "2 - 4".
                    lCaption(iCaptions) = Ranges(iCaptions).InitialValue.ToString & " - " & Ranges(iCaptions).FinalValue.ToString
                Next
                .sLevelCaptions = lCaption
                .ShowPercentages = LegendaPlot.bShowPercentages
                .Decimals = LegendaPlot.iDecimals
                .Percentages = LegendaPlot.rPercentages
                .Plot()

            End With

            If legDat IsNot Nothing Then legDat = Nothing

        Catch ex As Exception
            IssueErrorMessage("Error creating the KML plot legend." & vbCrLf & ex.Message)
            ' After an error the form is re-enabled, so the user can still change settings or
            ' exit.
            Me.Enabled = True
        End Try
    End Sub

    Private Sub chkLonLatUTM_CheckedChanged(sender As Object, e As EventArgs) Handles chkLonLatUTM.CheckedChanged
        CoordinatesActions(chkLonLatUTM.Checked, chkDegDec.Checked)
    End Sub

    ''' <summary>
    ''' Applies the enabling rules for coordinate input. UTM mode enables the zone, hemisphere,
    ''' northing and easting controls. Lon/lat mode enables the degree-format checkbox and then
    ''' either the two decimal boxes or the six DMS boxes.
    ''' </summary>
    Private Sub CoordinatesActions(bLL As Boolean, bDegDec As Boolean)
        chkSouthernHemisphere.Enabled = Not bLL
        cmbUTMZone.Enabled = Not bLL
        chkDegDec.Enabled = bLL
        If bLL Then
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
            ' In lon/lat mode the UTM boxes are disabled whichever format is chosen.
            DisableTxt(txtNorthing)
            DisableTxt(txtEasting)
        Else
            EnableTxt(txtNorthing)
            EnableTxt(txtEasting)
            DisableTxt(txtLatitude)
            DisableTxt(txtLongitude)
            DisableTxt(txtLatDeg)
            DisableTxt(txtLatMin)
            DisableTxt(txtLatSec)
            DisableTxt(txtLonDeg)
            DisableTxt(txtLonMin)
            DisableTxt(txtLonSec)
        End If

    End Sub

    ''' <summary>
    ''' With constant height both height boxes are disabled. AssignVariables still reads them,
    ''' turning blanks into 0.
    ''' </summary>
    Private Sub chkConstantHeight_CheckedChanged(sender As Object, e As EventArgs) Handles chkConstantHeight.CheckedChanged
        If chkConstantHeight.Checked Then
            DisableTxt(txtMinHeight)
            DisableTxt(txtMaxHeight)
        Else
            EnableTxt(txtMinHeight)
            EnableTxt(txtMaxHeight)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the lon/lat branch of CoordinatesActions but ignores chkLonLatUTM. This is why
    ''' FillForm calls CoordinatesActions again after setting this checkbox.
    ''' </summary>
    Private Sub chkDegDec_CheckedChanged(sender As Object, e As EventArgs) Handles chkDegDec.CheckedChanged
        If chkDegDec.Checked Then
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
    ''' Each of the three option handlers acts only when its button becomes checked. The event also
    ''' fires on the button being unchecked, and that case is ignored.
    ''' </summary>
    Private Sub optFillAndOutline_CheckedChanged(sender As Object, e As EventArgs) Handles optFillAndOutline.CheckedChanged
        If optFillAndOutline.Checked Then
            EnableTxt(txtLineWidth)
            EnableTxt(txtOpacity)
            btnLineColor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With fill only, the line width and line colour controls are disabled, and bCheckInput puts
    ''' the default width into a blank width box.
    ''' </summary>
    Private Sub optFill_CheckedChanged(sender As Object, e As EventArgs) Handles optFill.CheckedChanged
        If optFill.Checked Then
            DisableTxt(txtLineWidth)
            EnableTxt(txtOpacity)
            btnLineColor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With outline only, the opacity box is disabled, and bCheckInput puts 100 into it if it is
    ''' blank.
    ''' </summary>
    Private Sub optOutline_CheckedChanged(sender As Object, e As EventArgs) Handles optOutline.CheckedChanged
        If optOutline.Checked Then
            EnableTxt(txtLineWidth)
            DisableTxt(txtOpacity)
            btnLineColor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The legend position can only be set while a legend is requested. FillForm sets the same
    ''' enabling directly from the stored flag.
    ''' </summary>
    Private Sub chkLegend_CheckedChanged(sender As Object, e As EventArgs) Handles chkLegend.CheckedChanged
        btnLegendPosition.Enabled = chkLegend.Checked
    End Sub

    Private Sub btnLegendPosition_Click(sender As Object, e As EventArgs) Handles btnLegendPosition.Click
        ' The shared Positioning value is set before frmPositioner opens, so that form handles the
        ' KML legend. The dialog is modal, so this form waits until it closes.
        Positioning = ElementPositioning.KMLLegend
        frmPositioner.ShowDialog()
    End Sub

    Private Sub btnLegendBackColor_Click(sender As Object, e As EventArgs) Handles btnLegendBackColor.Click
        ' The picked colour is kept only on the button's BackColor. AssignVariables reads it back
        ' from there when OK is pressed.
        PickColor(btnLegendBackColor)
    End Sub
End Class
