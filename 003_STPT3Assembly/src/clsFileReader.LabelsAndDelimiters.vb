' Inserts row and column labels into the parsed table held in Result, and builds the regular
' expression that splits each text line into fields. PutInLabels walks Result row by row, or sheet
' by sheet for three-rank tables. It puts a row label in front of each row and adds a header row
' of column labels, and it keeps LinesInFile aligned with the new rows by recording -1 for each
' inserted header. HandleLabels produces each label text from the current counter, and
' UpdateVariableValue then advances that counter. ConstructRegExString reuses the pattern from
' CreateFixedFieldWidthRegEx when CW is set, and otherwise joins the enabled character and word
' delimiters into one alternation.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
Imports System.IO
Imports STPT_3_Assembly.ModuleCommon
Imports System.Runtime.InteropServices
Imports System.Math


Partial Public Class clsFileReader

#Region " Private Variables "

#End Region 'Private Variables


#Region " Functions and Procedures "
#Region " Labels "

    ''' <summary>
    ''' Rebuilds Result with labels added and replaces LinesInFile with a matching array of source
    ''' line numbers. Label indices (RowCount, ColCount) pick entries from RLabels and CLabels, and
    ''' they wrap to 0 only when the matching Repeat flag is set.
    ''' </summary>
    Private Sub PutInLabels()


        Dim Col As Integer
        Dim Row As Integer
        Dim Count As Integer

        ' MaxEntries is both the starting size and the growth step of the work arrays; VB upper
        ' bounds make each array hold MaxEntries + 1 slots.
        Dim MaxEntries As Integer = 1000
        Dim RowCount As Integer = 0
        Dim ColCount As Integer = 0
        Dim NewColLabels As Integer = 0
        Dim NewRowLabels As Integer = 0
        Dim LabelToAdd As String = Nothing
        Dim ColLabelToAdd As String = Nothing
        Dim NewLabels() As String = Nothing
        Dim Temp2() As String
        Dim TempCombined()()() As String = Nothing
        Dim TempCombined2()() As String
        Dim CorrectLines() As Integer
        Dim SheetCount As Integer
        Dim CorrectLineCount As Integer
        Dim OriginalLineCount As Integer

        'New way to put in Data
        TempCombined2 = Nothing
        TempCombined = Nothing
        Temp2 = New String(MaxEntries) {}
        CorrectLines = Nothing
        TempCombined = New String(MaxEntries)()() {}
        TempCombined2 = New String(MaxEntries)() {}
        Try

            RowLabelCurrentValue = InitialValueRowLabel
            ColumnLabelCurrentValue = InitialValueColumnLabel
            ' Rank 2 means Result is a list of rows, each a string array or Nothing.
            If TableRank = 2 Then
                ' Shifts LinesInFile up by one and puts -1 at index 0, so the header row inserted
                ' below has no source line while every data row keeps its line number.
                If (ColumnLabelON And ColumnLabels <> "") Then
                    ReDim CorrectLines(UBound(LinesInFile) + 1)
                    Array.Copy(LinesInFile, 0, CorrectLines, 1, UBound(LinesInFile) + 1)
                    CorrectLines(0) = -1
                    ReDim LinesInFile(UBound(LinesInFile) + 1)
                    Array.Copy(CorrectLines, LinesInFile, UBound(CorrectLines) + 1)
                End If
                Do While Row <= UBound(Result)
                    ' The header branch only runs for the first output row, because NewRowLabels
                    ' is 0 only then. Row is not advanced here, so Result(0) is still labelled on
                    ' the next pass, and the header gets the width of Result(0) without the extra
                    ' row-label column.
                    If ColumnLabels <> Nothing And NewRowLabels = 0 And ColumnLabelON Then
                        If Not IsNothing(Result(Row)) Then
                            ReDim NewLabels(UBound(Result(Row)))
                            For Col = 0 To UBound(Result(Row))
                                ' Without repeating, columns beyond the last CLabels entry are
                                ' left as Nothing; with repeating, ColCount wraps, so 5 columns
                                ' with 2 labels give labels 0,1,0,1,0.
                                If RepeatColumnLabel = False And Col > UBound(CLabels) Then Exit For
                                If RepeatColumnLabel = True And ColCount > UBound(CLabels) Or RepeatColumnLabel = False And ColCount > UBound(CLabels) Then ColCount = 0
                                ColLabelToAdd = HandleLabels(1, ColCount)
                                If UseVariableColumnLabel Then UpdateVariableValue(1)
                                ColCount += 1
                                NewLabels(Col) = ColLabelToAdd
                            Next Col
                        Else
                            NewLabels = Nothing
                        End If
                    Else
                        If RowLabels <> Nothing And RowLabelON Then
                            ' Once the labels run out and repeating is off, rows pass through
                            ' unchanged and get no label column. For example, with 2 RLabels and 4
                            ' rows, only rows 0 and 1 are labelled. The GoTo skips the shared Row
                            ' += 1 below, so Row is advanced here instead.
                            If RepeatRowLabel = False And RowCount > UBound(RLabels) Then
                                NewLabels = Result(Row)
                                Row += 1
                                GoTo AfterLabels
                            ElseIf RepeatRowLabel = True And RowCount > UBound(RLabels) Then
                                RowCount = 0
                            End If
                            ' HandleLabels is called before UpdateVariableValue, so the label
                            ' shows the counter value before it advances.
                            LabelToAdd = HandleLabels(0, RowCount)
                            If UseVariableRowLabel Then UpdateVariableValue(0)
                            RowCount += 1
                            If Not IsNothing(Result(Row)) Then
                                ' The labelled row is one element wider: slot 0 holds the label
                                ' and slot n holds original field n-1.
                                ReDim NewLabels(UBound(Result(Row)) + 1)
                                For Count = 0 To UBound(NewLabels)
                                    If Count > 0 Then
                                        NewLabels(Count) = Result(Row)(Count - 1)
                                    Else
                                        NewLabels(Count) = LabelToAdd
                                    End If
                                Next Count
                            Else
                                NewLabels = Nothing
                            End If
                        Else
                            ' A Nothing row stays Nothing, so empty rows are kept in place rather
                            ' than dropped.
                            If IsNothing(Result(Row)) Then
                                NewLabels = Nothing
                                TempCombined2(NewRowLabels) = NewLabels
                            Else
                                ReDim NewLabels(UBound(Result(Row)))
                                For Col = 0 To UBound(Result(Row))
                                    NewLabels(Col) = Result(Row)(Col)
                                Next Col
                            End If
                        End If
                        Row += 1
                    End If
AfterLabels:
                    ' Grows the output by another MaxEntries slots when NewRowLabels has passed
                    ' the upper bound, so input of any length fits.
                    If UBound(TempCombined2) < NewRowLabels Then
                        ReDim Preserve TempCombined2(UBound(TempCombined2) + MaxEntries)
                    End If
                    TempCombined2(NewRowLabels) = NewLabels
                    NewRowLabels += 1
                Loop
                ' Trims the spare slots, leaving exactly NewRowLabels rows.
                Array.Resize(TempCombined2, NewRowLabels)
                Result = TempCombined2

            ElseIf TableRank = 3 Then

                CorrectLineCount = 0
                OriginalLineCount = 0

                ' Rank 3 means Result is a list of sheets, each a list of rows. With column labels
                ' on, CorrectLines gets one extra slot per sheet for its header marker.
                If ColumnLabelON And ColumnLabels <> Nothing Then
                    ReDim CorrectLines(UBound(LinesInFile) + UBound(Result) + 1)
                Else
                    ReDim CorrectLines(UBound(LinesInFile))
                End If
                Do While SheetCount <= UBound(Result)
                    NewColLabels = 0
                    ' Both counters restart for each sheet, but RowCount does not, so the cycle
                    ' through RLabels carries on from the previous sheet.
                    ColumnLabelCurrentValue = InitialValueColumnLabel
                    RowLabelCurrentValue = InitialValueRowLabel
                    Do While Row <= UBound(Result(SheetCount))
                        ColCount = 0
                        If ColumnLabels <> Nothing And NewColLabels = 0 And ColumnLabelON Then
                            ' Setting NewColLabels to any non-zero value stops further header rows
                            ' in this sheet; it is reset to 0 for the next sheet.
                            NewColLabels = 99
                            If Not IsNothing(Result(SheetCount)(Row)) Then
                                ReDim NewLabels(UBound(Result(SheetCount)(Row)))
                                ' Only a sheet whose first row is not Nothing records the -1
                                ' header marker, so CorrectLineCount counts real entries only.
                                CorrectLines(CorrectLineCount) = -1
                                CorrectLineCount += 1
                                For Col = 0 To UBound(Result(SheetCount)(Row))
                                    If RepeatColumnLabel = False And Col > UBound(CLabels) Then Exit For
                                    If RepeatColumnLabel = True And ColCount > UBound(CLabels) Or RepeatColumnLabel = False And ColCount > UBound(CLabels) Then ColCount = 0
                                    ColLabelToAdd = HandleLabels(1, ColCount)
                                    If UseVariableColumnLabel Then UpdateVariableValue(1)
                                    ColCount += 1
                                    NewLabels(Col) = ColLabelToAdd
                                Next Col
                            Else
                                NewLabels = Nothing
                            End If
                        Else
                            ' Each data row takes the next source line number before the row-label
                            ' branch runs, so rows that are passed through unlabelled by the GoTo
                            ' still stay aligned.
                            CorrectLines(CorrectLineCount) = LinesInFile(OriginalLineCount)
                            CorrectLineCount += 1

                            OriginalLineCount += 1
                            If RowLabels <> Nothing And RowLabelON Then

                                If RepeatRowLabel = False And RowCount > UBound(RLabels) Then
                                    NewLabels = Result(SheetCount)(Row)
                                    Row = Row + 1
                                    GoTo AfterLabels_S
                                ElseIf RepeatRowLabel = True And RowCount > UBound(RLabels) Then
                                    RowCount = 0
                                End If
                                LabelToAdd = HandleLabels(0, RowCount)
                                If UseVariableRowLabel Then UpdateVariableValue(0)
                                RowCount += 1
                                If Not IsNothing(Result(SheetCount)(Row)) Then
                                    ReDim NewLabels(UBound(Result(SheetCount)(Row)) + 1)
                                    For Count = 0 To UBound(NewLabels)
                                        If Count > 0 Then
                                            NewLabels(Count) = Result(SheetCount)(Row)(Count - 1)
                                        Else
                                            NewLabels(Count) = LabelToAdd
                                        End If
                                    Next Count
                                Else
                                    NewLabels = Nothing
                                End If
                            Else

                                If IsNothing(Result(SheetCount)(Row)) Then
                                    NewLabels = Nothing
                                Else
                                    ReDim NewLabels(UBound(Result(SheetCount)(Row)))

                                    For Col = 0 To UBound(Result(SheetCount)(Row)) - 0
                                        NewLabels(Col) = Result(SheetCount)(Row)(Col)

                                    Next Col
                                End If
                            End If
                            Row += 1
                        End If
AfterLabels_S:

                        If UBound(TempCombined2) < NewRowLabels Then
                            ReDim Preserve TempCombined2(UBound(TempCombined2) + MaxEntries)
                        End If
                        TempCombined2(NewRowLabels) = NewLabels
                        NewRowLabels += 1
                    Loop
                    ' Each finished sheet is stored as a trimmed clone, and TempCombined2 is then
                    ' reallocated so the next sheet starts from an empty buffer.
                    If UBound(TempCombined) < SheetCount Then
                        ReDim Preserve TempCombined(UBound(TempCombined) + MaxEntries)
                    End If
                    Array.Resize(TempCombined2, NewRowLabels)
                    TempCombined(SheetCount) = TempCombined2.Clone
                    Row = 0
                    SheetCount += 1
                    NewRowLabels = 0
                    TempCombined2 = Nothing
                    ReDim TempCombined2(MaxEntries)
                Loop
                Array.Resize(TempCombined, SheetCount)
                Result = TempCombined


            End If

            ' For rank 2 without column labels CorrectLines stays Nothing and LinesInFile is left
            ' as it was.
            If Not IsNothing(CorrectLines) Then LinesInFile = CorrectLines

        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception
        Catch
            ErrNum = 45
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

    End Sub

    ''' <summary>
    ''' InInt 0 advances the row counter and 1 the column counter. With reset on, reaching the reset
    ''' value sets the counter to one below its initial value, so the increment lands on the initial
    ''' value. For example, initial 1 and reset 3 give 1, 2, 3, 1, 2, 3.
    ''' </summary>
    Private Sub UpdateVariableValue(ByVal InInt As Byte)
        'Add one to the selected label Counts
        'Attempt to reset if the set is met for grouping
        Try
            If InInt = 0 Then 'Row Label
                If ResetRowLabel Then
                    If ResetValueRowLabel = RowLabelCurrentValue Then RowLabelCurrentValue = InitialValueRowLabel - 1
                End If
                RowLabelCurrentValue += 1
            ElseIf InInt = 1 Then 'Column Label
                If ResetColumnLabel Then
                    If ResetValueColumnLabel = ColumnLabelCurrentValue Then ColumnLabelCurrentValue = InitialValueColumnLabel - 1
                End If
                ColumnLabelCurrentValue += 1
            End If
        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception
        Catch
            ErrNum = 75
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Sub

    ''' <summary>
    ''' InInt 0 picks from RLabels and 1 from CLabels; any other value returns Nothing. When the
    ''' variable flag is on, the current counter is appended, so label "Row" with counter 2 gives
    ''' "Row2". An index outside the array is reported as error 76.
    ''' </summary>
    Private Function HandleLabels(ByVal InInt As Byte, ByVal WhichToUse As Integer) As String
        'Tack on the current Label value (if it is enabled) to the label
        Dim ReturnString As String = Nothing

        Try
            If InInt = 0 Then
                If UseVariableRowLabel Then
                    ReturnString = RLabels(WhichToUse) & RowLabelCurrentValue
                Else
                    ReturnString = RLabels(WhichToUse)
                End If
            ElseIf InInt = 1 Then
                If UseVariableColumnLabel Then
                    ReturnString = CLabels(WhichToUse) & ColumnLabelCurrentValue
                Else
                    ReturnString = CLabels(WhichToUse)
                End If
            End If
        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception
        Catch
            ErrNum = 76
            Throw New ErrorChecking.MyException(ErrNum)
        End Try


        Return ReturnString

    End Function

#End Region 'Labels

#Region " Delimiters and RegEx "

    ''' <summary>
    ''' Setting any of the four delimiter flags to True clears ColumnWidth, so a character delimiter
    ''' replaces fixed-width splitting. Setting a flag to False leaves ColumnWidth as it is.
    ''' </summary>
    Public Property TabDelimited() As Boolean
        Set(ByVal Value As Boolean)
            TD = Value
            If Value = True Then ColumnWidth = Nothing

        End Set
        Get
            Return TD
        End Get
    End Property
    Public Property SpaceDelimited() As Boolean
        Set(ByVal Value As Boolean)
            SD = Value
            If Value = True Then ColumnWidth = Nothing

        End Set
        Get
            Return SD
        End Get
    End Property
    Public Property CommaDelimited() As Boolean
        Set(ByVal Value As Boolean)
            CD = Value
            If Value = True Then ColumnWidth = Nothing

        End Set
        Get
            Return CD
        End Get
    End Property
    Public Property SemicolonDelimited() As Boolean
        Set(ByVal Value As Boolean)
            SCD = Value
            If Value = True Then ColumnWidth = Nothing

        End Set
        Get
            Return SCD
        End Get
    End Property

    Private Sub ConstructRegExString()
        Dim NewLineFound As Boolean = False
        Dim ICounter As Integer
        Dim ConsecDelimChar As String = Nothing
        Dim EndLineString, EndLineStringW, RegExWordString As String
        Try

            ' When CW is set, the fixed-width pattern replaces all delimiter handling, and none of
            ' the flags below are read.
            If Not CW = Nothing Then
                RegExDelimString = RegExStringFixedWidth
                Exit Sub
            End If

            EndLineString = Nothing

            ' The trailing "+" lets a run of the same delimiter count as one split point, so empty
            ' fields between repeated delimiters are not produced. With KeepConsecutiveDelimiters
            ' on, each delimiter splits on its own.
            If KeepConsecutiveDelimiters = False Then
                ConsecDelimChar = ("+")
            Else
                ConsecDelimChar = Nothing
            End If
            ' The alternatives are added in the order semicolon, tab, comma, space, with hex
            ' escapes so that each character is matched literally. NewLineFound tells whether a
            ' "|" is needed before the next one. For example, comma and space alone give
            ' "(?:\x2C)+|(?:\x20)+".
            If SemicolonDelimited = True Then
                EndLineString &= "(?:\x3B)" & ConsecDelimChar
                NewLineFound = True
            End If
            If TabDelimited = True Then
                If NewLineFound = True Then
                    EndLineString &= "|(?:\x09)" & ConsecDelimChar
                Else
                    EndLineString = "(?:\x09)" & ConsecDelimChar
                    NewLineFound = True
                End If
            End If
            If CommaDelimited = True Then
                If NewLineFound = True Then
                    EndLineString &= "|(?:\x2C)" & ConsecDelimChar
                Else
                    EndLineString = "(?:\x2C)" & ConsecDelimChar
                    NewLineFound = True
                End If
            End If
            If SpaceDelimited = True Then
                If NewLineFound = True Then
                    EndLineString &= "|(?:\x20)" & ConsecDelimChar
                Else
                    EndLineString = "(?:\x20)" & ConsecDelimChar
                    NewLineFound = True
                End If
            End If
            EndLineStringW = Nothing
            RegExWordString = Nothing
            ' Word delimiters are joined with "|". Without WordDelimiterRegex, each one is escaped
            ' character by character and gets the "+" suffix; with it, each entry is used as a raw
            ' pattern with no suffix.
            If WordDelim <> Nothing Then
                For ICounter = 0 To UBound(WordDelims)
                    If ICounter <> 0 Then EndLineStringW &= "|"
                    If WordDelimiterRegex = False Then
                        EndLineStringW &= "(?:" & Substitute(WordDelims(ICounter)) & ")" & ConsecDelimChar
                    Else
                        EndLineStringW &= WordDelims(ICounter)
                    End If
                Next ICounter
            End If
            If EndLineString <> Nothing Then
                If EndLineStringW <> Nothing Then
                    RegExDelimString = EndLineString & "|" & EndLineStringW
                Else
                    RegExDelimString = EndLineString
                End If
            Else
                RegExDelimString = EndLineStringW
            End If
            ' ".^" can never match, because the start anchor cannot follow a consumed character,
            ' so with no delimiters enabled each line stays a single field.
            If RegExDelimString = Nothing Then
                RegExDelimString = ".^"
            End If


        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception

        Catch
            ErrNum = 40
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

    End Sub
    ''' <summary>
    ''' Turns each character into a \u escape of its four-digit hex code, for example "ab" gives
    ''' "\u0061\u0062". Empty input returns Nothing.
    ''' </summary>
    Private Function Substitute(ByVal InputString As String) As String
        Dim S, I As Integer
        Dim ReturnString As String = Nothing
        Try
            For I = 1 To Len(InputString)
                S = AscW(Mid$(InputString, I, 1))
                ' Escaping every character, including ".", "|" or "(", means a word delimiter with
                ' regex metacharacters still matches literally inside the pattern built by
                ' ConstructRegExString.
                ReturnString &= ("\u" & S.ToString("X4"))
            Next I
        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception
        Catch
            ErrNum = 72
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

        Return ReturnString
    End Function

    Private Sub CreateFixedFieldWidthRegEx(ByVal StringText As String)
        Dim CW() As String

        Try
            ' StringText holds space-separated field widths. This local CW hides the class-level
            ' CW that ConstructRegExString checks.
            CW = Split(StringText, " ")
            ' "^.{0}" anchors the match at the start of the line without consuming anything.
            RegExStringFixedWidth = "^.{0}"
            Dim Count As Integer

            ' Every width except the last becomes one capture group of exactly that length. The
            ' last width becomes a repeated group, so the rest of the line is cut into fields of
            ' that size. For example, "3 5 2" gives "^.{0}(.{3})(.{5})(.{2})*".
            For Count = 0 To UBound(CW) - 1
                RegExStringFixedWidth &= "(.{" & CW(Count) & "})"
            Next Count
            RegExStringFixedWidth &= ("(.{" & CW(UBound(CW)) & "})*")

            ' Clears all four character delimiter flags, so fixed-width splitting is not mixed
            ' with delimiter splitting. These setters only assign False, so ColumnWidth is left as
            ' it is.
            CommaDelimited = False
            SemicolonDelimited = False
            SpaceDelimited = False
            TabDelimited = False
        Catch tmyexception As ErrorChecking.MyException
            Throw tmyexception
        Catch
            ErrNum = 73
            Throw New ErrorChecking.MyException(ErrNum)
        End Try

    End Sub

#End Region 'Delimiters and RegEx

#End Region 'Function and Procedures

End Class
