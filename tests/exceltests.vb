Imports NPOI.HSSF.UserModel

''' <summary>Excel Export: checkexcel and excelexport through Excel's stand-in.</summary>
Public Class exceltests
    Inherits freshstart

    ''' <summary>
    ''' Seeds one patient with five readings so that every filter in excelexport has something to
    ''' drop. The gas 1 readings fall on Dec 1 and Dec 2. Gas 2 has one reading on Dec 2 and one on
    ''' Dec 9, which is outside the range. Gas 3 is not in ggasids.
    ''' </summary>
    Public Sub New()
        sql("INSERT INTO patients(firstname,surname,addr1) VALUES ('Ann','Smith','1 High Street')")
        sql("INSERT INTO readings(patientid,readingdate,reading,gasid,unit) VALUES (1,'2026-12-01 09:30:00',12.5,1,'ppm'),(1,'2026-12-02 10:00:00',30,1,'ppm'),(1,'2026-12-02 11:00:00',4,2,'ppm'),(1,'2026-12-09 11:00:00',5,2,'ppm'),(1,'2026-12-02 11:00:00',7,3,'ppm')")
        ' Gas ids and their units are given as parallel pipe-separated lists.
        ggasids = "1|2"
        gunits = "ppm|ppm"
        gdatefrom = New Date(2026, 12, 1)
        ' gdateto is midnight of Dec 2, yet the tests below expect the 10:00 reading of that day
        ' to be exported, so the whole last day must count.
        gdateto = New Date(2026, 12, 2)
    End Sub

    ''' <summary>Runs excelexport, typing the file name into the save dialog.</summary>
    Private Function export() As String
        Dim result As String = ""
        ' excelexport(1) runs while answering's timer finds the modal save dialog and hands it to
        ' the callback, which fills in the name and presses Save.
        answering(DialogResult.OK, Sub() result = excelexport(1),
                  Sub(dialog)
                      Dim all As List(Of Control) = controls(dialog)
                      ' The file-name box is taken to be the first combo box with empty text. The
                      ' name is relative, yet the tests expect the file in folder.
                      all.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = "export.xls"
                      all.OfType(Of Button).First(Function(c) c.Text = "Save").PerformClick()
                  End Sub)
        Return result
    End Function

    <Fact>
    Public Sub checkexcel_finds_excel()
        Dim f As New front
        ' checkexcel is called through reflection on a front that is never shown.
        Assert.True(run(f, "checkexcel"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub export_writes_a_sheet_for_each_gas_with_the_readings_in_range()
        Assert.Equal(folder & "/export.xls", export())
        Dim book As New HSSFWorkbook(New IO.FileStream(folder & "/export.xls", IO.FileMode.Open))
        Assert.Equal(2, book.NumberOfSheets)
        Dim co = book.GetSheetAt(0), h2 = book.GetSheetAt(1)
        Assert.Equal("Carbon Monoxide (CO) (ppm)", co.SheetName)
        Assert.Equal("Hydrogen (H2) (ppm)", h2.SheetName)
        Assert.Equal("Patient: Ann Smith", co.GetRow(0).GetCell(0).StringCellValue)
        Assert.True(co.GetRow(0).GetCell(0).CellStyle.GetFont(book).IsBold)
        Assert.True(co.GetRow(1).GetCell(0).CellStyle.GetFont(book).IsBold)
        ' Row 2 is left empty, and the column headers sit in row 3, so the data starts at row 4.
        Assert.Equal({"No", "Date", "Reading"}, co.GetRow(3).Cells.Select(Function(c) c.StringCellValue))
        Assert.Equal(New Date(2026, 12, 1, 9, 30, 0), co.GetRow(4).GetCell(1).DateCellValue)
        Assert.Equal({"12.5 ppm", "30 ppm"}, {co.GetRow(4).GetCell(2).StringCellValue, co.GetRow(5).GetCell(2).StringCellValue})
        ' LastRowNum is zero-based, so 5 means exactly two readings, in rows 4 and 5.
        Assert.Equal(5, co.LastRowNum)
        Assert.Equal("4 ppm", h2.GetRow(4).GetCell(2).StringCellValue)
        ' Only the Dec 2 reading of gas 2 remains. The gas 3 reading produces no sheet, which is
        ' why NumberOfSheets is 2.
        Assert.Equal(4, h2.LastRowNum)
        For Each sheet In {co, h2}
            ' Both title rows are merged from A to IV, the full 256-column width of an .xls sheet.
            Assert.Equal({"A1:IV1", "A2:IV2"}, Enumerable.Range(0, sheet.NumMergedRegions).Select(Function(i) sheet.GetMergedRegion(i).FormatAsString()))
        Next
    End Sub

    <Fact>
    Public Sub export_keeps_the_last_days_readings_where_dates_use_other_separators()
        ' The culture is kept so that Finally can restore it, leaving later tests on the usual
        ' culture even if export throws.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' fi-FI writes dates and times with separators that differ from the ones used elsewhere.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fi-FI")
        Try
            export()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim book As New HSSFWorkbook(New IO.FileStream(folder & "/export.xls", IO.FileMode.Open))
        ' Row 5 is the 10:00 reading on the last day, and it must still be present under fi-FI.
        Assert.Equal("30 ppm", book.GetSheetAt(0).GetRow(5).GetCell(2).StringCellValue)
    End Sub

    <Fact>
    Public Sub export_answers_none_for_a_range_without_readings()
        gdatefrom = New Date(2025, 1, 1)
        gdateto = New Date(2025, 1, 2)
        ' When no reading falls in the range, excelexport answers "none" instead of a path.
        Assert.Equal("none", export())
    End Sub
End Class
