Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports STPT_3_Assembly.ErrorChecking
Imports ADO = ADODB
Imports XL = Microsoft.Office.Interop.Excel
Imports Interop.Scripting.StrongNamed
Imports System.Text.RegularExpressions
Partial Public Class clsFileReader

#Region "Private members"

#End Region

#Region "Procedures"

    'QUALETRO 3.50.1 added fixed field length, 3.50.9 added SkipWords
    Private Function ProcessRegularExpression(ByRef SourceText As String) As Object
        ' Holds the source text cut into CRLF lines when parsing in memory. In parse-to-file mode
        ' it stays Nothing and lines come from ReadText2 instead.
        Dim SplitAArray() As String
        ' Buffers the word arrays of lines that have not yet reached RealGTD words between them,
        ' so that one record can be built from several lines.
        Dim TempArray()() As String
        Dim i As Long
        Dim RowCounter As Long
        ' Counts the records stored so far in the current table. It is also the index of the next
        ' free row and, in text mode, the index into LFile for the expected word count.
        Dim ParsedRecordsInCurrentTable As Long
        'QUALETRO 3.45.1 see last testing results
        Dim RecordsReaded As Long
        Dim j As Integer
        Dim ReadText As TextStream
        ' Index into LFile across all tables in table mode. Unlike ParsedRecordsInCurrentTable, it
        ' is not reset when a new table starts.
        Dim Line1RealGetNDataTable As Integer
        Dim TempColumnArray()() As String
        Dim LFile() As String
        ' Running line index over the whole source in table mode. It indexes SplitAArray and
        ' LinesInFile, while RowCounter restarts for each table.
        Dim CurrRow As Double
        Dim TotalRowsInFile As Double
        Dim TempTable()()() As String
        Dim TempTbl() As String
        Dim CurrLine As String
        Dim SplitBArray() As String
        Dim SplitBArray2() As String
        Dim CFA() As String = Nothing
        Dim TempArrayString()() As String
        Dim TempArrayString2()()() As String
        Dim TempTable2()() As String
        Dim NonStructuralTables2()() As String
        Dim fso2 As FileSystemObject
        Dim ReadText2 As TextStream
        Dim WriteText2 As TextStream
        Dim i2 As Integer
        Dim j2 As Integer
        Dim ColumnFilterExceptionText As String = "||"
        Dim ArrColumnFilter() As String
        Dim RowFilterArray() As String
        Dim SkipWordsArray() As Integer
        Dim k As Integer
        Dim fs As FileSystemObject
        Dim FoundIndex As Integer

        '#### Initialize all empty arrays to buil strings variables.
        CurrRow = 0
        TotalRowsInFile = 0
        SplitAArray = Nothing
        TempTable2 = Nothing
        CurrLine = Nothing
        TempTable = Nothing
        TempColumnArray = Nothing
        SplitBArray = Nothing
        RowFilterArray = Nothing
        ArrColumnFilter = Nothing
        TempArrayString = Nothing
        TempArrayString2 = Nothing
        TempArray = Nothing
        WriteText2 = Nothing
        fso2 = New FileSystemObject
        ReadText = Nothing
        ReadText2 = Nothing
        'QUALETRO 4.00.2 Add
        fs = New FileSystemObject
        Line1RealGetNDataTable = 0
        ' RealGetNData holds one count per line. Quotes are removed and the text is split on CRLF
        ' so each entry can be read with CDbl or CLng.
        LFile = Split(Replace(RealGetNData.ToString(), Chr(34), ""), vbCrLf)
        ' Drops the last element, which is empty when the text ends with CRLF: "3" CRLF "4" CRLF
        ' splits to {"3","4",""} and becomes {"3","4"}.
        Array.Resize(LFile, UBound(LFile, 1))

        Try

            If ParseToFile Then

                ' The output file is created, overwriting any file of that name, and the
                ' pre-processed temporary file is opened. Each row is then written as soon as it
                ' is parsed instead of being kept in memory.
                WriteText2 = fso2.CreateTextFile(ParseToFileFileName, True, False)
                ReadText2 = fs.OpenTextFile(ParseToFileSourceTextFileName, IOMode.ForReading)
            End If

            ' This pattern is used only to cut the source into lines at CRLF. The same field is
            ' replaced below by the word delimiter pattern.
            RegExObject = New Regex(ControlChars.CrLf)

            'Need to be split because ParsetoFile proc reads lines one by one.
            If Not ParseToFile Then

                SplitAArray = RegExObject.Split(SourceText)
            End If

            Dim RoX As RegexOptions
            ' With WordDelimiterMatchCase off, the delimiter pattern ignores letter case.
            If WordDelimiterMatchCase = False Then
                RoX = RegexOptions.IgnoreCase
            Else
                RoX = RegexOptions.None
            End If

            RegExObject = New Regex(RegExDelimString, RoX)
            ' Split with no delimiter cuts the filters at spaces into ranges that IsInRange tests
            ' later. When RetrieveSelection is off both arrays stay Nothing and nothing is
            ' filtered.
            If RetrieveSelection Then
                If RowFilter <> "" Then
                    RowFilterArray = Split(RowFilter)
                End If
                If ColumnFilter <> "" Then
                    ArrColumnFilter = Split(ColumnFilter)
                End If
            End If

            ' Text mode treats the whole source as one table of rows. Table mode, below, splits it
            ' into tables whose line counts come from TableLineNumberData.
            If Mode = TextModeConst Then 'QUALETRO 3.35.0 
                If Not ParseToFile Then
                    'Need to be resize
                    ReDim TempColumnArray(UBound(SplitAArray, 1))
                    ' In parse-to-file mode UBoundR is not set here, so the loop runs up to the
                    ' value it already holds.
                    UBoundR = UBound(SplitAArray, 1)
                End If

                ParsedRecordsInCurrentTable = 0
                TempArray = Nothing

                ' Write position in SplitBArray2 while a record that spans several lines is
                ' joined. It is reset to 0 after each joined record.
                Dim arrCounter As Integer 'must be incremented only inside the table creating process
                For i = 0 To UBoundR
                    'QUALETRO 3.45.0 moved from bottom and sure that structural elements are skipped and all rowcounters are incremented
                    If RS = True And Not IsNothing(RowFilterArray) Then
                        ' Filter positions are 1-based line numbers over the whole source. With SI
                        ' off the lines in range are dropped; with SI on only those lines are
                        ' kept. In parse-to-file mode the test never matches, so no line is
                        ' dropped here.
                        If (IsInRange((i + 1), RowFilterArray) And Not SI And Not ParseToFile) Or (Not IsInRange((i + 1), RowFilterArray) And SI And Not ParseToFile) Then
                            'Mark out the structural element line at LinesInFile array, to cancel it on the output
                            LinesInFile(i) = -1
                            ' The dropped line was marked -1 in LinesInFile, and the cleanup at
                            ' the end removes those marks.
                            GoTo NextRow
                        End If
                    End If
                    'end of qualetro 3.45. change
                    If Not ParseToFile Then
                        CurrLine = SplitAArray(i)

                    Else

                        ' Lines are read in step with i, so the temporary file must hold at least
                        ' UBoundR + 1 lines.
                        CurrLine = ReadText2.ReadLine()
                    End If
                    'QUALETRO 3.35.0 we should publish the table even if there is no defined number of data
                    If GetNData <> 0 And GetNData <> -1 Then
                        ' A positive GetNData gives each record a word count, RealGTD. Words
                        ' beyond it are cut, and shorter lines are buffered until enough words
                        ' have been read.
                        If CW = Nothing Then
                            SplitBArray = RegExObject.Split(CurrLine)
                            ' WordsToIncludeOrExclude turns the SkipWords positions into indexes
                            ' of this line's words, or returns Nothing when none apply.
                            SkipWordsArray = WordsToIncludeOrExclude(SplitBArray, SkipWords)

                            'Calculate the rdecnum, and if needed resize
                            If Not IsNothing(SkipWordsArray) Then

                                Dim RI As Integer
                                Dim VDV As Boolean
                                Dim arrCounter2 As Integer = 0
                                ' Copies the words whose index is not in SkipWordsArray.
                                ' ValueToSearchFor is a field because the Array.Exists predicate
                                ' receives only the element. Example: words {a,b,c,d} with skip
                                ' indexes {1,3} give {a,c}.
                                Dim ArrT(UBound(SplitBArray)) As String
                                For RI = 0 To UBound(SplitBArray)
                                    ValueToSearchFor = RI
                                    VDV = Array.Exists(SkipWordsArray, AddressOf SearchInArrayForValue)
                                    If VDV = False Then
                                        ArrT(arrCounter2) = SplitBArray(RI)
                                        arrCounter2 = arrCounter2 + 1
                                    End If
                                Next
                                Array.Resize(ArrT, arrCounter2)
                                SplitBArray = ArrT
                            End If
                        Else
                            SplitBArray = ReturnFixedWidthColumns(CurrLine)
                        End If
                        ' RealGTD is the smaller of GetNData and this record's LFile entry. For
                        ' example, GetNData 5 with entry "3" gives 3.
                        If GetNData > CDbl(LFile(ParsedRecordsInCurrentTable)) Then
                            RealGTD = CLng(LFile(ParsedRecordsInCurrentTable))
                        Else
                            RealGTD = GetNData
                        End If
                        ' Without LookNextLine the word count restarts on every line. With it, the
                        ' count carries over from buffered lines, so a record can span lines.
                        If Not LookNextLine Then
                            RecordsReaded = 0
                        End If

                        'QUALETRO 3.35.0 The SplitBArray may be empty (ex: the data delimiter * and the line is full of "*" contents, or every word is a skip word)
                        If Not (Join(SplitBArray, "") = "" And UBound(SplitBArray) <= 0) Then
                            ' A line counts as empty only when it has at most one element and that
                            ' element is empty. In memory such a line is marked -1 and skipped; in
                            ' parse-to-file mode it continues through the branches below.
                            RecordsReaded = RecordsReaded + UBound(SplitBArray) + 1
                        ElseIf Not ParseToFile Then
                            LinesInFile(i) = -1
                            GoTo NextRow
                        End If

                        ' When the line alone holds at least RealGTD words, the record is its
                        ' first RealGTD words and the buffer is not used.
                        If RealGTD <= UBound(SplitBArray) + 1 Then

                            'QUALETRO 3.30.1
                            ReDim Preserve SplitBArray(RealGTD - 1)
                            ' Here the column filter runs after the cut, so each filtered column
                            ' leaves the row with fewer than RealGTD words.
                            SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)
                            If Not IsNothing(SplitBArray) Then
                                If Not ParseToFile Then
                                    TempColumnArray(ParsedRecordsInCurrentTable) = SplitBArray
                                Else
                                    WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                                End If
                                ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                            End If

                        Else
                            'Save 
                            If RecordsReaded >= RealGTD Then
                                ' The current line is trimmed so that buffered and current words
                                ' total RealGTD. Example: RealGTD 5, one buffered line of 3 words
                                ' and a current line of 4 words give RecordsReaded 7. The current
                                ' line keeps UBound 3 - (7 - 5) = 1, which is 2 words, and 3 + 2 =
                                ' 5.
                                ReDim Preserve SplitBArray(UBound(SplitBArray) - (RecordsReaded - RealGTD))
                                Erase SplitBArray2
                                ' Sized from RecordsReaded as room for the buffered and current
                                ' words. The resize below drops any slots left unused.
                                ReDim SplitBArray2(RecordsReaded)
                                ' Buffered lines come first, in the order they were read, followed
                                ' by the trimmed current line.
                                For i2 = 0 To UBound(TempArray, 1)
                                    For j2 = 0 To UBound(TempArray(i2), 1)
                                        SplitBArray2(arrCounter) = TempArray(i2)(j2)
                                        arrCounter = arrCounter + 1
                                    Next
                                Next

                                For i2 = 0 To UBound(SplitBArray)
                                    SplitBArray2(arrCounter) = SplitBArray(i2)
                                    arrCounter = arrCounter + 1
                                Next

                                Array.Resize(SplitBArray2, arrCounter)
                                ' Restarting j makes the next buffered line overwrite TempArray
                                ' from index 0, and the ReDim Preserve shrinks the buffer to
                                ' match.
                                j = 0

                                'QUALETRO 3.45.1 fix filter passing mistake to the empty element and column filter function
                                SplitBArray2 = EmptyElementAndColumnFilter(SplitBArray2, ArrColumnFilter)
                                If Not IsNothing(SplitBArray2) Then
                                    If Not ParseToFile Then
                                        TempColumnArray(ParsedRecordsInCurrentTable) = SplitBArray2
                                    Else
                                        WriteText2.WriteLine(Join(SplitBArray2, ParseToFileDataDelimiter))
                                    End If
                                    ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                                End If
                                RecordsReaded = 0
                                arrCounter = 0
                            Else
                                'QUALETRO 3.30.1 dim the temp array in two dimension
                                ReDim Preserve TempArray(j)
                                ' The words read so far are too few, so the line waits in
                                ' TempArray until a later line completes the record.
                                TempArray(j) = SplitBArray
                                j = j + 1
                            End If
                        End If
                    ElseIf CW = Nothing Then

                        ' With GetNData 0 or -1 there is no word count: all words of the line left
                        ' after removing skip words form the row.
                        SplitBArray = RegExObject.Split(CurrLine)
                        SkipWordsArray = WordsToIncludeOrExclude(SplitBArray, SkipWords)

                        'Calculate the rdecnum, and if needed resize
                        If Not IsNothing(SkipWordsArray) Then

                            Dim RI As Integer
                            Dim VDV As Boolean
                            Dim arrCounter2 As Integer = 0
                            Dim ArrT(UBound(SplitBArray)) As String
                            For RI = 0 To UBound(SplitBArray)
                                ValueToSearchFor = RI
                                VDV = Array.Exists(SkipWordsArray, AddressOf SearchInArrayForValue)
                                If VDV = False Then
                                    ArrT(arrCounter2) = SplitBArray(RI)
                                    arrCounter2 = arrCounter2 + 1
                                End If
                            Next
                            Array.Resize(ArrT, arrCounter2)
                            SplitBArray = ArrT
                        End If
                        'ReplaceEmptyValuesWithText
                        If ReplaceEmptyValuesWithText <> "" Then
                            ' Regex.Split yields empty strings between adjacent delimiters. When
                            ' ReplaceEmptyValuesWithText is set, those empties are replaced by it.
                            For i2 = 0 To UBound(SplitBArray)
                                If SplitBArray(i2) = "" Then
                                    SplitBArray(i2) = ReplaceEmptyValuesWithText
                                End If
                            Next
                        End If
                        SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)

                        If Not IsNothing(SplitBArray) Then
                            If Not ParseToFile Then
                                TempColumnArray(ParsedRecordsInCurrentTable) = SplitBArray
                            Else
                                WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                            End If
                            ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                        End If
                    Else
                        ' A set CW selects fixed-width columns. ReturnFixedWidthColumns cuts the
                        ' line instead of the delimiter regex, and this branch applies no skip
                        ' words and no count limit.
                        SplitBArray = ReturnFixedWidthColumns(CurrLine)
                        SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)
                        If Not IsNothing(SplitBArray) Then
                            If Not ParseToFile Then
                                TempColumnArray(ParsedRecordsInCurrentTable) = SplitBArray
                            Else
                                WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                            End If
                            ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                        End If
                    End If
' Every skipped line jumps here, and the For loop still advances i.
NextRow:
                Next

                'Resize the table to the number of fullfilled rows.
                Array.Resize(TempColumnArray, CInt(ParsedRecordsInCurrentTable))
                ' In memory the result is a jagged array of rows, each an array of words, trimmed
                ' to the rows actually stored.
                If Not ParseToFile Then
                    Result = TempColumnArray
                Else

                    ReadText2.Close()
                    WriteText2.Close()
                    ' In parse-to-file mode the rows exist only in the output file, so Result is
                    ' Nothing, though TableRank is still set.
                    Result = Nothing
                End If
                TableRank = 2
            ElseIf Mode = TableModeConst Then 'QUALETRO 3.35.0 
                ' One slot per table, where TableLineNumberData(i) is the number of source lines
                ' in table i.
                ReDim TempTable(UBound(TableLineNumberData, 1))
                TotalRowsInFile = 0
                CurrRow = 0

                Dim arrCounter As Integer
                'Main start and end points of cycles in 3 different functions are compatible.(RanktoDepth,ReturnColumnNumbers,ProcessRegExp)
                For i = 0 To UBound(TableLineNumberData, 1)
                    ' Each table's row buffer starts with one slot per source line, the most rows
                    ' that table can produce. Unused slots are cut after the table.
                    ReDim TempTable2(TableLineNumberData(i) - 1)
                    ' When enabled, ParseToFileTableDelimiterText is written before each table's
                    ' rows so the tables can be told apart in the output file.
                    If ParseToFileTableDelimiter And ParseToFile Then
                        WriteText2.WriteLine(ParseToFileTableDelimiterText)
                    End If
                    ParsedRecordsInCurrentTable = 0
                    'To get the GetDataNumber Array temporarily to store the lines with error about the values in the data lines
                    'QUALETRO 3.25.0 divide the number of lines by the number of tables to decide the number of expected records in each tables (named as rdc)

                    For RowCounter = 0 To UBound(TempTable2, 1)
                        If GetNData <> 0 And GetNData <> -1 Then
                            ' In table mode RealGTD comes from the LFile entry at
                            ' Line1RealGetNDataTable, which counts records over all tables. It is
                            ' computed before the row filter.
                            If GetNData > CDbl(LFile(Line1RealGetNDataTable)) Then
                                RealGTD = CLng(LFile(Line1RealGetNDataTable))
                            Else
                                RealGTD = (GetNData)
                            End If
                        End If
                        If RS = True And Not IsNothing(RowFilterArray) Then
                            ' Unlike text mode, positions here are 1-based line numbers within the
                            ' current table, so a range applies again in every table.
                            If (IsInRange((RowCounter + 1), RowFilterArray) And Not SI) Or (Not IsInRange((RowCounter + 1), RowFilterArray) And SI) Then
                                ' In parse-to-file mode a matched line is not skipped and is
                                ' parsed like any other.
                                If Not ParseToFile Then
                                    'Mark out the structural element line at LinesInFile array, to cancel it on the output
                                    LinesInFile(CInt(CurrRow)) = -1
                                    ' CurrRow advances even for a dropped line, which keeps it
                                    ' aligned with SplitAArray and LinesInFile.
                                    CurrRow = CurrRow + 1
                                    GoTo NextRow2
                                End If
                            End If
                        End If
                        If Not ParseToFile Then
                            ' Source lines are indexed by CurrRow rather than RowCounter, because
                            ' CurrRow runs on across tables.
                            CurrLine = SplitAArray(CInt(CurrRow))
                        Else 'QUALETRO 3.45
                            'saving the QUALETRO 3.50.8 ver.
                            CurrLine = ReadText2.ReadLine()
                        End If

                        If GetNData <> 0 And GetNData <> -1 Then

                            'Könnyebb a fő ciklusban a sortört alapján vizsgálni, igy nincs 2 felesleges belső ciklus.
                            If CW = Nothing Then
                                SplitBArray = RegExObject.Split(CurrLine)

                                SkipWordsArray = WordsToIncludeOrExclude(SplitBArray, SkipWords)

                                'Calculate the rdecnum, and if needed resize
                                If Not IsNothing(SkipWordsArray) Then

                                    Dim RI As Integer
                                    Dim VDV As Boolean
                                    Dim arrCounter2 As Integer = 0
                                    Dim ArrT(UBound(SplitBArray)) As String
                                    For RI = 0 To UBound(SplitBArray)
                                        ValueToSearchFor = RI
                                        VDV = Array.Exists(SkipWordsArray, AddressOf SearchInArrayForValue)
                                        If VDV = False Then
                                            ArrT(arrCounter2) = SplitBArray(RI)
                                            arrCounter2 = arrCounter2 + 1
                                        End If
                                    Next
                                    ' If every word of the line is a skip word, SplitBArray
                                    ' becomes Nothing, and the check below treats that as an empty
                                    ' line.
                                    If arrCounter2 > 0 Then
                                        Array.Resize(ArrT, arrCounter2)
                                        SplitBArray = ArrT
                                    Else
                                        SplitBArray = Nothing
                                    End If
                                End If
                            Else
                                SplitBArray = ReturnFixedWidthColumns(CurrLine)
                            End If
                            ' Here the column filter runs before the RealGTD test, and
                            ' EmptyElementAndColumnFilter lowers RealGTD by one per dropped
                            ' column. Example: RealGTD 5 and a 6-word line with 2 filtered columns
                            ' leave 4 words and RealGTD 3, so the row keeps 3 words.
                            SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)

                            'QUALETRO 3.35.0 
                            If Not LookNextLine Then
                                RecordsReaded = 0
                            End If

                            If Not IsNothing(SplitBArray) Then
                                RecordsReaded = RecordsReaded + UBound(SplitBArray) + 1
                            Else 'QUALETRO 3.45.1
                                ' A line with no words left is marked -1 in memory. In both modes
                                ' CurrRow still advances and no row is written.
                                If Not ParseToFile Then LinesInFile(CInt(CurrRow)) = -1
                                CurrRow = CurrRow + 1
                                GoTo NextRow2
                            End If

                            If RealGTD <= UBound(SplitBArray) + 1 Then
                                ReDim Preserve SplitBArray(RealGTD - 1)
                                If Not IsNothing(SplitBArray) Then
                                    If Not ParseToFile Then
                                        'QUALETRO 4.00.0
                                        TempTable2(ParsedRecordsInCurrentTable) = SplitBArray
                                    Else
                                        WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                                    End If
                                    ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                                    ' Line1RealGetNDataTable advances only when a row is stored,
                                    ' so the next LFile entry is read for the next stored record.
                                    Line1RealGetNDataTable = Line1RealGetNDataTable + 1
                                End If
                            Else
                                'QUALETRO 3.24.1
                                'QUALETRO 3.35.0
                                'QUALETRO 3.45
                                If RecordsReaded >= RealGTD Then
                                    ' Same joining as in text mode: the current line is trimmed so
                                    ' that buffered plus current words equal RealGTD.
                                    ReDim Preserve SplitBArray(UBound(SplitBArray) - (RecordsReaded - RealGTD))

                                    Erase SplitBArray2
                                    ReDim SplitBArray2(RecordsReaded)
                                    For i2 = 0 To UBound(TempArray, 1)
                                        For j2 = 0 To UBound(TempArray(i2), 1)
                                            SplitBArray2(arrCounter) = TempArray(i2)(j2)
                                            arrCounter = arrCounter + 1
                                        Next
                                    Next

                                    For i2 = 0 To UBound(SplitBArray)

                                        SplitBArray2(arrCounter) = SplitBArray(i2)
                                        arrCounter = arrCounter + 1
                                    Next

                                    Array.Resize(SplitBArray2, arrCounter)
                                    SplitBArray2 = EmptyElementAndColumnFilter(SplitBArray2, ArrColumnFilter)
                                    If Not IsNothing(SplitBArray2) Then
                                        If Not ParseToFile Then

                                            TempTable2(ParsedRecordsInCurrentTable) = SplitBArray2
                                        Else
                                            WriteText2.WriteLine(Join(SplitBArray2, ParseToFileDataDelimiter))
                                        End If
                                        ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                                        Line1RealGetNDataTable = Line1RealGetNDataTable + 1
                                    End If

                                    ' In table mode j is reset together with the word counters
                                    ' once a joined record is done.
                                    j = 0
                                    RecordsReaded = 0
                                    arrCounter = 0
                                Else
                                    'QUALETRO 3.30.1
                                    'QUALETRO 3.30.1 dim the temp array in two dimension
                                    ReDim Preserve TempArray(j)
                                    ' Too few words so far, so the line is buffered until a later
                                    ' line in the same pass completes the record.
                                    TempArray(j) = SplitBArray
                                    j = j + 1
                                End If
                            End If
                        ElseIf CW = Nothing Then
                            SplitBArray = RegExObject.Split(CurrLine)
                            SkipWordsArray = WordsToIncludeOrExclude(SplitBArray, SkipWords)
                            'Calculate the rdecnum, and if needed resize
                            If Not IsNothing(SkipWordsArray) Then

                                Dim RI As Integer
                                Dim VDV As Boolean
                                Dim arrCounter2 As Integer = 0
                                Dim ArrT(UBound(SplitBArray)) As String
                                For RI = 0 To UBound(SplitBArray)
                                    ValueToSearchFor = RI
                                    VDV = Array.Exists(SkipWordsArray, AddressOf SearchInArrayForValue)
                                    If VDV = False Then
                                        ArrT(arrCounter2) = SplitBArray(RI)
                                        arrCounter2 = arrCounter2 + 1
                                    End If
                                Next
                                Array.Resize(ArrT, arrCounter2)
                                SplitBArray = ArrT
                            End If

                            If ReplaceEmptyValuesWithText <> "" Then
                                For i2 = 0 To UBound(SplitBArray)
                                    If SplitBArray(i2) = "" Then
                                        SplitBArray(i2) = ReplaceEmptyValuesWithText
                                    End If
                                Next
                            End If

                            ' No RealGTD test follows in this branch, so a column dropped here
                            ' only shortens the row.
                            SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)
                            If Not IsNothing(SplitBArray) Then
                                If Not ParseToFile Then
                                    TempTable2(ParsedRecordsInCurrentTable) = SplitBArray
                                Else
                                    WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                                End If
                                ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                                Line1RealGetNDataTable = Line1RealGetNDataTable + 1
                            End If

                        Else
                            ' The fixed-width branch applies only the column filter, with no skip
                            ' words and no word count.
                            SplitBArray = ReturnFixedWidthColumns(CurrLine)
                            SplitBArray = EmptyElementAndColumnFilter(SplitBArray, ArrColumnFilter)
                            If Not IsNothing(SplitBArray) Then
                                If Not ParseToFile Then
                                    TempTable2(ParsedRecordsInCurrentTable) = SplitBArray
                                Else
                                    WriteText2.WriteLine(Join(SplitBArray, ParseToFileDataDelimiter))
                                End If
                                ParsedRecordsInCurrentTable = ParsedRecordsInCurrentTable + 1
                                Line1RealGetNDataTable = Line1RealGetNDataTable + 1
                            End If
                        End If

                        'QUALETRO 3.45.0
                        CurrRow = CurrRow + 1
' Dropped lines jump here; CurrRow was already advanced before the jump.
NextRow2:
                    Next


                    If Not ParseToFile Then


                        'Resize the table to the number of fullfilled rows.
                        Array.Resize(TempTable2, CInt(ParsedRecordsInCurrentTable))
                        ' Stores the table trimmed to the rows it produced. In parse-to-file mode
                        ' the tables are not kept in memory.
                        TempTable(i) = TempTable2


                    End If
                Next
                If Not ParseToFile Then


                    Result = TempTable


                Else
                    ReadText2.Close()
                    WriteText2.Close()
                    ' After all lines have been read and written out, table mode deletes the
                    ' pre-processed temporary file named for this run.
                    fs.DeleteFile(ParseToFileSourceTextFileName, True)

                    Result = Nothing
                End If

                ' TableRank 3 marks Result as tables of rows of words. Reorder and the merge below
                ' test this value.
                TableRank = 3
            End If


            'QUALETRO 3.25.1 Based on a testing the code in this block to put up the different filtered tables in one sheet below each other must be tested carefully... compare and admit.
            If Not ParseToFile And TableRank = 3 And MergeTablesInOne Then

                ' MergeTablesInOne flattens all tables into one list of rows. The list grows
                ' TempArrayRows slots at a time: with TempArrayRows 10 it starts with 11 slots (0
                ' to 10) and grows to 21 when the twelfth row arrives.
                ReDim NonStructuralTables2(TempArrayRows)

                For i = 0 To UBound(Result)
                    For j = 0 To UBound(Result(i))

                        ' Each row is shifted right by ColOff, leaving positions 0 to ColOff-1 as
                        ' Nothing. Example: ColOff 2 and row {"a","b"} give {Nothing, Nothing,
                        ' "a", "b"}.
                        ReDim TempTbl(UBound(Result(i)(j)) + ColOff)
                        For i2 = 0 To UBound(Result(i)(j))

                            TempTbl(i2 + ColOff) = Result(i)(j)(i2)

                        Next

                        ' k counts rows across all tables and starts at 0 as declared, so it is
                        ' also the next free slot.
                        If UBound(NonStructuralTables2) < k Then
                            ReDim Preserve NonStructuralTables2((UBound(NonStructuralTables2) + TempArrayRows))
                        End If
                        'QUALETRO 3.29.6
                        NonStructuralTables2(k) = TempTbl
                        k = k + 1
                    Next j
                Next i

                ' Cuts the spare growth slots so the merged list holds exactly k rows.
                Array.Resize(NonStructuralTables2, k)

                ' The merged result is rows of words, so its rank becomes 2, as in text mode.
                TableRank = 2

                Result = NonStructuralTables2
            End If

            ' LinesInFile is tidied only in memory, because only then are lines marked -1.
            If ParseToFile = False Then


                'QUALETRO Clear the empty elements
                FoundIndex = Array.FindIndex(LinesInFile, AddressOf IsAZero)
                ' Everything from the first 0 entry onward is cut from LinesInFile.
                If FoundIndex <> -1 Then
                    Array.Resize(LinesInFile, FoundIndex)
                End If

                FoundIndex = Array.FindIndex(LinesInFile, AddressOf IsAMinus1)
                If FoundIndex <> -1 Then
                    ' Sorting ascending and then reversing puts the -1 marks after the larger
                    ' entries. Cutting at the first -1 drops them, and the last Reverse leaves the
                    ' kept entries in ascending order. Example: {3,-1,5,7} sorts to {-1,3,5,7},
                    ' reverses to {7,5,3,-1}, is cut to {7,5,3} and ends as {3,5,7}.
                    Array.Sort(LinesInFile)
                    Array.Reverse(LinesInFile)
                    Dim LLimit As Integer
                    LLimit = Array.FindIndex(LinesInFile, AddressOf IsAMinus1)
                    Array.Resize(LinesInFile, LLimit)
                    Array.Reverse(LinesInFile)
                End If


            End If

            ' The return value is True whenever no exception occurs. The parsed data itself is in
            ' Result, or in the output file.
            ProcessRegularExpression = True


        Catch MyEx As MyException
            Throw MyEx
        Catch ex As Exception

            ' Any other failure becomes MyException 44, while a MyException thrown by a called
            ' method keeps its own number.
            ErrNum = 44
            Throw New MyException(ErrNum)

        Finally
            ' After an error the parse-to-file streams are freed here; closing them again after a
            ' finished run does no harm.
            If Not IsNothing(ReadText2) Then ReadText2.Close()
            If Not IsNothing(WriteText2) Then WriteText2.Close()
        End Try

    End Function

    ''' <summary>
    ''' Predicate for Array search methods. By Visual Basic string comparison, s = Nothing is also
    ''' true for an empty string.
    ''' </summary>
    Private Shared Function IsANothing(ByVal s As String) As Boolean
        IsANothing = False
        Try
            If s = Nothing Then
                IsANothing = True
            End If
        Catch ex As MyException
            Throw ex
        Catch ex As Exception
            ErrNum = 199
            Throw New MyException(ErrNum)
        End Try
    End Function

    ''' <summary>
    ''' Predicate used with Array.FindIndex on LinesInFile to find where the 0 entries begin.
    ''' </summary>
    Private Shared Function IsAZero(ByVal s As Integer) As Boolean
        IsAZero = False
        Try
            If s = 0 Then
                IsAZero = True
            End If
        Catch ex As MyException
            Throw ex
        Catch ex As Exception
            ErrNum = 199
            Throw New MyException(ErrNum)
        End Try
    End Function
    ''' <summary>
    ''' Predicate used with Array.FindIndex to locate the -1 marks of dropped lines.
    ''' </summary>
    Private Shared Function IsAMinus1(ByVal s As Integer) As Boolean
        IsAMinus1 = False
        Try
            If s = -1 Then
                IsAMinus1 = True
            End If
        Catch ex As MyException
            Throw ex
        Catch ex As Exception
            ErrNum = 199
            Throw New MyException(ErrNum)
        End Try
    End Function
    ''' <summary>
    ''' Predicate for Array.Exists that compares each skip index with the ValueToSearchFor field,
    ''' which the caller sets before every call. Failures become MyException 71.
    ''' </summary>
    Private Function SearchInArrayForValue(ByVal s As Integer) As Boolean
        SearchInArrayForValue = False
        Try
            If s = ValueToSearchFor Then
                SearchInArrayForValue = True
            End If
        Catch ex As MyException
            Throw ex
        Catch ex As Exception
            ErrNum = 71
            Throw New MyException(ErrNum)
        End Try

    End Function

    ''' <summary>
    ''' Removes the columns selected by the column filter from one row and returns the rest.
    ''' Positions are 1-based, and SI inverts the selection as it does for rows. With no filter
    ''' active it returns the input array itself.
    ''' </summary>
    Private Function EmptyElementAndColumnFilter(ByRef InputString() As String, ByRef CFA() As String) As Object
        Dim FilteredCount As Integer
        Dim i2 As Integer
        EmptyElementAndColumnFilter = Nothing
        Try
            ' A line whose words were all skipped stays Nothing, and the caller skips it.
            If IsNothing(InputString) Then Exit Function
            Dim FilterAppliedString(UBound(InputString, 1)) As String
            ' The filter applies only when RS is set and a column filter exists; otherwise the row
            ' passes through unchanged.
            If RS = True And Not IsNothing(CFA) Then
                For i2 = 0 To UBound(InputString, 1)
                    If ((IsInRange((i2 + 1), CFA) And Not SI) Or (Not IsInRange((i2 + 1), CFA) And SI)) And RS = True Then
                        ' Each dropped column lowers the shared RealGTD, so a caller that compares
                        ' with RealGTD afterwards counts only the kept columns.
                        RealGTD = RealGTD - 1
                    Else
                        FilterAppliedString(FilteredCount) = InputString(i2)
                        FilteredCount = FilteredCount + 1
                    End If
                Next
                ' If no column is left the result stays Nothing, and the caller stores no row.
                If FilteredCount > 0 Then
                    ReDim Preserve FilterAppliedString(0 To FilteredCount - 1)
                    EmptyElementAndColumnFilter = FilterAppliedString
                End If
            Else
                EmptyElementAndColumnFilter = InputString
            End If
        Catch ex As MyException
            Throw ex
        Catch ex As Exception
            ErrNum = 83
            Throw New MyException(ErrNum)
        End Try
    End Function
#End Region

End Class
