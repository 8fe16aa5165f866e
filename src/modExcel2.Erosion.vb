' Writes the erosion results into a new worksheet of an open Excel workbook as a two-column table
' of labels and values, taken from the material name, the disturbing-event count and the
' four-element rErosionEF array.
Partial Module modExcel2

    Private Sub CreateErosionWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        ' Declared outside the Try so the Catch block can check whether the sheet was created
        ' before handing it to releaseObject.
        Dim sCounter As Object = Nothing
        Try
            ' The wait cursor is put back to the default on both the success path and the error
            ' path.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            '------------------------------------------------------------------------
            Dim iRow As Integer
            Dim iCol As Integer
            '------------------------------------------------------------------------

            'Add worksheet into the workbook
            sCounter = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            sCounter.Name = sWorkSheet
            System.Windows.Forms.Application.DoEvents()
            'Write erosion
            iRow = 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "Material"
            iCol = iCol + 1
            sCounter.Cells(iRow, iCol).value = Other.sMaterial
            iRow = iRow + 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "Disturbing events"
            iCol = iCol + 1
            sCounter.Cells(iRow, iCol).value = lDisturbingEvents.ToString
            iRow = iRow + 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "PM30 (g/m2)"
            iCol = iCol + 1
            ' Indices 0 to 3 of rErosionEF are written as PM30, PM15, PM10 and PM2.5; a shorter
            ' array throws after the earlier rows are already written.
            sCounter.Cells(iRow, iCol).value = rErosionEF(0).ToString
            iRow = iRow + 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "PM15 (g/m2)"
            iCol = iCol + 1
            sCounter.Cells(iRow, iCol).value = rErosionEF(1).ToString
            iRow = iRow + 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "PM10 (g/m2)"
            iCol = iCol + 1
            sCounter.Cells(iRow, iCol).value = rErosionEF(2).ToString
            iRow = iRow + 1
            iCol = 1
            sCounter.Cells(iRow, iCol).value = "PM2.5 (g/m2)"
            iCol = iCol + 1
            sCounter.Cells(iRow, iCol).value = rErosionEF(3).ToString
            sCounter.Columns.AutoFit()
            '------------------------------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            releaseObject(sCounter)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Only a sheet that was actually created is passed to releaseObject.
            If sCounter IsNot Nothing Then releaseObject(sCounter)
            IssueErrorMessage("Error writing Erosion worksheet." & vbCrLf & ex.Message)
        End Try
    End Sub
End Module
