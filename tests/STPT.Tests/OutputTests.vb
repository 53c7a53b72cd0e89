Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' Outputs and options of a parse, run behind the licence check on the sample profile of
''' ParsingTests: block A holds lines 4 and 5, block B line 9.
''' </summary>
Public Class OutputTests

    ''' <summary>
    ''' Setup runs before the profile is saved, so every option passes through the database before
    ''' the post-check steps run on the reloaded reader.
    ''' </summary>
    Private Shared Function Parsed(ByVal Folder As String, ByVal Setup As Action(Of clsFileReader)) As clsFileReader
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(Folder, Setup)
        RunAfterLicenceCheck(Reader)
        Return Reader
    End Function

    <Fact>
    Public Sub ResultsGoToTextFilesAndADataFileThatLoadsBack()
        Dim Folder As String = NewFolder()
        Dim Text As clsFileReader = Parsed(Folder, Sub(P)
                                                       P.TextFileName = IO.Path.Combine(Folder, "rows.txt")
                                                       P.DataFileName = IO.Path.Combine(Folder, "rows.prd")
                                                       P.SaveDataDelimiter = ";"
                                                   End Sub)
        ' Rows are joined with ";" and every row ends with CRLF, including the last, so the whole
        ' file is compared as UTF-8 text.
        Assert.Equal("1.0;2.0;3.0" & vbCrLf & "4.0;5.0;6.0" & vbCrLf & "7.0;8.0;9.0" & vbCrLf, System.Text.Encoding.UTF8.GetString(IO.File.ReadAllBytes(IO.Path.Combine(Folder, "rows.txt"))))
        Dim Loaded As New clsFileReader
        ' A new reader loads the .prd data file back with the same rank and Result as the parse
        ' that wrote it.
        Assert.True(Loaded.LoadParsedData(IO.Path.Combine(Folder, "rows.prd")))
        Assert.Equal(2, Loaded.TableRank)
        Assert.Equal(Text.Result, Loaded.Result)

        Dim Tables As clsFileReader = Parsed(Folder, Sub(P)
                                                         P.Mode = clsFileReader.ParseMode.Table
                                                         P.TextFileName = IO.Path.Combine(Folder, "table.txt")
                                                         ' In table mode each table goes to its own file,
                                                         ' numbered from StartFrom in steps of Increment:
                                                         ' block A to table5.txt and block B to table15.txt.
                                                         P.StartFrom = 5
                                                         P.Increment = 10
                                                         P.DataFileName = IO.Path.Combine(Folder, "tables.prd")
                                                     End Sub)
        ' With no SaveDataDelimiter set, the columns here are tab-separated.
        Assert.Equal({"1.0" & vbTab & "2.0" & vbTab & "3.0", "4.0" & vbTab & "5.0" & vbTab & "6.0"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "table5.txt")))
        Assert.Equal({"7.0" & vbTab & "8.0" & vbTab & "9.0"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "table15.txt")))
        ' The same Loaded reader is reused; loading the table data replaces rank 2 with 3 and the
        ' earlier Result.
        Assert.True(Loaded.LoadParsedData(IO.Path.Combine(Folder, "tables.prd")))
        Assert.Equal(3, Loaded.TableRank)
        Assert.Equal(Tables.Result, Loaded.Result)
        ' A text file that is not a data file, and a file that does not exist, both make
        ' LoadParsedData return False instead of throwing.
        Assert.False(Loaded.LoadParsedData(IO.Path.Combine(Folder, "rows.txt")))
        Assert.False(Loaded.LoadParsedData(IO.Path.Combine(Folder, "missing.prd")))
    End Sub

    <Fact>
    Public Sub ParseToFileWritesTheRowsWithItsDelimitersInsteadOfAResult()
        Dim Folder As String = NewFolder()
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(Folder, Sub(P)
                                                                                 ' With parse to file on, the three rows go only to
                                                                                 ' rows.csv, joined with commas.
                                                                                 P.ParseToFile = True
                                                                                 P.ParseToFileFileName = IO.Path.Combine(Folder, "rows.csv")
                                                                                 P.ParseToFileDataDelimiter = ","
                                                                                 P.RetrieveSelection = True
                                                                                 P.SelectionInclude = False
                                                                                 P.RowFilter = "2"
                                                                             End Sub)
        ' TempDirectory decides where the preprocessed temporary file is written, which the
        ' directory check below confirms.
        Reader.TempDirectory = Folder
        RunAfterLicenceCheck(Reader)
        ' Row filters are not applied to parse to file.
        Assert.Null(Reader.Result)
        Assert.Equal(Folder, IO.Path.GetDirectoryName(Reader.PreProcessedTempFileName))
        Assert.Equal({"1.0,2.0,3.0", "4.0,5.0,6.0", "7.0,8.0,9.0"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "rows.csv")))
        Parsed(Folder, Sub(P)
                           P.Mode = clsFileReader.ParseMode.Table
                           P.ParseToFile = True
                           P.ParseToFileFileName = IO.Path.Combine(Folder, "tables.csv")
                           P.ParseToFileDataDelimiter = ";"
                           ' With a table delimiter turned on, the "----" line is written before
                           ' each table, so block A's two rows and block B's one row each follow
                           ' their own marker.
                           P.ParseToFileTableDelimiter = True
                           P.ParseToFileTableDelimiterText = "----"
                       End Sub)
        Assert.Equal({"----", "1.0;2.0;3.0", "4.0;5.0;6.0", "----", "7.0;8.0;9.0"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "tables.csv")))
    End Sub

    <Fact>
    Public Sub AbsoluteLineNumbersReadThoseLinesOnly()
        Dim Reader As clsFileReader = Parsed(NewFolder(), Sub(P)
                                                              P.AbsoluteLineNumbersOn = True
                                                              P.AbsoluteLinenumbers = "2:3 9"
                                                          End Sub)
        Assert.Equal({({"Section", "A"}), ({"Temp", "Press", "Flow"}), ({"7.0", "8.0", "9.0"})}, Reader.Result)
        ' ParsedLinesInFile lists the file line each row came from, in the order the numbers were
        ' given.
        Assert.Equal({2, 3, 9}, Reader.ParsedLinesInFile)
        Dim Folder As String = NewFolder()
        Dim LongText As clsFileReader = Parsed(Folder, Sub(P)
                                                           P.FileName = WriteLines(Folder, "long.txt", Enumerable.Range(1, 150).Select(Function(N) "line " & N).ToArray())
                                                           P.AbsoluteLineNumbersOn = True
                                                           ' A 150-line range must give all 150 line numbers in
                                                           ' order.
                                                           P.AbsoluteLinenumbers = "1:150"
                                                       End Sub)
        Assert.Equal(Enumerable.Range(1, 150).ToArray(), LongText.ParsedLinesInFile)
        Dim Refused As clsFileReader = ParsingTests.LoadSampleProfile(NewFolder(), Sub(P) P.AbsoluteLinenumbers = "2:x")
        ' An end of range that is not a number fails the run with MyException and sets
        ' ErrorDescription.
        Assert.Throws(Of ErrorChecking.MyException)(Sub() RunAfterLicenceCheck(Refused))
        Assert.Equal("Invalid input for AbsoluteLineNumbers", Refused.ErrorDescription)
    End Sub

    <Fact>
    Public Sub RowAndColumnLabelsAreAddedToEachTable()
        Dim Labelled = Sub(P As clsFileReader)
                           P.RowLabelON = True
                           ' With UseVariableRowLabel and RepeatRowLabel, the label "Row" gets the
                           ' row's number appended: Row1, Row2, Row3.
                           P.RowLabels = "Row"
                           P.UseVariableRowLabel = True
                           P.RepeatRowLabel = True
                           P.ColumnLabelON = True
                           ' ColumnLabels holds one label per CRLF-separated line and becomes a
                           ' header row above the data.
                           P.ColumnLabels = "T" & vbCrLf & "P" & vbCrLf & "F"
                       End Sub
        Dim Rows As clsFileReader = Parsed(NewFolder(), Labelled)
        Assert.Equal({({"T", "P", "F"}), ({"Row1", "1.0", "2.0", "3.0"}), ({"Row2", "4.0", "5.0", "6.0"}), ({"Row3", "7.0", "8.0", "9.0"})}, Rows.Result)
        ' The header row comes from no line of the file, so its entry in ParsedLinesInFile is -1.
        Assert.Equal({-1, 4, 5, 9}, Rows.ParsedLinesInFile)
        Dim Tables As clsFileReader = Parsed(NewFolder(), Sub(P)
                                                              Labelled(P)
                                                              P.Mode = clsFileReader.ParseMode.Table
                                                          End Sub)
        ' In table mode each table gets its own header, and the row numbering starts again at Row1
        ' in the second table.
        Assert.Equal({({({"T", "P", "F"}), ({"Row1", "1.0", "2.0", "3.0"}), ({"Row2", "4.0", "5.0", "6.0"})}), ({({"T", "P", "F"}), ({"Row1", "7.0", "8.0", "9.0"})})}, Tables.Result)
        ' More tables than the label step's first buffer holds.
        Dim Folder As String = NewFolder()
        Dim Many As clsFileReader = Parsed(Folder, Sub(P)
                                                       ' Each block of four lines is "Section", "x", the
                                                       ' number N and a blank line. The flag with 2
                                                       ' relative lines lands on the number, so 1002
                                                       ' one-row tables result.
                                                       P.FileName = WriteLines(Folder, "many.txt", Enumerable.Range(1, 1002).SelectMany(Function(N) {"Section", "x", CStr(N), ""}).ToArray())
                                                       P.Mode = clsFileReader.ParseMode.Table
                                                       P.RowLabelON = True
                                                       P.RowLabels = "Row"
                                                       P.RepeatRowLabel = True
                                                   End Sub)
        Assert.Equal(1002, Many.Result.Length)
        ' Without UseVariableRowLabel the label stays plain "Row", and the last table holds the
        ' 1002nd number.
        Assert.Equal({({"Row", "1002"})}, Many.Result(1001))
    End Sub

    <Fact>
    Public Sub FiltersKeepOrDropRowsColumnsAndLinesAndReorderRows()
        ' Filtered turns selection on, includes or excludes by Include, then applies Setup's
        ' filter and returns only the Result.
        Dim Filtered = Function(Include As Boolean, Setup As Action(Of clsFileReader)) Parsed(NewFolder(), Sub(P)
                                                                                                                 P.RetrieveSelection = True
                                                                                                                 P.SelectionInclude = Include
                                                                                                                 Setup(P)
                                                                                                             End Sub).Result
        ' RowFilter counts from one: "2" keeps only the second row, and with Include off it drops
        ' only that row.
        Assert.Equal({({"4.0", "5.0", "6.0"})}, Filtered(True, Sub(P) P.RowFilter = "2"))
        Assert.Equal({({"1.0", "2.0", "3.0"}), ({"7.0", "8.0", "9.0"})}, Filtered(False, Sub(P) P.RowFilter = "2"))
        ' ColumnFilter "1 3" keeps the first and third words of every row.
        Assert.Equal({({"1.0", "3.0"}), ({"4.0", "6.0"}), ({"7.0", "9.0"})}, Filtered(True, Sub(P) P.ColumnFilter = "1 3"))
        ' TextFilter keeps or drops whole rows that contain "5.0".
        Assert.Equal({({"4.0", "5.0", "6.0"})}, Filtered(True, Sub(P) P.TextFilter = "5.0"))
        Assert.Equal({({"1.0", "2.0", "3.0"}), ({"7.0", "8.0", "9.0"})}, Filtered(False, Sub(P) P.TextFilter = "5.0"))
        Assert.Equal({({"1.0", "2.0", "3.0"})}, Filtered(True, Sub(P)
                                                                  ' GetNLines "1:2" reads rows 1.0 and 4.0 from block
                                                                  ' A and 7.0 from block B; the text filter then keeps
                                                                  ' only the row containing 1.0.
                                                                  P.GetNLines = "1:2"
                                                                  P.TextFilter = "1.0"
                                                              End Sub))
        ' Reordering lists the columns to keep, in order: "3 1" puts column 3 first and drops
        ' column 2, even with Include off.
        Assert.Equal({({"3.0", "1.0"}), ({"6.0", "4.0"}), ({"9.0", "7.0"})}, Filtered(False, Sub(P) P.ReOrderRowElements = "3 1"))
        ' Zero and negative numbers count back from the end: with three columns, 0 is column 3 and
        ' -1 is column 2.
        Assert.Equal({({"3.0", "2.0"}), ({"6.0", "5.0"}), ({"9.0", "8.0"})}, Filtered(False, Sub(P) P.ReOrderRowElements = "0 -1"))
        Dim Refused As clsFileReader = ParsingTests.LoadSampleProfile(NewFolder(), Sub(P) P.ReOrderRowElements = "3 one")
        Assert.Throws(Of ErrorChecking.MyException)(Sub() RunAfterLicenceCheck(Refused))
        ' A word that is not a number in the reorder list fails the run with error number 201.
        Assert.Equal(201, Refused.ErrorNumber)
    End Sub

    <Fact>
    Public Sub ALineOfSkipWordsOnlyIsLeftOutOfARecordInRowsTablesAndParseToFile()
        Dim Folder As String = NewFolder()
        Dim Skipped = Function(Setup As Action(Of clsFileReader)) Parsed(Folder, Sub(P)
                                                                                      P.FileName = WriteLines(Folder, "skipped.txt", "Section", "x", "1 2 3", "")
                                                                                      P.LinesRelativeToTextFlag = 1
                                                                                      P.GetNDataPoints = 2
                                                                                      P.LookNextLine = True
                                                                                      ' SkipWords is positional: "1" drops the first word
                                                                                      ' of each line. The flag line "x" is then empty and
                                                                                      ' left out, and "1 2 3" gives "2 3", which fills the
                                                                                      ' two data points.
                                                                                      P.SkipWords = "1"
                                                                                      Setup(P)
                                                                                  End Sub)
        Dim Rows As clsFileReader = Skipped(Sub(P) P.Mode = clsFileReader.ParseMode.Text)
        Assert.Equal({({"2", "3"})}, Rows.Result)
        Assert.Equal({3}, Rows.ParsedLinesInFile)
        ' Table mode gives the same record as a single one-row table.
        Assert.Equal({({({"2", "3"})})}, Skipped(Sub(P) P.Mode = clsFileReader.ParseMode.Table).Result)
        Skipped(Sub(P)
                    P.Mode = clsFileReader.ParseMode.Table
                    P.ParseToFile = True
                    P.ParseToFileFileName = IO.Path.Combine(Folder, "skipped.csv")
                    P.ParseToFileDataDelimiter = ","
                End Sub)
        ' Parse to file writes that record as a single comma-separated line.
        Assert.Equal({"2,3"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "skipped.csv")))
    End Sub

    <Fact>
    Public Sub SkipWordsMergedTablesAndTrimmedSpacesReshapeTheResult()
        ' SkipWords "2" drops the second word of every row, so 1.0 2.0 3.0 becomes 1.0 3.0.
        Assert.Equal({({"1.0", "3.0"}), ({"4.0", "6.0"}), ({"7.0", "9.0"})}, Parsed(NewFolder(), Sub(P) P.SkipWords = "2").Result)
        Dim Merged As clsFileReader = Parsed(NewFolder(), Sub(P)
                                                              P.Mode = clsFileReader.ParseMode.Table
                                                              P.MergeTablesInOne = True
                                                          End Sub)
        ' MergeTablesInOne turns the two tables into one rank-2 list holding the rows of both
        ' blocks in file order.
        Assert.Equal(2, Merged.TableRank)
        Assert.Equal({({"1.0", "2.0", "3.0"}), ({"4.0", "5.0", "6.0"}), ({"7.0", "8.0", "9.0"})}, Merged.Result)
        Dim Folder As String = NewFolder()
        Dim Spaced As clsFileReader = Parsed(Folder, Sub(P)
                                                         ' " a ,  b" is split on the comma and each word
                                                         ' trimmed, so {"a", "b"} remains.
                                                         P.FileName = WriteLines(Folder, "spaced.txt", "Section", " a ,  b", "")
                                                         P.LinesRelativeToTextFlag = 1
                                                         P.SpaceDelimited = False
                                                         P.CommaDelimited = True
                                                         P.RemoveLeadingAndTrailingSpaces = True
                                                     End Sub)
        Assert.Equal({({"a", "b"})}, Spaced.Result)
    End Sub
End Class
