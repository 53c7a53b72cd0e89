' Validates the parser's option values before a run and drives its timed schedule. CheckEntries
' sends each option through CheckNumeric, GetValidExcelRange, the file and folder tests and the
' CRLF-list tests, and Passer turns the first failing test into a MyException that carries that
' option's error number, so checking stops at the first bad option. Once the timer is started it
' ticks each second into TimerProc; when a start time falls due, TimerProc stops the timer, runs a
' batch, a folder or a single parse, moves that start time on and restarts the timer only while
' the schedule may continue. Other helpers trim the strings in Result, tidy CRLF runs and check a
' serial number held under the current user's registry.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports ADODB
Imports ADOX
Imports System.Timers

Partial Public Class clsFileReader

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'INPUT PROPERTIES [Declarations]
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Changed to reflect options which appear in STPT 2.0 GUI

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Function CheckNumeric(ByRef InString As String, ByRef StrType As Byte) As Boolean

        ' StrType picks the rule. Types 1, 2 and 3 split the text on delimiters and need every
        ' token to be a positive number. Type 5 splits on spaces and allows zero and negatives.
        ' Type 4 needs one value of at least 1, type 6 at least -1, and type 7 at least -1 but not
        ' 0. Type 8 needs the single character 1 or 2, type 9 a single character 1 to 4, and type
        ' 10 any value within plus or minus 2147483647. Any other StrType returns True.
        Dim I, LowerLimit, UpperLimit As Integer
        Dim M As Match
        Dim DelimiterString As String
        Dim NumericCheck, DelimiterCheck As Regex

        NumericCheck = Nothing
        DelimiterCheck = Nothing
        DelimiterString = Nothing
        M = Nothing
        CheckNumeric = False

        UpperLimit = 2147483647
        LowerLimit = -2147483647

        ' An empty option passes for every type, so blank options count as unset rather than
        ' invalid.
        If InString = "" Then CheckNumeric = True : Exit Function

        Try
            ' The pattern only proves that a whole signed number stands alone somewhere in the
            ' text, and Val then reads the leading value. "12abc" fails because no word boundary
            ' follows the digits, while "12.5" matches "12" and Val gives 12.5.
            NumericCheck = New Regex("[-+]?\b\d+\b")

            If StrType = 1 Or StrType = 2 Or StrType = 3 Or StrType = 5 Then
                If StrType = 1 Then
                    ' Delimiter runs separate the tokens, so with type 1 "1:5  9" splits into "1",
                    ' "5" and "9". A leading or trailing delimiter leaves an empty token, which
                    ' fails the match, so " 3" is rejected.
                    DelimiterString = "(?:\x20)+|(?:\x3A)+"
                ElseIf StrType = 2 Then
                    DelimiterString = "(?:\x20)+|(?:\x3A)+|(?:\x2C)+"
                ElseIf StrType = 3 Or StrType = 5 Then
                    DelimiterString = "(?:\x20)+"
                End If

                DelimiterCheck = New Regex(DelimiterString)
                Dim VTGS() As String
                VTGS = DelimiterCheck.Split(InString)

                For I = 0 To UBound(VTGS)
                    M = NumericCheck.Match(VTGS(I))
                    If StrType = 1 Or StrType = 2 Or StrType = 3 Then
                        ' Val gives 0 for text with no leading number, so such a token fails the
                        ' positive test as well as the match. VB's Or evaluates all three tests.
                        If M.Success = False Or Val(VTGS(I)) <= 0 Or Val(VTGS(I)) > UpperLimit Then
                            CheckNumeric = False
                            Exit Function
                        End If
                    ElseIf StrType = 5 Then
                        If M.Success = False Or Val(VTGS(I)) > UpperLimit Then
                            CheckNumeric = False
                            Exit Function
                        End If
                    End If
                Next I

            ElseIf StrType = 4 Then
                M = NumericCheck.Match(InString)
                If M.Success = False Or Val(InString) < 1 Or Val(InString) > UpperLimit Then
                    CheckNumeric = False
                    Exit Function
                End If

            ElseIf StrType = 6 Then
                M = NumericCheck.Match(InString)
                If M.Success = False Or Val(InString) < -1 Or Val(InString) > UpperLimit Then
                    CheckNumeric = False
                    Exit Function
                End If

            ElseIf StrType = 7 Then
                M = NumericCheck.Match(InString)
                If M.Success = False Or Val(InString) < -1 Or Val(InString) = 0 Or Val(InString) > UpperLimit Then
                    CheckNumeric = False
                    Exit Function
                End If

            ElseIf StrType = 8 Then
                M = NumericCheck.Match(InString)
                ' The length test rejects forms such as "+1" or "01" that Val would read as 1, so
                ' only the text "1" or "2" passes.
                If M.Success = False Or Val(InString) < 1 Or Val(InString) > 2 Or Len(InString) > 1 Then
                    CheckNumeric = False
                    Exit Function
                End If

            ElseIf StrType = 9 Then
                M = NumericCheck.Match(InString)
                If M.Success = False Or Val(InString) < 1 Or Val(InString) > 4 Or Len(InString) > 1 Then
                    CheckNumeric = False
                    Exit Function
                End If

            ElseIf StrType = 10 Then
                M = NumericCheck.Match(InString)
                ' LowerLimit is one above the smallest Integer, so -2147483648 is rejected here.
                If M.Success = False Or Val(InString) > UpperLimit Or Val(InString) < LowerLimit Then
                    CheckNumeric = False
                    Exit Function
                End If

            End If
        Catch
            ' Any exception raised inside the checks, such as from building a pattern, is reported
            ' as error 193 rather than as the original exception.
            ErrNum = 193
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

        CheckNumeric = True
    End Function

    Private Sub CheckEntries()
        Dim Pass As Boolean = False
        Try
            ' Each call pairs one option with its own error code, and the first failure throws.
            ' The order of these lines therefore decides which error is reported when several
            ' options are bad at once.
            Passer(GetValidExcelRange(ArrayTopLeft), 209)
            Passer(CheckNumeric(AbsoluteLinenumbers, 1), 18)
            Passer(CheckNumeric(ColumnFilter, 1), 200)
            Passer(CheckNumeric(ReOrderRowElements, 5), 201)
            Passer(CheckNumeric(RowFilter, 1), 202)
            Passer(CheckNumeric(StartFlagOccurrence, 1), 204)
            Passer(CheckNumeric(SkipWords, 5), 203)
            Passer(CheckNumeric(Increment, 5), 211)
            Passer(CheckNumeric(LinesRelativeToTextFlag, 5), 212)
            Passer(CheckNumeric(ColumnWidth, 3), 206)
            Passer(CheckNumeric(EndFlagOccurrence, 4), 189)
            Passer(CheckNumeric(GetNDataPoints, 6), 36)
            Passer(CheckNumeric(GetNLines, 7), 37)
            Passer(CheckNumeric(Mode, 8), 213)
            Passer(CheckNumeric(ParseAllFilesPostParseOptions, 9), 216)
            Passer(CheckNumeric(ResetValueColumnLabel, 10), 220)
            Passer(CheckNumeric(ResetValueRowLabel, 10), 221)

            Passer(CheckNumeric(ScheduleEndAfterOcc, 4), 222)
            Passer(CheckNumeric(StartFrom, 10), 223)

            Passer(DoesFileExist(FileName), 210)
            Passer(DoesPathExist(ParseAllFilesFolderName), 215)
            Passer(DoesPathExist(ParseAllFilesRedirFolderName), 217)

            Passer(CheckCrLfEntries(ProfilesInBatchFile, 1), 219)
            Passer(CheckCrLfEntries(StartTimes, 3), 224)
            Passer(CheckCrLfEntries(TextFilter, 2), 226)
            Passer(IsSingleLine(TextFlag), 227)
            Passer(CheckCrLfEntries(WordDelimiter, 2), 228)

            ' A workbook name is required only when output goes to an Excel file.
            If WorkbookName = Nothing And WriteToExcelFile = True Then
                ErrNum = 231
                Throw New ErrorChecking.MyException(ErrNum)
            End If
        Catch ex As ErrorChecking.MyException

            ' Only MyException is caught and rethrown; any other exception leaves this method
            ' unchanged.
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' When the second character is a digit, the column is one letter. Otherwise it is two letters,
    ''' AA to HZ or IA to IV, which caps the column at IV. The rest must be numeric and at most
    ''' 65536. For example, "AZ3" and "IV65536" pass, "IW1" and "A" fail. Mixed-case pairs such as
    ''' "Ab" fail.
    ''' </summary>
    Private Function GetValidExcelRange(ByVal Instring As String) As Boolean
        If Instring = "" Then GetValidExcelRange = True : Exit Function

        Dim ExcelLength As Integer = 65536

        GetValidExcelRange = False

        Dim TryNumber As String = Nothing

        ' Mid returns "" for a one-character string, so input such as "A" takes the two-letter
        ' branch and then fails the number test on an empty remainder.
        If IsNumeric(Mid(Instring, 2, 1)) Then
            GetValidExcelRange = (Left(Instring, 1) Like "[A-Z]" Or Left(Instring, 1) Like "[a-z]")
            TryNumber = Mid(Instring, 2, Len(Instring) - 1)
        Else
            GetValidExcelRange = (Left(Instring, 2) Like "[a-h][a-z]" Or Left(Instring, 2) Like "[A-H][A-Z]" Or Left(Instring, 2) Like "i[a-v]" Or Left(Instring, 2) Like "I[A-V]")
            TryNumber = Mid(Instring, 3)
        End If

        If Not IsNumeric(TryNumber) Then GetValidExcelRange = False : Exit Function
        ' The letter test and the row limit are combined, so both must hold for the range to pass.
        GetValidExcelRange = (CInt(TryNumber) <= ExcelLength) And GetValidExcelRange
    End Function

    Private Sub Passer(ByRef PassOrNot As Boolean, ByVal ErrCode As Integer)

        If PassOrNot = False Then
            ' The shared ErrNum is set before the throw, so code that reads ErrNum sees the same
            ' code as the exception.
            ErrNum = ErrCode
            Throw New ErrorChecking.MyException(ErrNum)
        End If

    End Sub

    Private Function CheckCrLfEntries(ByVal InString As String, ByVal WhichOption As Byte) As Boolean

        ' A Nothing or empty option passes. Otherwise the text is split on CRLF, and every line
        ' must pass the rule for WhichOption: 1 means non-blank and accepted by ProfileExists, 2
        ' means non-blank, and 3 means non-blank and accepted by IsDate. Any other value passes
        ' every line.
        If InString = Nothing Then CheckCrLfEntries = True : Exit Function

        Dim I As Integer

        Dim VSTiTG() As String
        ' A trailing CRLF or a doubled CRLF yields an empty line, which fails all three options;
        ' "09:00" followed by CRLF is rejected.
        VSTiTG = Regex.Split(InString, vbCrLf)

        For I = 0 To UBound(VSTiTG)
            If WhichOption = 1 Then
                If VSTiTG(I) = "" Or ProfileExists(VSTiTG(I)) = False Then
                    CheckCrLfEntries = False
                    Exit Function
                End If
            ElseIf WhichOption = 2 Then
                If VSTiTG(I) = "" Then
                    CheckCrLfEntries = False
                    Exit Function
                End If
            ElseIf WhichOption = 3 Then
                If VSTiTG(I) = "" Or IsDate(VSTiTG(I)) = False Then
                    CheckCrLfEntries = False
                    Exit Function
                End If
            End If
        Next I
        CheckCrLfEntries = True
    End Function

    Private Function IsSingleLine(ByVal InString As String) As Boolean
        If InString = Nothing Then IsSingleLine = True : Exit Function
        ' InStr returns the 1-based position, and any nonzero value counts as True here. Only the
        ' CRLF pair is detected, so a lone LF still counts as a single line.
        If InStr(InString, vbCrLf) Then IsSingleLine = False : Exit Function
        IsSingleLine = True
    End Function

    Private Function IsItAValidPath(ByVal InString As String) As Boolean
        If InString = "" Then IsItAValidPath = True : Exit Function
        Try
            ' The pattern accepts a drive letter such as "c:" or a "\\name" share, followed by a
            ' backslash and then any characters except / : * ? " < > | and line breaks. If an
            ' ArgumentException is caught, the result stays at its default of False.
            IsItAValidPath = Regex.IsMatch(InString, "\A(?:(?:(?#drive)\b[a-z]:|\\\\[a-z0-9]+)\\[^/:*?""<>|\r\n]*)\Z", RegexOptions.IgnoreCase)
        Catch e As ArgumentException
            ' Syntax error in the regular expression
        End Try
    End Function

    Private Function DoesPathExist(ByVal Instring As String) As Boolean
        If Instring = "" Then DoesPathExist = True : Exit Function
        Try
            ' An empty folder option passes so it can stay unset. Otherwise the folder must
            ' already exist; if an ArgumentException is caught, the result stays False.
            DoesPathExist = Directory.Exists(Instring)
        Catch e As ArgumentException
        End Try
    End Function

    Private Function DoesFileExist(ByVal Instring As String) As Boolean
        If Instring = "" Then DoesFileExist = True : Exit Function
        Try
            ' An empty file name passes; otherwise the file must exist at that path when the check
            ' runs.
            DoesFileExist = File.Exists(Instring)
        Catch e As ArgumentException
        End Try
    End Function

    ''' <summary>
    ''' TimerProc is the timer's handler from the constructor on, so a restart adds no second one.
    ''' </summary>
    Private Sub StartTimer()
        ClassTimer.Enabled = True
        ' The 1000 ms interval gives the once-a-second ticks that TimerProc's 5-second window
        ' depends on.
        ClassTimer.Interval = 1000
    End Sub

    Private Sub StopTimer()
        ClassTimer.Enabled = False
    End Sub

    Private Sub TimerProc()
        Dim CurrentTime As Date
        Dim I As Integer
        Dim Interval As DateInterval
        Dim StartTime, NextTime As Date
        Dim SecondsDiff As Long
        Try
            SecondsDiff = 0
            CurrentTime = Now
            StartTime = Nothing
            ' With no start times loaded, every tick returns at once.
            If IsNothing(StartingTimes) Then Exit Sub

            For I = 0 To UBound(StartingTimes)
                ' StartingTimes and Finished are matched by index. A start time marked Finished
                ' has used up its runs and is skipped on later ticks.
                If Not StartingTimes(I) = "" And Not Finished(I) Then
                    StartTime = CDate(StartingTimes(I))
                    ' Hourly wins over daily, daily over weekly, and monthly is used when none of
                    ' the three flags is set.
                    If RecourrenceHourly Then
                        Interval = DateInterval.Hour
                    ElseIf RecourrenceDaily Then
                        Interval = DateInterval.Day
                    ElseIf RecourrenceWeekly Then
                        Interval = DateInterval.WeekOfYear
                    Else
                        Interval = DateInterval.Month
                    End If
                    ' The next start is StartTime plus as many intervals as have passed, so a
                    ' start missed while the program was closed or a run was still working comes
                    ' again at its next recurrence.
                    NextTime = StartTime
                    ' A start time still in the future leaves the loop untouched. For example,
                    ' with StartTime 30 seconds ahead, SecondsDiff is -30 and nothing fires until
                    ' the clock reaches the window.
                    Do While DateDiff(DateInterval.Second, NextTime, CurrentTime) > 5
                        NextTime = DateAdd(Interval, 1, NextTime)
                    Loop
                    SecondsDiff = DateDiff(DateInterval.Second, NextTime, CurrentTime)
                    ' A start time fires when the clock is within 5 seconds either side of
                    ' NextTime. For example, a 09:00 hourly start fires at 11:00 between 10:59:55
                    ' and 11:00:05. Ticks come once a second, so the 10-second window always sees
                    ' a tick.
                    If Math.Abs(SecondsDiff) <= 5 Then
                        ' The timer is stopped before the run, so no further ticks arrive while a
                        ' long parse is working.
                        StopTimer()
                        If RunBatch Then
                            RunAllFilesInBatch()
                        ElseIf ParseAllFilesInDirectoryOption Then
                            ParseAllFilesInDirectory()
                        Else
                            Parse()
                        End If
                        ' ExecutedNumber counts runs across all start times together, not one
                        ' count per start time.
                        ExecutedNumber = ExecutedNumber + 1
                        ' This start time moves on one interval, so the window just used never
                        ' matches again; the other start times keep their own.
                        StartingTimes(I) = CStr(DateAdd(Interval, 1, NextTime))
                        ' And binds tighter than Or, so this reads (ScheduleEndAfter And
                        ' ExecutedNumber < ScheduleEndAfterOcc) Or ScheduleNoEnd. With a limit of
                        ' 3, the third run makes 3 < 3 false, so the timer stays stopped unless
                        ' ScheduleNoEnd is set.
                        If ScheduleEndAfter And ExecutedNumber < ScheduleEndAfterOcc Or ScheduleNoEnd Then
                            StartTimer()
                            Finished(I) = False
                            ' Only one start time runs per tick; any others that are due are
                            ' checked on the next tick after the restart.
                            Exit Sub
                        End If
                        Finished(I) = True
                        Exit Sub
                    End If
                End If
            Next I
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ' Any other failure, such as CDate meeting an unreadable start time, is reported as
            ' error 163.
            ErrNum = 163
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Sub

    Private Sub RemoveAllLeadingAndTrailingSpaces()
        Try
            Dim I, J As Long, K As Integer
            Dim TempResultString() As String
            Dim TempInt As Byte
            Dim TmpStr As String
            ' TableRank gives Result's depth. Rank 1 is left untouched. Rank 2 treats Result as an
            ' array of row arrays, and rank 3 as an array of arrays of arrays. Each innermost row
            ' is trimmed into a fresh buffer that is then swapped in for the row.
            TempResultString = New String(TempArrayRows) {}
            TempInt = TableRank
            TmpStr = Nothing

            Select Case TempInt
                'Result [1]
                Case 1
                    'Result [2]
                Case 2
                    For I = 0 To UBound(Result)
                        ReDim TempResultString(TempArrayRows)
                        For J = 0 To UBound(Result(I))
                            ' The buffer starts with TempArrayRows + 1 slots and grows by
                            ' TempArrayRows - 1 slots whenever a row is longer.
                            If J > UBound(TempResultString) Then ReDim Preserve TempResultString(UBound(TempResultString) + TempArrayRows - 1)
                            TempResultString(J) = Trim(Result(I)(J))
                        Next J
                        ' Cutting the buffer back to the source row's upper bound keeps each row's
                        ' length as it was, so the trim changes only the strings.
                        ReDim Preserve TempResultString(UBound(Result(I)))
                        Result(I) = TempResultString
                    Next I
                    'Result [3]
                Case 3
                    For I = 0 To UBound(Result)
                        For J = 0 To UBound(Result(I))
                            ReDim TempResultString(TempArrayRows)
                            For K = 0 To UBound(Result(I)(J))
                                If K > UBound(TempResultString) Then ReDim Preserve TempResultString(UBound(TempResultString) + TempArrayRows - 1)
                                TempResultString(K) = Trim(Result(I)(J)(K))
                            Next K
                            ' As in rank 2, the trimmed copy is cut back to the original length
                            ' before it replaces the innermost array.
                            ReDim Preserve TempResultString(UBound(Result(I)(J)))
                            Result(I)(J) = TempResultString
                        Next J
                    Next I
            End Select
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ' Failures other than MyException are reported as error 230.
            ErrNum = 230
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Sub

#Region "RemoveLeadingandTrailingSpaces"

    Property RemoveLeadingAndTrailingSpaces() As Boolean
        Get
            ' The property only stores the flag in RLTS; the trimming itself is done by
            ' RemoveAllLeadingAndTrailingSpaces.
            RemoveLeadingAndTrailingSpaces = RLTS
        End Get
        Set(ByVal Value As Boolean)
            RLTS = Value
        End Set
    End Property

#End Region

    Private Function removeExcessCRLF(ByVal Instring As String) As String

        Try
            ' Each doubled CRLF is collapsed to one, so "a" CRLF CRLF "b" becomes "a" CRLF "b". One
            ' trailing CRLF is then dropped.
            Instring = Replace(Instring, vbCrLf & vbCrLf, vbCrLf)
            ' Replace makes a single pass over the text, so a run of three or four CRLFs becomes
            ' two, not one.
            If Right(Instring, 2) = vbCrLf Then
                removeExcessCRLF = Instring.Remove(Len(Instring) - 2)
            Else
                removeExcessCRLF = Instring
            End If
        Catch
            ' Any failure here is reported as error 105.
            ErrNum = 105
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Function

    Public Function checkRegKey(Optional ByVal SerialNumber As String = "") As Boolean

        ' When no serial number is given, the stored value is read from the current user's
        ' registry and passed through decrypt. CreateSubKey opens the key, or creates it if it
        ' does not exist yet.
        Dim RegKey As RegistryKey = Registry.CurrentUser
        If SerialNumber = "" Then
            RegKey = RegKey.CreateSubKey("Software\\BraveLin\\STPT")
            SerialNumber = decrypt(RegKey.GetValue("STIRK"))
            RegKey.Close()
        End If
        Dim CrosswordsLetters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim UnusedString As String = Nothing
        Dim DervString As String = Nothing
        Dim RightStringTemp As String = Nothing
        Dim PreparedSN As String = Nothing
        Dim CompVal As Integer = 0
        ' The serial number is cut into its first 8 characters, the next 6, and the last 4. The
        ' first 8 take no part in the comparison, except through the total length tested below.
        Dim GenericSN As String = Left(SerialNumber, 8)
        Dim GeneratedString As String = Mid(SerialNumber, Len(GenericSN) + 1, 6)
        Dim CheckVal As String
        Dim RightString As String
        Dim I, DervLenth, DervCheck As Integer
        DervLenth = Len(GeneratedString) / 2

        RightString = Right(SerialNumber, 4)

        For I = 1 To DervLenth
            ' InStr gives a letter's 1-based place in the upper-case alphabet, or 0 for any other
            ' character. That place is multiplied by the letter's index, and only the first digit
            ' of the product is kept. Prepending each digit builds DervString in reverse order.
            DervCheck = I * InStr(1, CrosswordsLetters, Mid(GeneratedString, I, 1))
            RightStringTemp = DervCheck
            RightStringTemp = Left(RightStringTemp, 1)
            DervString = RightStringTemp + DervString
        Next

        PreparedSN = Left(GeneratedString, DervLenth) + DervString
        Dim UpperLimit As Single
        ' Reseeding the generator this way makes Rnd repeatable, so the value drawn next depends
        ' only on DervString.
        Randomize(123456789)
        Rnd(-1)
        Randomize(CDbl(DervString))
        UpperLimit = Rnd()
        ' The random value is written in scientific notation, and its first five characters are
        ' read back as a number and multiplied by 1000 to give the check text.
        CheckVal = CStr(CSng(Mid(UpperLimit.ToString("0.000E0"), 1, 5)) * 1000)
        CompVal = StrComp(PreparedSN + RightString, GeneratedString + CheckVal, 0)
        ' StrComp with 0 compares in binary mode, so case matters. The comparison and the expected
        ' total length must both hold.
        If CompVal = 0 And Len(SerialNumber) = SNlength Then
            checkRegKey = True
            RegKey = Registry.CurrentUser
            RegKey = RegKey.OpenSubKey("Software\\BraveLin\\STPT", True)
            ' On success, the current time is encrypted and stored next to the serial number.
            RegKey.SetValue("STILAD", encrypt(Date.Now.ToString))
            RegKey.Close()
        Else
            checkRegKey = False
        End If

    End Function
End Class
