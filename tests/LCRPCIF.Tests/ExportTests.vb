Imports ClosedXML.Excel

Public Class ExportTests

    ' Logs until the table holds rows rows, then stops logging.
    Private Shared Function Log(ByVal bench As Bench, ByVal rows As Integer) As DataTable
        ' The table is taken before logging starts. It fills in place, so the wait sees the rows
        ' as they arrive.
        Dim table As DataTable = bench.Field(Of DataTable)("m_log_dataTable")
        bench.Click(bench.Form.btStartLogging)
        bench.WaitFor(Function() table.Rows.Count >= rows)
        ' The second click ends the run. A tick may land before it, so the table can hold more
        ' than rows rows.
        bench.Click(bench.Form.btStartLogging)
        Return table
    End Function

    <Fact>
    Public Sub ExportsTheLogToAnXlsxSheet()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            Dim table As DataTable = Log(bench, 2)
            bench.FileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
            ' Bench's watcher types FileName into the save dialog, presses Save, and then confirms
            ' the success message.
            bench.Click(bench.Form.btExport)

            Assert.Equal("Export Data Successfully!", bench.Messages.Last())
            Using book As New XLWorkbook(bench.FileName)
                Dim sheet As IXLWorksheet = book.Worksheet("LOG")
                Assert.Equal("Time", sheet.Cell(1, 1).GetString())
                Assert.Equal("R(Ω)", sheet.Cell(1, 6).GetString())
                ' The sheet holds a header row plus one row per table row.
                Assert.Equal(table.Rows.Count + 1, sheet.LastRowUsed().RowNumber())
                Assert.Equal("1kHz", sheet.Cell(2, 4).GetString())
                Assert.Equal(4700.0, sheet.Cell(2, 6).GetDouble())
                ' Column 6 holds R in Ω. Column 7 stays empty for a resistor.
                Assert.True(sheet.Cell(2, 7).IsEmpty())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExportsBothTablesOrSaysThereIsNoData()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            Log(bench, 1)
            bench.Click(bench.Form.btExport)
            ' With only the log table filled and no file name, export reports that there is no
            ' data.
            Assert.Equal("No data to export.", bench.Messages.Last())

            ' Logging fills one table a run; the sort rows here stand for an earlier run.
            bench.Click(bench.Form.btClear)
            Log(bench, 2)
            Dim sort As DataTable = bench.Field(Of DataTable)("m_sort_dataTable")
            ' Column 6 of these rows is R, matching the SORT sheet checks below.
            sort.Rows.Add(DateTime.Now, "R1", "Sorting", "1kHz", Nothing, 4700.0F)
            sort.Rows.Add(DateTime.Now, "R2", "Sorting", "1kHz", Nothing, 5000.0F)
            bench.FileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
            bench.Click(bench.Form.btExport)

            Using book As New XLWorkbook(bench.FileName)
                ' Sorting the names makes the check independent of sheet order.
                Assert.Equal({"LOG", "SORT"}, book.Worksheets.Select(Function(s) s.Name).OrderBy(Function(n) n))
                Dim sheet As IXLWorksheet = book.Worksheet("SORT")
                Assert.Equal("Reference Value", sheet.Cell(1, 14).GetString())
                ' Row 3 is the second added row, under the header.
                Assert.Equal("R2", sheet.Cell(3, 2).GetString())
                Assert.Equal(5000.0, sheet.Cell(3, 6).GetDouble())
            End Using
        End Using
    End Sub

End Class
