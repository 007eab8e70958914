' Writes a DataTable into an Excel workbook through COM automation, either into a newly created
' workbook saved at a given path or appended to a sheet of an existing workbook. Both export
' methods start an Excel instance, write the column names into row 1 and each row's values cell by
' cell, autofit the columns, save, close and quit Excel. They then pass every COM reference to
' ReleaseObject so no Excel process stays alive. Results and failures are shown to the user in
' message boxes, while open and sheet-selection failures in the existing-workbook path are written
' to the application log.
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class ExcelConnection
    Public Sub exportToNewExcel(dtTemp As DataTable, filepath As String, workSheet As String) ' export to a new excel
        Dim excelApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheets As Microsoft.Office.Interop.Excel.Worksheet

        Try
            excelApp = New Microsoft.Office.Interop.Excel.Application

            xlWorkBooks = excelApp.Workbooks.Add

            xlWorkSheets = xlWorkBooks.ActiveSheet
            ' An empty name keeps the default name Excel gave the new sheet.
            If workSheet <> "" Then
                xlWorkSheets.Name = workSheet 'set excel sheet name
            End If


            ' Excel cells are 1-based, so each index is incremented before use; row 1 holds the
            ' headers, so data row n lands on sheet row n + 1, e.g. the first DataRow goes to row
            ' 2.
            Dim rowIndex As Integer = 0
            Dim columnIndex As Integer = 0
            'write column name in excel
            For Each col As DataColumn In dtTemp.Columns
                columnIndex += 1
                xlWorkSheets.Cells(1, columnIndex) = col.ColumnName
            Next
            'Write data table in excel spreadsheet
            For Each row As DataRow In dtTemp.Rows
                rowIndex += 1
                columnIndex = 0
                For Each col As DataColumn In dtTemp.Columns
                    columnIndex += 1
                    xlWorkSheets.Cells(rowIndex + 1, columnIndex) = row(col.ColumnName)
                Next
            Next
            xlWorkSheets.Columns.AutoFit()
            xlWorkBooks.SaveAs(filepath)

            ' Closing with False skips a save prompt because SaveAs has already written the file;
            ' Quit and the releases must follow so no hidden Excel process remains.
            xlWorkBooks.Close(False)
            excelApp.Quit()

            ReleaseObject(xlWorkSheets)
            ReleaseObject(xlWorkBooks)
            ReleaseObject(excelApp)

            ' Forces collection of runtime callable wrappers that may still hold COM references
            ' after the explicit releases.
            GC.Collect()
            MessageBox.Show("Export Data Successfully!")
        Catch ex As Exception
            MessageBox.Show("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the reference count reaches zero, so every reference
    ''' the wrapper held is dropped; any exception is swallowed. Setting o to Nothing clears only
    ''' the local parameter, since it is passed ByVal.
    ''' </summary>
    Private Sub ReleaseObject(o As Object)
        Try

            Do
            Loop While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    Public Sub exportToExistingExcel(dtTemp As DataTable, filepath As String, workSheet As String) ' export to an existing excel
        'Create COM Objects. Create a COM object for everything that is referenced
        Dim excelApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheets As Microsoft.Office.Interop.Excel.Worksheet


        Try
            excelApp = New Microsoft.Office.Interop.Excel.Application
            xlWorkSheets = New Microsoft.Office.Interop.Excel.Worksheet
            Try
                ' Opens with UpdateLinks 0 and ReadOnly False so the workbook can be saved in
                ' place; a failure is logged and the method returns.
                xlWorkBooks = excelApp.Workbooks.Open(filepath, 0, False)
            Catch ex As Exception
                My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Exception while open work book:" & ex.Message)
                Return
            End Try
            Try
                ' If the named sheet cannot be selected, a new sheet is added and given that name;
                ' a failure there is only logged.
                xlWorkSheets = xlWorkBooks.Worksheets(workSheet)
            Catch ex As Exception
                My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Exception while selecting worksheet:" & ex.Message)
                Try
                    xlWorkSheets = xlWorkBooks.Worksheets.Add
                    xlWorkSheets.Name = workSheet
                Catch ex2 As Exception
                    My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Exception while creating new sheet:" & ex2.Message)
                End Try
            End Try

            xlWorkSheets.Activate()
            ' The last cell of the used range gives the last occupied row, e.g. a sheet with data
            ' through row 10 yields 10, so new rows start at row 11.
            xlWorkSheets.UsedRange.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Activate()
            Dim lastRowIndex As Integer = excelApp.ActiveCell.Row
            MessageBox.Show("Row index:" & lastRowIndex)
            Dim rowIndex As Integer = 0
            Dim columnIndex As Integer = 0
            'write column name in excel
            For Each col As DataColumn In dtTemp.Columns
                columnIndex += 1
                xlWorkSheets.Cells(1, columnIndex) = col.ColumnName
            Next
            ' Headers still go to row 1, while data rows are appended below lastRowIndex.
            rowIndex = lastRowIndex
            'Write data table in excel spreadsheet
            For Each row As DataRow In dtTemp.Rows
                columnIndex = 0
                For Each col As DataColumn In dtTemp.Columns
                    columnIndex += 1
                    xlWorkSheets.Cells(rowIndex + 1, columnIndex) = row(col.ColumnName)
                Next
                rowIndex = rowIndex + 1
            Next

            xlWorkSheets.Columns.AutoFit()
            ' Save writes back to the path the workbook was opened from.
            xlWorkBooks.Save()
            xlWorkBooks.Close()
            excelApp.Quit()
            ReleaseObject(xlWorkSheets)
            ReleaseObject(xlWorkBooks)
            ReleaseObject(excelApp)

            MessageBox.Show("File Export Successfully!!!")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
