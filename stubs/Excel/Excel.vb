' Stand-in for the Excel application as reached through Microsoft.Office.Interop.Excel. Excel is a
' host program that is not on this machine, so this keeps real workbooks (.xlsx) with ClosedXML:
' an Application holds the workbooks it added or opened, and ranges read and write their cells.
' Only the members that STPT 3 calls are present.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    Public Class Application
        Friend ActiveWorkbook As Workbook

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks

        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Caption As String
            Get
                Return "Excel stand-in"
            End Get
        End Property

        ''' <summary>
        ''' A cell of the active sheet, by address such as "B3" or "$B$3".
        ''' </summary>
        Public ReadOnly Property Range(ByVal Address As String) As Range
            Get
                Dim Cell As IXLCell = ActiveWorkbook.ActiveSheet.Sheet.Cell(Address.Replace("$", ""))
                Return New Range(ActiveWorkbook.ActiveSheet.Sheet, Cell.Address.RowNumber, Cell.Address.ColumnNumber)
            End Get
        End Property

        ''' <summary>
        ''' All cells of the active sheet.
        ''' </summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(ActiveWorkbook.ActiveSheet.Sheet, 1, 1)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly Owner As Application

        Friend Sub New(ByVal Owner As Application)
            Me.Owner = Owner
        End Sub

        Public Function Add() As Workbook
            Dim Book As New XLWorkbook()
            Book.AddWorksheet("Sheet1")
            Return Activate(New Workbook(Book))
        End Function

        Public Function Open(ByVal FileName As String) As Workbook
            Return Activate(New Workbook(New XLWorkbook(FileName)))
        End Function

        Private Function Activate(ByVal Book As Workbook) As Workbook
            Owner.ActiveWorkbook = Book
            Return Book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Book As XLWorkbook
        Friend _ActiveSheet As Worksheet

        Friend Sub New(ByVal Book As XLWorkbook)
            Me.Book = Book
            Sheets = New Sheets(Me)
            _ActiveSheet = New Worksheet(Me, Book.Worksheet(1))
        End Sub

        Public ReadOnly Property Sheets As Sheets

        Public ReadOnly Property ActiveSheet() As Worksheet
            Get
                Return _ActiveSheet
            End Get
        End Property

        ''' <summary>
        ''' Formulas are worked out when the workbook is saved, so there is nothing to refresh.
        ''' </summary>
        Public Sub RefreshAll()
        End Sub

        Public Sub SaveAs(ByVal FileName As String)
            Book.SaveAs(FileName)
        End Sub

        Public Sub Close()
            Book.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly Owner As Workbook

        Friend Sub New(ByVal Owner As Workbook)
            Me.Owner = Owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Owner.Book.Worksheets.Count
            End Get
        End Property

        ''' <summary>
        ''' A sheet by its 1-based position or by its name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return New Worksheet(Owner, Owner.Book.Worksheet(CStr(Index)))
                Return New Worksheet(Owner, Owner.Book.Worksheet(CInt(Index)))
            End Get
        End Property

        ''' <summary>
        ''' Adds a sheet with the first free name "SheetN" and makes it the active sheet.
        ''' </summary>
        Public Function Add() As Worksheet
            Dim Number As Integer = Count + 1
            While Owner.Book.Worksheets.Contains("Sheet" & Number)
                Number += 1
            End While
            Dim Added As New Worksheet(Owner, Owner.Book.AddWorksheet("Sheet" & Number))
            Added.Select()
            Return Added
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal Owner As Workbook, ByVal Sheet As IXLWorksheet)
            Me.Owner = Owner
            Me.Sheet = Sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(ByVal value As String)
                Sheet.Name = value
            End Set
        End Property

        Public Sub [Select]()
            Owner._ActiveSheet = Me
        End Sub
    End Class

    ''' <summary>
    ''' One cell of a sheet, by 1-based row and column.
    ''' </summary>
    Public Class Range
        Private ReadOnly Sheet As IXLWorksheet
        Private ReadOnly Row As Integer

        Friend Sub New(ByVal Sheet As IXLWorksheet, ByVal Row As Integer, ByVal Column As Integer)
            Me.Sheet = Sheet
            Me.Row = Row
            Me.Column = Column
        End Sub

        Public ReadOnly Property Column As Integer

        Public Function Offset(ByVal RowOffset As Integer, ByVal ColumnOffset As Integer) As Range
            Return New Range(Sheet, Row + RowOffset, Column + ColumnOffset)
        End Function

        ''' <summary>
        ''' For xlCellTypeLastCell: the cell at the last used row and last used column, or A1 on an
        ''' empty sheet.
        ''' </summary>
        Public Function SpecialCells(ByVal Type As XlCellType) As Range
            Dim LastRow As IXLRow = Sheet.LastRowUsed()
            Dim LastColumn As IXLColumn = Sheet.LastColumnUsed()
            Return New Range(Sheet, If(LastRow Is Nothing, 1, LastRow.RowNumber()), If(LastColumn Is Nothing, 1, LastColumn.ColumnNumber()))
        End Function

        Public Sub [Select]()
        End Sub

        Public Property Value As Object
            Get
                Return Sheet.Cell(Row, Column).Value.ToString()
            End Get
            Set(ByVal NewValue As Object)
                Sheet.Cell(Row, Column).Value = XLCellValue.FromObject(NewValue)
            End Set
        End Property
    End Class

End Namespace
