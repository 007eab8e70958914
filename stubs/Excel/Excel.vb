' Stand-in for Microsoft Excel's interop types, with only the members that ExcelConnection uses.
' Excel and COM are not on these machines; ClosedXML reads and writes the .xlsx files instead.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    Public Class Application
        Public ReadOnly Property Workbooks As Workbooks
        Public Property ActiveCell As Range

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>
        ''' An empty body: unlike Excel, whose Quit closes the application, this stub does nothing.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly excelApp As Application

        Friend Sub New(ByVal excelApp As Application)
            Me.excelApp = excelApp
        End Sub

        ' A new workbook has one sheet, as in Excel.
        Public Function Add() As Workbook
            Dim book As New XLWorkbook()
            book.AddWorksheet("Sheet1")
            Return New Workbook(excelApp, book)
        End Function

        ''' <summary>
        ''' UpdateLinks and ReadOnly are ignored here, whereas Excel honours ReadOnly by opening the
        ''' file read-only.
        ''' </summary>
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
            Return New Workbook(excelApp, New XLWorkbook(Filename))
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly ExcelApp As Application
        Friend ReadOnly Book As XLWorkbook
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(ByVal excelApp As Application, ByVal book As XLWorkbook)
            Me.ExcelApp = excelApp
            Me.Book = book
            Worksheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(Me, If(Book.Worksheets.FirstOrDefault(Function(s) s.TabActive), Book.Worksheet(1)))
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            Book.SaveAs(Filename)
        End Sub

        Public Sub Save()
            Book.Save()
        End Sub

        ''' <summary>
        ''' SaveChanges is ignored and the workbook is disposed unsaved, whereas Excel saves it
        ''' first when SaveChanges is True.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            Book.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly workbook As Workbook

        Friend Sub New(ByVal workbook As Workbook)
            Me.workbook = workbook
        End Sub

        ' Throws for a sheet the workbook does not hold.
        Default Public ReadOnly Property Item(ByVal name As String) As Worksheet
            Get
                Return New Worksheet(workbook, workbook.Book.Worksheet(name))
            End Get
        End Property

        Public Function Add() As Worksheet
            Dim number As Integer = workbook.Book.Worksheets.Count + 1
            While workbook.Book.Worksheets.Contains("Sheet" & number)
                number += 1
            End While
            Return New Worksheet(workbook, workbook.Book.AddWorksheet("Sheet" & number))
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Workbook As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        ' ExcelConnection creates one before it takes the sheet from a workbook.
        Public Sub New()
        End Sub

        Friend Sub New(ByVal workbook As Workbook, ByVal sheet As IXLWorksheet)
            Me.Workbook = workbook
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(value As String)
                Sheet.Name = value
            End Set
        End Property

        ' Numbers stay numbers; DBNull leaves the cell empty.
        Public WriteOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
            Set(value As Object)
                Sheet.Cell(row, column).Value = XLCellValue.FromObject(If(TypeOf value Is DBNull, Nothing, value))
            End Set
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1)
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                Dim first As IXLRow = Sheet.FirstRowUsed()
                Return New Range(Me, If(first Is Nothing, 1, first.RowNumber()))
            End Get
        End Property

        Public Sub Activate()
            Sheet.SetTabActive()
        End Sub
    End Class

    Public Class Range
        Private ReadOnly worksheet As Worksheet
        Public ReadOnly Property Row As Integer

        Friend Sub New(ByVal worksheet As Worksheet, ByVal row As Integer)
            Me.worksheet = worksheet
            Me.Row = row
        End Sub

        ' Fits every used column of the sheet, as Worksheet.Columns spans them all.
        Public Sub AutoFit()
            worksheet.Sheet.ColumnsUsed().AdjustToContents()
        End Sub

        ' The last cell of the used range: its row is the sheet's last used row (1 when empty).
        Public Function SpecialCells(ByVal Type As XlCellType) As Range
            Dim last As IXLRow = worksheet.Sheet.LastRowUsed()
            Return New Range(worksheet, If(last Is Nothing, 1, last.RowNumber()))
        End Function

        Public Sub Activate()
            worksheet.Workbook.ExcelApp.ActiveCell = Me
        End Sub
    End Class

End Namespace
