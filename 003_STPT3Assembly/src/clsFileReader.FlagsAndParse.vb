' Picks out which lines of a text file to extract and runs a whole parse over them. Parse checks
' the key, sets up and opens the file, then either uses absolute line numbers or calls
' FindStringLocsInFile. That method scans the file line by line for start, text and end flags and
' packs the matched lines into a list that GetLines reads. IsInRange and IsInRange2 decide whether
' a flag's running count falls in an occurrence list. They share the ReachedMax field with the
' scan, which reads it right after each call to decide when to stop. The occurrence property
' setters also pre-split their lists for the scan to use.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Interop.Scripting.StrongNamed

Partial Public Class clsFileReader
    ''' <summary>
    ''' Text held only by the EndOfData property here.
    ''' </summary>
    Private EOD As String
    ''' <summary>
    ''' Upper index used to size LinesInFile before a parse that keeps its lines in memory.
    ''' </summary>
    Private StartMaxLines As Integer

    Private Function FindStringLocsInFile() As ArrayList
        Dim j, k, FlagCount As Integer, FirstLine, SetStartFlagFalse, GrayLine, _
                LookForTextFlag, GrayReset, StartFlagDetected, TextFlagDetected As Boolean
        Dim Retval As ArrayList
        Dim LineNumber As Integer = 1
        Dim LineString As String = ""
        Dim fso As New FileSystemObject, TextFlagLineStr As StringBuilder
        Dim StartFlagCount, TextFlagCount, EndFlagCount As Integer
        ' -9999 marks that no line is recorded yet. It is never one less than a real line, so the
        ' first match never looks consecutive, and if it is still -9999 at the end, nothing
        ' matched.
        Dim LastLineNumber As Integer = -9999
        Dim FirstLineNumberOfOccurrence, SetEndFlagFalse, RunningMaxAndCombined As Boolean
        Dim TFOccurrences, SFOccurrences As String()

        TextFlagLineStr = New StringBuilder
        FlagCount = 0
        FirstLineNumberOfOccurrence = False : GrayReset = False : StartFlagDetected = False
        StartFlagCount = 0 : EndFlagCount = 0 : TextFlagCount = 0
        Retval = New ArrayList : Retval.Capacity = ArrayListInitialCapacity
        TFOccurrences = Me.TextFlagOccurrences

        SFOccurrences = Me.StartFlagOccurrences
        ' IsInRange2 advances this group index during a scan, so each scan starts again from the
        ' first group.
        StartFlagCounterGroup = 0
        SetStartFlagFalse = False : GrayLine = False : LookForTextFlag = False : FirstLine = True
        RunningMaxAndCombined = False

        Try
            m_ts = m_file.OpenAsTextStream(IOMode.ForReading, Tristate.TristateUseDefault)

            With Me

                ' With no flags at all the loop is skipped, and the "*1" entry is added after it.
                If .SF = "" And .TF = "" And .EF = "" Then
                    LastLineNumber = 1
                Else
                    StartFlagDetected = False
                    ' FirstLine is cleared once the last wanted occurrence is reached in running
                    ' mode, which ends the scan without reading the rest of the file.
                    Do Until m_ts.AtEndOfStream Or Not FirstLine
                        ' Line is read before ReadLine, so it holds the number of the line about
                        ' to be read.
                        LineNumber = m_ts.Line
                        LineString = m_ts.ReadLine

                        If .SF <> "" Then 'start flag isn't empty
                            ' InStr returns a 1-based position or 0, and regex mode sets 1 or 0,
                            ' so in both modes a nonzero FlagCount means a hit.
                            If Not .StartFlagRegex Then
                                If .StartFlagMatchCase Then
                                    FlagCount = InStr(LineString, .SF, CompareMethod.Binary)
                                Else
                                    FlagCount = InStr(LineString, .SF, CompareMethod.Text)
                                End If
                            Else

                                Dim x As RegexOptions
                                If Not StartFlagMatchCase Then x = RegexOptions.IgnoreCase Else x = RegexOptions.None
                                If Regex.IsMatch(LineString, StartFlag, x) Then
                                    FlagCount = 1
                                Else
                                    FlagCount = 0
                                End If
                            End If
                            If FlagCount Then
                                LookForTextFlag = True
                            End If

                            ' With an occurrence list, only listed start hits open a block. An
                            ' unlisted hit sets StartFlagDetected False, which ends any block
                            ' still open. The start count keeps rising across blocks, while each
                            ' opened block resets the text and end counts.
                            If FlagCount <> 0 And .StartFlagOccurrence <> "" Then
                                StartFlagCount += 1
                                ' IsInRange returns early for a Nothing list without touching
                                ' ReachedMax, so it is cleared here first.
                                ReachedMax = False
                                If IsInRange(StartFlagCount, SFOccurrences) Then
                                    ' Reaching the last listed start occurrence turns on running
                                    ' mode. In that mode, a text or end flag reaching its own
                                    ' maximum stops the scan.
                                    If ReachedMax Then RunningMaxAndCombined = True
                                    StartFlagDetected = True
                                    TextFlagCount = 0
                                    EndFlagCount = 0
                                Else
                                    StartFlagDetected = False
                                End If
                            ElseIf FlagCount <> 0 And .StartFlagOccurrence = "" Then
                                StartFlagDetected = True
                                TextFlagCount = 0
                                EndFlagCount = 0
                            End If

                            ' Without a start occurrence list every block counts, so running mode
                            ' is on from the first line.
                            If .StartFlagOccurrence = "" Then
                                RunningMaxAndCombined = True
                            End If

                        Else    'start flag is empty, all text flag occurrences are candidates
                            ' This is set again on every line, so a closing end flag ends the
                            ' block only until the next line.
                            StartFlagDetected = True
                            RunningMaxAndCombined = True
                        End If

                        'Start Search for Text Flag Now
                        k = 1 : j = 0
                        If .TF <> "" Then
                            TextFlagDetected = False
                            If Not .TextFlagRegex Then
                                If .TextFlagMatchCase Then
                                    FlagCount = InStr(LineString, .TF, CompareMethod.Binary)
                                Else
                                    FlagCount = InStr(LineString, .TF, CompareMethod.Text)
                                End If
                            Else 'regex matching for the text flag
                                Dim x As RegexOptions
                                If Not TextFlagMatchCase Then x = RegexOptions.IgnoreCase Else x = RegexOptions.None
                                If Regex.IsMatch(LineString, TextFlag, x) Then
                                    FlagCount = 1
                                Else
                                    FlagCount = 0
                                End If
                            End If
                            If FlagCount Then
                                GrayLine = True
                                ' The text count rises on every text hit, even outside a block,
                                ' because it is reset only when a block opens or closes.
                                TextFlagCount += 1
                                If .TFO <> "" Then

                                    ReachedMax = False
                                    ' And evaluates both sides, so IsInRange2 runs on every text
                                    ' hit even outside a block, and its group index and ReachedMax
                                    ' change either way.
                                    If IsInRange2(TextFlagCount, TFOccurrences) And StartFlagDetected Then
                                        TextFlagDetected = True
                                        .TextFlagLineNumbers.Append(CStr(LineNumber) & vbCrLf)

                                        ' Reaching the last listed text occurrence sets GrayReset;
                                        ' if running mode is also on, clearing FirstLine ends the
                                        ' loop after this line.
                                        If ReachedMax Then 'if highest text flag occurence is reached
                                            GrayReset = True
                                            If RunningMaxAndCombined Then FirstLine = False
                                        End If
                                    End If
                                Else    'the text flag exists but the TFO doesn't
                                    ' Without a list, every text hit inside a block is taken.
                                    TextFlagDetected = StartFlagDetected

                                    If StartFlagDetected Then .TextFlagLineNumbers.Append(CStr(LineNumber) & vbCrLf)
                                End If

                            End If
                        Else    'text flag is empty, all Start Flag occurrences are candidates
                            ' FlagCount still holds the start flag test here, so with a start flag
                            ' set, the start flag lines of the chosen blocks are recorded.
                            TextFlagDetected = StartFlagDetected
                            ' GrayReset lets a matching end flag stop the scan in running mode.
                            GrayReset = True
                        End If

                        ' Lines are packed into runs. A line right after the last recorded one
                        ' only extends the run, and a gap closes the open run with ":" and its
                        ' last line before a new "*" entry starts.
                        If TextFlagDetected And FlagCount <> 0 Then
                            'Append the line number and line if not already appended

                            If Not FirstLineNumberOfOccurrence And LineNumber <> LastLineNumber + 1 Then
                                Retval.Add("*" & CStr(LineNumber))
                                LastLineNumber = LineNumber
                                ' SetEndFlagFalse True means the last entry already holds its
                                ' line, so nothing more is added for it after the loop.
                                SetEndFlagFalse = True
                            ElseIf FirstLineNumberOfOccurrence And LineNumber <> LastLineNumber + 1 Then
                                Retval.Add(":")
                                Retval.Add(CStr(LastLineNumber))
                                Retval.Add("*" & CStr(LineNumber))
                                FirstLineNumberOfOccurrence = False
                                LastLineNumber = LineNumber
                                SetEndFlagFalse = True
                            ElseIf LineNumber = LastLineNumber + 1 Then

                                ' FirstLineNumberOfOccurrence True means a run is open and its end
                                ' line has not yet been written.
                                FirstLineNumberOfOccurrence = True
                                LastLineNumber = LineNumber
                                SetEndFlagFalse = False
                            End If
                        End If

                        If .EF <> "" Then 'end flag string isn't empty.

                            If Not .EndFlagRegex Then

                                If .EndFlagMatchCase Then
                                    FlagCount = InStr(LineString, .EndFlag, CompareMethod.Binary)
                                Else
                                    FlagCount = InStr(LineString, .EndFlag, CompareMethod.Text)
                                End If
                            Else 'regex matching for the end flag
                                Dim x As RegexOptions
                                If Not EndFlagMatchCase Then x = RegexOptions.IgnoreCase Else x = RegexOptions.None
                                If Regex.IsMatch(LineString, EndFlag, x) Then
                                    FlagCount = 1
                                Else
                                    FlagCount = 0
                                End If
                            End If

                            ' End hits count only inside a block.
                            If FlagCount <> 0 And StartFlagDetected Then
                                SetStartFlagFalse = True
                                EndFlagCount += 1
                                ' The block closes on the EFO-th end hit, so with EFO 2 the first
                                ' end line is passed over. The count starts at 1, so an EFO of
                                ' zero or below is never matched and blocks then never close by
                                ' end flag.
                                If EndFlagCount = .EFO Then
                                    If RunningMaxAndCombined Then
                                        LastLineNumber = LineNumber
                                        FirstLineNumberOfOccurrence = True
                                    End If
                                    Dim TempRunningMaxAndCombined As Boolean = RunningMaxAndCombined
                                    If GrayReset And RunningMaxAndCombined Then FirstLine = False
                                    StartFlagDetected = False
                                    ' Both counts restart so the next block counts its own text
                                    ' and end hits from 1.
                                    EndFlagCount = 0 : TextFlagCount = 0

                                    .EndFlagLineNumbers.Append(CStr(LineNumber) & vbCrLf)

                                End If
                            End If

                        Else
                            ' With no end flag, GrayReset is cleared on the same line that set it,
                            ' so it matters only when an end flag is present.
                            GrayReset = False
                        End If
                    Loop

                End If
                ' An open run is closed with its last line. If neither a single entry nor a run
                ' was recorded, LastLineNumber is added as its own entry, which is how the
                ' no-flags case yields "*1".
                If FirstLineNumberOfOccurrence Then
                    Retval.Add(":")
                    Retval.Add(CStr(LastLineNumber))
                ElseIf Not SetEndFlagFalse Then
                    Retval.Add("*" & CStr(LastLineNumber))
                End If

                ' No match leaves -9999, so the whole list, including any "*-9999" just added,
                ' becomes Nothing, which Parse reports as error 183.
                If LastLineNumber = -9999 Then Retval = Nothing

                m_ts.Close()

            End With

        Catch x As ErrorChecking.MyException
            ' MyException passes through unchanged; any other failure is reported as error 42.
            Throw x
        Catch ex As Exception
            ErrNum = 42 : Throw New ErrorChecking.MyException(ErrNum)
        Finally
            ' After an error the file is freed here; closing it again after a finished scan does
            ' no harm.
            If Not IsNothing(m_ts) Then m_ts.Close()
        End Try
        Return Retval
    End Function

    Public Property TextFlag() As String
        Get
            Return TF
        End Get
        Set(ByVal value As String)
            TF = value
        End Set
    End Property
    Public Property TextFlagOccurrence() As String
        Get
            Return TFO
        End Get
        Set(ByVal value As String)
            TFO = value
            ' The list is split on single spaces for the scan; text containing commas is split
            ' again by group inside IsInRange2.
            TextFlagOccurrences = Split(TFO, " ")
        End Set
    End Property
    ''' <summary>
    ''' Each space-separated item is "n" for an exact occurrence, "a:b" for an inclusive range or
    ''' "a:b:s" for every s-th occurrence from a to b. A Nothing list accepts every occurrence.
    ''' </summary>
    Private Function IsInRange(ByVal OccNumber As Long, ByVal ListOfOccurrences As String()) As Boolean
        Dim i As Integer, ReturnValue As Boolean = False, Temp As Double, Temp2 As String() = Nothing

        Try
            If Not IsNothing(ListOfOccurrences) Then
                ' Items are tried in order, and the first one that accepts ends the loop.
                For i = 0 To UBound(ListOfOccurrences)
                    Temp2 = Split(ListOfOccurrences(i), ":")
                    If UBound(Temp2) = 0 Then
                        ' Val reads a leading number and gives 0 for text without one, so such an
                        ' item matches only occurrence 0.
                        If OccNumber = Val(Temp2(0)) Then ReturnValue = True : Exit For Else ReturnValue = False
                    ElseIf UBound(Temp2) = 1 Then
                        If OccNumber >= Val(Temp2(0)) And OccNumber <= Val(Temp2(1)) Then ReturnValue = True : Exit For Else ReturnValue = False
                    ElseIf UBound(Temp2) = 2 Then
                        If OccNumber >= Val(Temp2(0)) And OccNumber <= Val(Temp2(1)) Then
                            ' Stepped items accept a, a+s, a+2s and so on up to b. For "2:10:3",
                            ' occurrence 5 gives 1 + 3/3 = 2, a whole number, so it is accepted; 6
                            ' gives 2.33 and is rejected. Here a and s are converted directly
                            ' rather than through Val, so non-numeric text in them raises error
                            ' 79.
                            Temp = 1 + (OccNumber - Temp2(0)) / Temp2(2)
                            If Math.Ceiling(Temp) = Temp Then ReturnValue = True : Exit For Else ReturnValue = False
                        Else
                            ReturnValue = False
                        End If
                    ElseIf UBound(Temp2) = 0 Then
                        ReturnValue = True : Exit For
                    End If

                Next
            Else : ReturnValue = True : Return ReturnValue
            End If

            ' ReachedMax is set when the occurrence equals the end of the last item, the b of "a:b"
            ' or "a:b:s". For "1 3:5" that is occurrence 5.
            ReachedMax = False
            If ReturnValue Then
                ' List order matters: for "3:5 1" the maximum is 1, even though 5 is larger.
                Temp2 = Split(ListOfOccurrences(UBound(ListOfOccurrences)), ":")
                If OccNumber = Temp2(Math.Min(UBound(Temp2), 1)) Then ReachedMax = True
            End If

        Catch x As ErrorChecking.MyException
            Throw x
        Catch ex As Exception
            ErrNum = 79 : Throw New ErrorChecking.MyException(ErrNum)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Uses the same item rules as IsInRange, but a TextFlagOccurrence with commas is read as
    ''' groups, used one at a time. The group index advances when an occurrence equals the current
    ''' group's last end, and ReachedMax is set only in the last group. For "1:2, 4", occurrence 2
    ''' moves on to group " 4" without reaching the maximum, and a later occurrence 4 reaches it.
    ''' </summary>
    Private Function IsInRange2(ByVal OccNumber As Long, ByVal ListOfOccurrences As String()) As Boolean
        Dim i As Integer, ReturnValue As Boolean = False, Temp As Double, StartNewGroupKey As String, _
            TextFlagGroups(0) As String, Temp2 As String() = Nothing
        Try
            If InStr(TextFlagOccurrence, ",") Then
                TextFlagGroups = Split(TextFlagOccurrence, ",")
                ' Once the index passes the last group, this lookup fails and error 80 is raised.
                StartNewGroupKey = TextFlagGroups(StartFlagCounterGroup)
                ListOfOccurrences = Split(Trim(StartNewGroupKey), " ")
            End If

            ' A zero-length list accepts every occurrence.
            If UBound(ListOfOccurrences) >= 0 Then
                For i = 0 To UBound(ListOfOccurrences)
                    Temp2 = Split(ListOfOccurrences(i), ":")
                    If UBound(Temp2) = 0 Then
                        If OccNumber = Val(Temp2(0)) Then ReturnValue = True : Exit For Else ReturnValue = False
                    ElseIf UBound(Temp2) = 1 Then
                        If OccNumber >= Val(Temp2(0)) And OccNumber <= Val(Temp2(1)) Then ReturnValue = True : Exit For Else ReturnValue = False
                    ElseIf UBound(Temp2) = 2 Then
                        If OccNumber >= Val(Temp2(0)) And OccNumber <= Val(Temp2(1)) Then
                            Temp = 1 + (OccNumber - Temp2(0)) / Temp2(2)
                            If Math.Ceiling(Temp) = Temp Then ReturnValue = True : Exit For Else ReturnValue = False
                        Else
                            ReturnValue = False
                        End If
                    ElseIf UBound(Temp2) = 0 Then
                        ReturnValue = True : Exit For
                    End If

                Next

            Else : ReturnValue = True
            End If

            ReachedMax = False

            If ReturnValue Then
                Temp2 = Split(ListOfOccurrences(UBound(ListOfOccurrences)), ":")
                If OccNumber = Temp2(Math.Min(UBound(Temp2), 1)) And StartFlagCounterGroup = UBound(TextFlagGroups) Then ReachedMax = True
                'match max occurrence, and increments StartFlagCounterGroup
                If OccNumber = Temp2(Math.Min(UBound(Temp2), 1)) Then StartFlagCounterGroup += 1
            End If

        Catch x As ErrorChecking.MyException
            Throw x
        Catch ex As Exception
            ErrNum = 80 : Throw New ErrorChecking.MyException(ErrNum)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Turns a space-separated spec into 0-based indexes into LineStr. Items whose first value is 1
    ''' or more count from the start, so 1 is index 0. Items starting at 0 or below count back from
    ''' the end by absolute value, so 0 is the last word and -1 the one before it. Indexes past
    ''' LineStr are skipped. Returns Nothing for an empty spec or when no index fits.
    ''' </summary>
    Private Function WordsToIncludeOrExclude(ByVal LineStr As String(), ByVal LL As String) As Object

        Dim Temp As String(), i, j, CT As Integer, Include As Boolean, Temp2 As Object = Nothing, _
            LineArray As Integer(), NewRange As String(), NewTempArray As Integer()
        LineArray = Nothing
        ReDim LineArray(TempArrayRows)

        Include = False

        If LL = "" Then Return Temp2

        Temp = Split(LL, " ")

        For i = 0 To UBound(Temp)
            NewRange = Split(Temp(i), ":")
            Include = False
            ' The loop counts up from |first| to |last|, so "3:1" or "-3:-1" adds nothing; with
            ' three parts only the first and last are used.
            For j = Math.Abs(Val(NewRange(LBound(NewRange)))) To Math.Abs(Val(NewRange(UBound(NewRange))))
                ' Once CT passes the first size, the array grows by TempArrayRows.
                If CT > TempArrayRows Then ReDim Preserve LineArray(UBound(LineArray) + TempArrayRows)
                If Val(NewRange(LBound(NewRange))) >= 1 And Not Include Then
                    ' With five words (upper bound 4), "2:3 0" yields 1 and 2 here and 4 from the
                    ' branch below.
                    If j - 1 <= UBound(LineStr) Then LineArray(CT) = j - 1 Else GoTo BypassIncrement
                Else
                    Include = True
                    If j <= UBound(LineStr) Then LineArray(CT) = UBound(LineStr) - j Else GoTo BypassIncrement
                End If
                CT += 1
BypassIncrement:
            Next

        Next
        ' Only adjacent duplicates are removed, and order is kept, so 1, 1, 2, 1 becomes 1, 2, 1.
        If CT > 0 Then
            ReDim Preserve LineArray(CT - 1)
            ReDim NewTempArray(UBound(LineArray))
            NewTempArray(0) = LineArray(0)
            j = 0
            For i = 1 To UBound(LineArray)
                If NewTempArray(j) <> LineArray(i) Then
                    j += 1
                    NewTempArray(j) = LineArray(i)

                End If
            Next
            ReDim Preserve NewTempArray(j)
            Temp2 = NewTempArray
        End If

        Return Temp2

    End Function

    Public Property StartFlag() As String
        Get
            Return SF
        End Get
        Set(ByVal value As String)
            SF = value
        End Set
    End Property
    Public Property StartFlagOccurrence() As String
        Get
            Return SFO
        End Get
        Set(ByVal value As String)
            SFO = value
            StartFlagOccurrences = Split(SFO, " ")
        End Set
    End Property
    Public Property EndFlag() As String
        Get
            Return EF
        End Get
        Set(ByVal value As String)
            EF = value
        End Set
    End Property
    ''' <summary>
    ''' Compared with the per-block end count in FindStringLocsInFile.
    ''' </summary>
    Public Property EndFlagOccurrence() As Integer
        Get
            Return EFO
        End Get
        Set(ByVal value As Integer)
            EFO = value
        End Set
    End Property
    Public Property GetNLines() As String
        Get
            Return GNL
        End Get
        Set(ByVal value As String)
            GNL = value
            ' Pre-split on single spaces into GetNLinesVector.
            GetNLinesVector = Split(GNL, " ")
        End Set
    End Property
    Public Property GetNDataPoints() As Integer
        Get
            Return GetNData
        End Get
        Set(ByVal value As Integer)
            GetNData = value
        End Set
    End Property
    Public Property LinesRelativeToTextFlag() As Integer
        Get
            Return LinesRelative
        End Get
        Set(ByVal value As Integer)
            LinesRelative = value
        End Set
    End Property
    Public Property EndOfData() As String
        Get
            Return EOD
        End Get
        Set(ByVal value As String)
            EOD = value
        End Set
    End Property
    Public Property EndOfDataMatchCase() As Boolean
        Get
            Return EODMC
        End Get
        Set(ByVal value As Boolean)
            EODMC = value
        End Set
    End Property
    Public Property MatchWhole() As Boolean
        Get
            Return MW
        End Get
        Set(ByVal value As Boolean)
            MW = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return FN
        End Get
        Set(ByVal value As String)
            FN = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True on success. Every failure inside the Try is thrown as ErrorChecking.MyException
    ''' carrying ErrNum, so it never returns False.
    ''' </summary>
    Public Function Parse() As Boolean

        ' The run goes ahead if either key check passes; otherwise a plain Exception is thrown
        ' before any setup.
        If Not checkRegKey("") AndAlso Not checkDemoKey("NoKeyEntered") Then
            Throw New Exception("Valid registration key required to use STPT")
        End If

        Dim RetVal As ArrayList = Nothing, Parsed As Boolean = False

        ' Cleared so that a number left from an earlier run is not reported.
        ErrNum = 0
        Try

            CheckForErrorsAndCreateRegEX()
            If Not ParseToFile Then
                ' Lines are kept in memory only when output does not go straight to a file.
                ReDim LinesInFile(StartMaxLines)
            End If

            ParseStopwatch = Stopwatch.StartNew

            ' A negative MaxFileSize turns the limit off; a larger file stops with error 39 before
            ' it is opened.
            If MaxFileSize >= 0 And FileSize > MaxFileSize Then
                ErrNum = 39 : Throw New ErrorChecking.MyException(ErrNum)
            End If

            OpenFile(FileName)
            ' Set and enabled absolute line numbers replace the flag scan entirely.
            If Not IsNothing(ALNums) And AbsoluteLineNumbersOn Then
                StrRet = GetAbsoluteLines(ALNums)
                GetNData = 0 : LookNextLine = False
            Else
                RetVal = FindStringLocsInFile()
                If Not IsNothing(RetVal) Then
                    StrRet = GetLines(RetVal)
                Else : ErrNum = 183 : Throw New ErrorChecking.MyException(ErrNum)
                End If
            End If

            CloseFile()

            ' An empty string equals Nothing in this comparison, so an empty extraction also gives
            ' error 184 unless output goes to a file.
            If StrRet = Nothing And Not ParseToFile Then ErrNum = 184 : Throw New ErrorChecking.MyException(ErrNum)

            'RegEx processing done next
            ProcessRegularExpression(StrRet)

            ' Spaces are trimmed, then rows reordered, then labels added, so the text, workbook
            ' and database writes below receive the finished table.
            If Not ParseToFile Then

                If RemoveLeadingAndTrailingSpaces And Not IsNothing(Result) Then
                    RemoveAllLeadingAndTrailingSpaces()
                End If

                If RetrieveSelection And ReOrderRowElements <> Nothing And Not IsNothing(Result) Then
                    Reorder()
                End If

                If ColumnLabelON Or RowLabelON Then PutInLabels()

                If (TextFileName <> Nothing Or DataFileName <> Nothing) And Not IsNothing(Result) Then

                    PrintResultsToTextFile(Result, TableRank, TextFileName, SaveDataDelimiter, StartFrom, _
                                           Increment, DataFileName)
                End If

                If WriteToExcelFile And Not IsNothing(Result) Then WriteToExcel(WorkbookName, WorksheetName, _
                                                                   ArrayTopLeft, Nothing, TableRank)

                If WriteToDataBaseFile And Not IsNothing(Result) Then _
                    WriteToDatabase(OutputDatabaseName, TableName, AlterTable, Nothing)
            Else
                ' The in-memory line buffer is released when output went to a file.
                LinesInFile = Nothing
            End If

        Catch x As ErrorChecking.MyException
            Throw x
        Catch ex As Exception
            ErrNum = 1 : Throw New ErrorChecking.MyException(ErrNum)
        End Try

        ' Run time, in milliseconds, is recorded only on a successful parse.
        ParseStopwatch.Stop()
        TotalRunTime = ParseStopwatch.ElapsedMilliseconds
        Parsed = True
        Return Parsed
    End Function

End Class
