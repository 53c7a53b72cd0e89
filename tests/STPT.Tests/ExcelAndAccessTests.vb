Imports ClosedXML.Excel
Imports Mono.Data.Sqlite
Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' WriteToExcel and WriteToDatabase, called as Parse calls them, on results of the tests' own.
''' </summary>
Public Class ExcelAndAccessTests

    ''' <summary>
    ''' The two rows differ in length, so the checks show how a short row is filled out: in the
    ''' table, the first row's missing Field3 comes back empty.
    ''' </summary>
    Private Shared ReadOnly Rows As String()() = {New String() {"a", "b"}, New String() {"c", "d", "e"}}
    ''' <summary>
    ''' The results have three levels: two tables, the second with two rows. With TableRank 3 the
    ''' rows of all tables are written one after another, and in the database each row gets its
    ''' table's index (0 or 1) in the Table column.
    ''' </summary>
    Private Shared ReadOnly Tables As String()()() = {New String()() {New String() {"t1"}}, New String()() {New String() {"t2a", "t2b"}, New String() {"t2c"}}}

    ''' <summary>
    ''' Lists each used cell of a sheet as address=text; the asserts expect the cells row by row.
    ''' </summary>
    Private Shared Function SheetCells(ByVal Workbook As String, ByVal Sheet As String) As String()
        Using Book As New XLWorkbook(Workbook)
            Return Book.Worksheet(Sheet).CellsUsed().Select(Function(C) C.Address.ToString(XLReferenceStyle.A1) & "=" & C.GetString()).ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The table read back from the SQLite file under the Access stand-in, one "name=value" list
    ''' per row, with the Date column left out.
    ''' </summary>
    Private Shared Function TableRows(ByVal Database As String, ByVal Table As String) As String()
        Using Connection As New SqliteConnection("Data Source=" & Database)
            Connection.Open()
            ' Ordering by rowid gives the rows in insertion order, so appended rows come after the
            ' earlier ones.
            Using Reader As SqliteDataReader = New SqliteCommand("SELECT * FROM [" & Table & "] ORDER BY rowid", Connection).ExecuteReader()
                Dim Found As New List(Of String)
                While Reader.Read()
                    ' ID is left out along with Date; Date is only checked to be filled in on
                    ' every row.
                    Found.Add(String.Join(",", Enumerable.Range(0, Reader.FieldCount).Where(Function(I) Reader.GetName(I) <> "Date" And Reader.GetName(I) <> "ID").
                        Select(Function(I) Reader.GetName(I) & "=" & If(Reader.IsDBNull(I), "", Reader.GetValue(I).ToString()))))
                    Assert.False(Reader.IsDBNull(Reader.GetOrdinal("Date")))
                End While
                Return Found.ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub AWorkbookIsWrittenThenAppendedToInANamedSheet()
        Dim Workbook As String = IO.Path.Combine(NewFolder(), "results.xlsx")
        Dim Reader As New clsFileReader With {.Result = Rows, .TableRank = 2, .ExcelAppend = False}
        ' With B2 as the top left, the two rows fill B2:C2 and B3:D3.
        Assert.True(Reader.WriteToExcel(Workbook, "Results", "B2", Nothing, Reader.TableRank))
        Reader.ExcelAppend = True
        ' With no top-left cell, the appended rows start at column A on row 4, the row after the
        ' last used one.
        Assert.True(Reader.WriteToExcel(Workbook, "Results", "", Nothing, Reader.TableRank))
        Assert.Equal({"B2=a", "C2=b", "B3=c", "C3=d", "D3=e", "A4=a", "B4=b", "A5=c", "B5=d", "C5=e"}, SheetCells(Workbook, "Results"))
        Reader.Result = Tables
        Reader.TableRank = 3
        Reader.ExcelAppend = False
        ' Writing a new sheet with ExcelAppend off leaves the other sheet's ten cells untouched,
        ' as the last assert checks.
        Assert.True(Reader.WriteToExcel(Workbook, "Tables", "", Nothing, Reader.TableRank))
        Assert.Equal({"A1=t1", "A2=t2a", "B2=t2b", "A3=t2c"}, SheetCells(Workbook, "Tables"))
        Assert.Equal(10, SheetCells(Workbook, "Results").Length)
    End Sub

    <Fact>
    Public Sub AProfileWithoutATopLeftCellParsesIntoItsWorkbookAgain()
        Dim Workbook As String = IO.Path.Combine(NewFolder(), "parsed.xlsx")
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(NewFolder(), Sub(P)
                                                                                     P.WriteToExcelFile = True
                                                                                     P.WorkbookName = Workbook
                                                                                     P.WorksheetName = "Parsed"
                                                                                     P.ExcelAppend = False
                                                                                 End Sub)
        ' The profile is run twice with the workbook deleted in between, so the second run must
        ' create the file again. With no ArrayTopLeft, the values start at A1.
        RunAfterLicenceCheck(Reader)
        IO.File.Delete(Workbook)
        RunAfterLicenceCheck(Reader)
        Assert.Equal({"A1=1.0", "B1=2.0", "C1=3.0", "A2=4.0", "B2=5.0", "C2=6.0", "A3=7.0", "B3=8.0", "C3=9.0"}, SheetCells(Workbook, "Parsed"))
    End Sub

    <Fact>
    Public Sub ATopLeftCellUpToColumnIVIsAcceptedAndOneWithoutARowIsRefused()
        Dim Workbook As String = IO.Path.Combine(NewFolder(), "placed.xlsx")
        Dim Placed = Function(TopLeft As String) ParsingTests.LoadSampleProfile(NewFolder(), Sub(P)
                                                                                                P.WriteToExcelFile = True
                                                                                                P.WorkbookName = Workbook
                                                                                                P.WorksheetName = "Parsed"
                                                                                                P.ExcelAppend = False
                                                                                                P.ArrayTopLeft = TopLeft
                                                                                            End Sub)
        ' AZ3 needs a two-letter column, and the next columns roll over from AZ to BA and BB.
        RunAfterLicenceCheck(Placed("AZ3"))
        Assert.Equal({"AZ3=1.0", "BA3=2.0", "BB3=3.0"}, SheetCells(Workbook, "Parsed").Take(3))
        ' "A" names a column but no row, so the run throws and sets this description.
        Dim Refused As clsFileReader = Placed("A")
        Assert.Throws(Of ErrorChecking.MyException)(Sub() RunAfterLicenceCheck(Refused))
        Assert.Equal("Invalid Excel Range input for ArrayTopLeft", Refused.ErrorDescription)
    End Sub

    <Theory>
    <InlineData(clsFileReader.DatabaseType.MSAccess2007)>
    <InlineData(clsFileReader.DatabaseType.MSAccessEarlierThan2007)>
    Public Sub AnAccessTableIsMadeAppendedToAndReplaced(ByVal Format As clsFileReader.DatabaseType)
        Dim Database As String = IO.Path.Combine(NewFolder(), "results.mdb")
        Dim Reader As New clsFileReader With {.DBType = Format, .Result = Rows, .TableRank = 2}
        ' Two writes of the same two rows append, giving four rows. Field1 to Field3 match the
        ' longest row, and Table stays empty because these results have no table level.
        Assert.True(Reader.WriteToDatabase(Database, "Parsed", Reader.AlterTable, Nothing))
        Assert.True(Reader.WriteToDatabase(Database, "Parsed", Reader.AlterTable, Nothing))
        Assert.Equal({"Field1=a,Field2=b,Field3=,Table=", "Field1=c,Field2=d,Field3=e,Table=", "Field1=a,Field2=b,Field3=,Table=", "Field1=c,Field2=d,Field3=e,Table="}, TableRows(Database, "Parsed"))
        Reader.DatabaseAppend = False
        ' With DatabaseAppend off, the three-level data replaces the earlier four rows instead of
        ' being added to them.
        Assert.True(Reader.WriteToDatabase(Database, "Parsed", Reader.AlterTable, Tables))
        Dim Replaced As String() = {"Field1=t1,Field2=,Field3=,Table=0", "Field1=t2a,Field2=t2b,Field3=,Table=1", "Field1=t2c,Field2=,Field3=,Table=1"}
        Assert.Equal(Replaced, TableRows(Database, "Parsed"))
        ' Data that cannot be exported replaces nothing.
        Assert.False(Reader.WriteToDatabase(Database, "Parsed", Reader.AlterTable, New String()() {}))
        Assert.Equal(Replaced, TableRows(Database, "Parsed"))
    End Sub

    <Theory>
    <InlineData(DataExportUI.ExportDestination.MSAccess2007)>
    <InlineData(DataExportUI.ExportDestination.MSAccess)>
    Public Sub AFailedAccessExportReportsItsError(ByVal Format As DataExportUI.ExportDestination)
        Dim Database As String = IO.Path.Combine(NewFolder(), "strict.mdb")
        Using Connection As New SqliteConnection("Data Source=" & Database)
            Connection.Open()
            ' The table is made beforehand with a NOT NULL column that the exported rows do not
            ' fill, so the export must fail and report it through LastError.
            Call New SqliteCommand("CREATE TABLE [Parsed] (ID INTEGER PRIMARY KEY, Required TEXT NOT NULL)", Connection).ExecuteNonQuery()
        End Using
        Dim Export As New DataExportUI With {.ExportAs = Format, .DatabaseName = Database, .TableName = "Parsed"}
        Assert.False(Export.Export(Rows))
        Assert.Equal("Unable to export Text", Export.LastError)
    End Sub

    <Fact>
    Public Sub WithoutCreateTableAMissingAccess2007TableIsAnError()
        Dim Reader As New clsFileReader With {.Result = Rows, .TableRank = 2, .CreateTable = False}
        ' With CreateTable off and a fresh path, the table does not exist, so the write throws and
        ' sets the description.
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.WriteToDatabase(IO.Path.Combine(NewFolder(), "none.accdb"), "Parsed", Reader.AlterTable, Nothing))
        Assert.Equal("Could not write to Database", Reader.ErrorDescription)
    End Sub
End Class
