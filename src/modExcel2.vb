' Builds an Excel workbook through late-bound COM automation and saves it to the given path. A
' Summary sheet and five further sheets are always added. Other sheets are added only when their
' global flags are set. The module-level counter iSheets is set to 1 for Summary and incremented
' after each later sheet. After saving, Excel is closed and quit, both COM objects are released,
' and bExcelCreated records whether the whole sequence finished without an exception.
Imports WindRose_NET.modExcel
Imports WindRose_NET.modUtilities
Imports WindRose_NET.modDichiarazioni
Imports WindRose_NET.modCrossWind
Imports WindRose_NET.modSand

Partial Module modExcel2

#Region "Constants"

    Const iLeft0 As Short = 5                  'gridlines left
    Const iTop0 As Short = 50                  'gridlines top
    Const iDelta As Short = 100          'distance between charts
    Const iChartWidth As Short = 600
    Const iChartHeight As Short = 400

#End Region

#Region "Declarations"

    Dim sPreTitle As String = String.Empty
    Dim cFontColor As System.Drawing.Color = Drawing.Color.Black
    Dim cInteriorColor As System.Drawing.Color = Drawing.Color.Yellow
    ''' <summary>
    ''' Running count of sheets added during one report, reset to 1 at the start of each run; as a
    ''' Byte it can hold 0–255.
    ''' </summary>
    Dim iSheets As Byte = Nothing

#End Region

#Region "Methods"

    ''' <summary>
    ''' Writes all WindRose output into an Excel workbook
    ''' </summary>
    ''' <param name="sFileXLS">The Excel file name to be written</param>

    Public Sub WriteExcelReport2(ByRef sFileXLS As String)

        Try
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()

            ' Excel is created by ProgID and used late-bound, so an Excel installation must be
            ' present; if it is not, CreateObject throws and control goes to the Catch block.
            Dim oApp As Object = CreateObject("Excel.Application")
            ' New workbooks start with a single sheet, so the report begins from one sheet before
            ' the named sheets are created.
            oApp.SheetsInNewWorkbook = 1
            Dim oBook As Object = Nothing

            ' Turn off alert boxes to keep xl from prompting you 
            ' when you release object
            Dim optionalValue As Object = Reflection.Missing.Value
            ' With alerts off, Excel does not show prompts, such as an overwrite confirmation when
            ' SaveAs targets an existing file.
            oApp.DisplayAlerts = False
            '
            oBook = oApp.Workbooks.Add(optionalValue)

            '-----Summary
            iSheets = 1
            CreateSummaryWorkSheet(oBook, "Summary")

            ' The erosion sheet needs both hourly data and the erosion option; when either is off,
            ' the sheet and its count are skipped.
            If bHourly And Other.bErosion Then
                CreateErosionWorkSheet(oBook, "Erosion")
                iSheets += 1
            End If

            '-----Distributions
            CreateDistributionsWorkSheet(oApp, oBook, "Distributions")
            iSheets += 1

            '----joint distribution
            CreateJointWorkSheet(oBook, "Joint frequencies")
            iSheets += 1

            '----circular statistics
            CreateCircularStatisticsWorkSheet(oBook, "Circular statistics")
            iSheets += 1

            '----exceeding frequencies
            CreateExceedingWorkSheet(oApp, oBook, "Exceeding frequencies")
            iSheets += 1

            '---optional 
            If bUseDateTime And DateTimeFilter.bApply Then

                '---typical day 
                CreateTypicalDayWorkSheet(oApp, oBook, "Typical day")
                iSheets += 1

                '---hourly directional distribution
                If Plot.iDirections < 300 Then
                    CreateHourlyDistributionDirectionsWorkSheet(oBook, "Hourly dir distributions")
                    iSheets += 1
                End If

                '---hourly data distribution
                CreateHourlyDistributionDataWorkSheet(oBook, "Hourly data distributions")
                iSheets += 1

            End If

            '---monthly data distribution
            If bUseDateTime Then
                CreateMonthlyDistributionWorkSheet(oBook, "Monthly data distribution")
                iSheets += 1
            End If

            '-----Wind power
            If WindPower.bCalculate Then
                CreateWindPowerWorkSheet(oApp, oBook, "Wind power")
                iSheets += 1
            End If

            '-----Crosswind
            If CrossWind.bUse Then
                CreateCrosswindWorkSheet(oBook, "Crosswind")
                iSheets += 1
            End If

            '-----Sand Movement
            If Sand.bUse Then
                CreateSandMovementWorkSheet(oBook, "Sand movement")
                iSheets += 1
            End If

            '-----Separation distances 
            If Separation.bCalculate Then
                CreateSeparationDistancesWorkSheet(oApp, oBook, "Separation distances")
                iSheets += 1
            End If

            ' The cursor is restored before saving, so it is already back to normal during the
            ' SaveAs and Quit calls.
            Cursor.Current = Cursors.Default

            '-----save the workbook
            oApp.ActiveWorkbook.SaveAs(Filename:=sFileXLS,
                                       Password:="",
                                       WriteResPassword:="",
                                       ReadOnlyRecommended:=False,
                                       CreateBackup:=False)
            '
            oApp.ActiveWorkbook.Close(False)
            ' Quit runs after the workbook is closed without further saving, and both objects are
            ' then released.
            oApp.Quit()

            '
            releaseObject(oBook)
            releaseObject(oApp)
            '
            bExcelCreated = True

        Catch g As Exception
            ' Any exception in the sequence, including a failed save, ends here: the cursor is
            ' reset, the flag is cleared and the message is shown.
            Cursor.Current = Cursors.Default
            bExcelCreated = False
            IssueErrorMessage("Error trying to produce the Excel file." & vbCrLf & g.Message)
        End Try

    End Sub

#End Region

End Module
