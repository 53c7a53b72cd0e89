' Writes parsed results out as delimited text and reads them back, and also covers random name
' generation, fixed-width column splitting, error reporting and the row and column label settings.
' PrintResultsToTextFile takes a result array whose shape depends on TR. For TR 2 it is a list of
' rows. For TR 3 it is a list of tables of rows. It writes that array to one or more delimited
' files and can also dump it to a line-per-value file, which LoadParsedData rebuilds into the
' shared Result, TableRank and Mode fields. Errors are turned into ErrorChecking.MyException with
' a code kept in ErrNum, which ErrorNumber and ErrorDescription report afterwards.
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text
Imports ADODB
Imports Microsoft.Office.Interop.Excel
Imports System.Linq
Imports System.Data.OleDb
Imports System.Data.Common
Imports Interop.Scripting.StrongNamed


Partial Public Class clsFileReader

    ''' <summary>
    ''' RegExResult holds string arrays per row when TR is 2, or arrays of such rows per table when
    ''' TR is 3. The TFAppend field decides whether each output file is overwritten or appended to.
    ''' Files are written as ASCII, and opening for append creates a file that is missing.
    ''' </summary>
    Private Sub PrintResultsToTextFile(ByRef RegExResult As Object, ByRef TR As Byte, ByRef TextFileName As String, ByRef TextFileDelimiter As String, ByRef TableFileNameStartFrom As Long, ByRef TableFileNameIncrement As Long, ByRef PreParsedDataFileName As String)

        Dim TextStream As TextStream = Nothing
        Dim FSO As FileSystemObject = New FileSystemObject

        Dim i As Long = 0
        Dim j As Long = 0
        Dim k As Long = 0
        Dim l As Long = 0
        Dim m As String = Nothing
        Dim TempFileName As String = Nothing

        ' Rows are collected in LineText2 and written in blocks, because a flush happens once more
        ' than 100000 rows are buffered. This keeps the builder from holding a whole large result
        ' at once.
        Dim RecordsPerRecordSet As Integer = 100000
        Dim LineText2 As StringBuilder = New StringBuilder()

        Try

            ' With an empty TextFileName no delimited output is produced, but the pre-parsed dump
            ' further down still runs.
            If Not TextFileName = "" Then

                If TR = 2 Then

                    If TFAppend = False Then
                        TextStream = FSO.CreateTextFile(TextFileName, True, False)
                    Else
                        TextStream = FSO.OpenTextFile(TextFileName, IOMode.ForAppending, True, Interop.Scripting.StrongNamed.Tristate.TristateFalse)
                    End If

                ElseIf TR = 3 And TableFileNameIncrement = 0 Then
                    ' With TR 3 and a zero increment, every table goes into this one file, which
                    ' is opened before the loop and closed after it.
                    TempFileName = TextFileName
                    If TFAppend = False Then
                        TextStream = FSO.CreateTextFile(TempFileName, True, False)
                    Else
                        TextStream = FSO.OpenTextFile(TempFileName, IOMode.ForAppending, True, Interop.Scripting.StrongNamed.Tristate.TristateFalse)
                    End If
                End If

                For i = 0 To UBound(RegExResult)

                    Dim FileInfo As System.IO.FileInfo = New System.IO.FileInfo(TextFileName)
                    Dim FileNameNoExt As String = System.IO.Path.GetFileNameWithoutExtension(TextFileName)
                    Dim FileNameExt As String = FileInfo.Extension
                    Dim FileNameDirPath As String = FileInfo.DirectoryName

                    If TR = 2 Then

                        ' A line break goes between rows but not after the last one. The final
                        ' flush uses WriteLine, so the file ends with exactly one line break.
                        If i = UBound(RegExResult) Then
                            m = Join(RegExResult(i), TextFileDelimiter)
                        Else
                            m = Join(RegExResult(i), TextFileDelimiter) & vbNewLine
                        End If

                        l = l + 1
                        LineText2.Append(m)

                        ' The buffer is flushed when the counter passes the limit or at the last
                        ' row, and the counter restarts at zero.
                        If l > RecordsPerRecordSet Or i = UBound(RegExResult) Then
                            If i = UBound(RegExResult) Then TextStream.WriteLine(LineText2.ToString) Else TextStream.Write(LineText2.ToString)
                            LineText2 = New StringBuilder()
                            l = 0
                        End If

                    ElseIf TR = 3 Then

                        If Not TableFileNameIncrement = 0 Then
                            ' Because + binds tighter than &, the number is summed before being
                            ' joined to the name. For example, with TextFileName C:\out\t.txt,
                            ' StartFrom 1 and Increment 2, table 0 goes to t1.txt and table 2 goes
                            ' to t5.txt.
                            TempFileName = Path.Combine(FileNameDirPath, FileNameNoExt & TableFileNameStartFrom + (i * TableFileNameIncrement) & FileNameExt)
                            If TFAppend = False Then
                                TextStream = FSO.CreateTextFile(TempFileName, True, False)
                            Else
                                TextStream = FSO.OpenTextFile(TempFileName, IOMode.ForAppending, True, Interop.Scripting.StrongNamed.Tristate.TristateFalse)
                            End If
                        End If

                        For j = 0 To UBound(RegExResult(i))

                            If j = UBound(RegExResult(i)) Then
                                m = Join(RegExResult(i)(j), TextFileDelimiter)
                            Else
                                m = Join(RegExResult(i)(j), TextFileDelimiter) & vbNewLine
                            End If

                            l = l + 1
                            LineText2.Append(m)

                            ' The buffer is always emptied at the last row of a table, so no rows
                            ' carry over to the next table. In single-file mode, WriteLine starts
                            ' the next table on a new line.
                            If l > RecordsPerRecordSet Or j = UBound(RegExResult(i)) Then
                                If j = UBound(RegExResult(i)) Then TextStream.WriteLine(LineText2.ToString) Else TextStream.Write(LineText2.ToString)
                                LineText2 = New StringBuilder()
                                l = 0
                            End If

                        Next
                        ' A per-table file is closed as soon as its table is written, before the
                        ' next one is opened.
                        If Not TableFileNameIncrement = 0 Then
                            TextStream.Close()
                        End If
                    End If
                Next
            End If

            ' This mirrors the conditions under which the single shared stream was opened above.
            If (TR = 2 Or (TR = 3 And TableFileNameIncrement = 0)) And Not TextFileName = "" Then
                TextStream.Close()
            End If

            Dim VLTFD As String = ","
            ' The dump written here is the format LoadParsedData expects: a header line, then
            ' sizes followed by values, one per line. Every size is an upper bound, which is the
            ' element count minus one.
            If Not PreParsedDataFileName = "" Then
                TextStream = FSO.CreateTextFile(PreParsedDataFileName, True, False)

                If TR = 2 Then
                    ' For each TR 2 row, its upper bound is written first, followed by each field
                    ' on its own line.
                    TextStream.WriteLine("TR=2")
                    For i = 0 To UBound(RegExResult)
                        If Not IsNothing(RegExResult(i)) Then
                            For j = 0 To UBound(RegExResult(i))
                                If j = 0 Then
                                    TextStream.WriteLine(UBound(RegExResult(i)))
                                End If
                                TextStream.WriteLine(RegExResult(i)(j))
                            Next
                        Else
                            ' A row that is Nothing is written as upper bound 0 with one empty
                            ' line, so it loads back as a one-element row holding an empty string.
                            TextStream.WriteLine(0)
                            TextStream.WriteLine("")
                        End If
                    Next
                ElseIf TR = 3 Then
                    TextStream.WriteLine("TR=3")
                    ' For TR 3, the table upper bound comes first. Then each table gives its row
                    ' upper bound, and each row gives its field upper bound followed by its
                    ' fields.
                    TextStream.WriteLine(UBound(RegExResult))
                    For i = 0 To UBound(RegExResult)
                        TextStream.WriteLine(UBound(RegExResult(i)))
                        For j = 0 To UBound(RegExResult(i))
                            TextStream.WriteLine(UBound(RegExResult(i)(j)))
                            For k = 0 To UBound(RegExResult(i)(j))
                                TextStream.WriteLine(RegExResult(i)(j)(k))
                            Next
                        Next
                    Next
                End If
                TextStream.Close()
            End If

            FSO = Nothing
            TextStream = Nothing

        Catch ME1 As ErrorChecking.MyException
            ' Errors already raised as MyException pass through unchanged. Any other failure
            ' becomes code 46.
            Throw ME1
        Catch ex As Exception
            ErrNum = 46
            Dim ME1 As New ErrorChecking.MyException(ErrNum)
            Throw ME1
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the file exists, starts with a TR=2 or TR=3 header and is read to its
    ''' end. In that case Result, TableRank, Mode, FileName and DataFileName are set and LinesInFile
    ''' is cleared.
    ''' </summary>
    Public Function LoadParsedData(ByVal MyDFN As String) As Boolean

        Dim FSO As FileSystemObject = New FileSystemObject
        Dim TS As TextStream = Nothing
        Dim LineText As String = Nothing
        Dim DataLine As String = Nothing
        Dim x As Long = 0, y As Long = 0, z As Long = 0, i As Long = 0, RowNumber As Long = 0, RowCount As Long = 0, SIle As Long = 0
        Dim TempArray() As String = Nothing

        ' The TR 2 row array starts with room for 1001 rows and grows while loading.
        Dim RegExResult_Final(1000)() As String
        Dim RegExResult_Final2(1000)()() As String

        LoadParsedData = False

        Try

            If Not MyDFN = "" And System.IO.File.Exists(MyDFN) Then

                FileName = MyDFN
                TS = FSO.OpenTextFile(MyDFN, IOMode.ForReading)
                DataFileName = MyDFN
                ' The header is read only once, so every pass of the loop below takes the same
                ' branch.
                LineText = TS.ReadLine()

                If LineText = "TR=2" Or LineText = "TR=3" Then

                    Do While True

                        If LineText = "TR=2" Then
                            TableRank = 2
                            Mode = TextModeConst
                            ' The end of the stream is checked before each record, and the row
                            ' array is cut to the rows actually read. After 3 rows RowNumber is 3,
                            ' so the upper bound becomes 2. With no rows it becomes -1, which
                            ' gives an empty array.
                            If TS.AtEndOfStream Then
                                TS.Close()
                                ReDim Preserve RegExResult_Final(RowNumber - 1)
                                Result = RegExResult_Final
                                LinesInFile = Nothing
                                Exit Do
                            End If
                            DataLine = TS.ReadLine()
                            ' Val gives 0 for text that is not numeric, so such a line makes
                            ' exactly one field be read.
                            SIle = Val(DataLine)
                            ReDim TempArray(SIle)
                            For y = 0 To SIle
                                TempArray(y) = TS.ReadLine()
                            Next
                            ' When the next index is past the end, room for 999 more rows is
                            ' added.
                            If UBound(RegExResult_Final) < RowNumber Then
                                ReDim Preserve RegExResult_Final(UBound(RegExResult_Final) + 999)
                            End If
                            ' TempArray is redimensioned for every record, so each stored row is
                            ' its own array and not one shared buffer.
                            RegExResult_Final(RowNumber) = TempArray
                            RowNumber = RowNumber + 1
                        ElseIf LineText = "TR=3" Then
                            TableRank = 3
                            Mode = TableModeConst
                            ' A TR 3 file is read completely in one pass, so the second pass
                            ' reaches the end of the stream and stores the tables.
                            If TS.AtEndOfStream Then
                                TS.Close()
                                ReDim Preserve RegExResult_Final2(x)
                                Result = RegExResult_Final2
                                LinesInFile = Nothing
                                Exit Do
                            End If
                            DataLine = TS.ReadLine()
                            x = Val(DataLine)
                            ReDim RegExResult_Final2(x)
                            For z = 0 To x
                                DataLine = TS.ReadLine()
                                RowCount = Val(DataLine)
                                ' ReDim without Preserve makes a new row array for every table,
                                ' which keeps the tables already stored in RegExResult_Final2
                                ' separate.
                                ReDim RegExResult_Final(RowCount)
                                For y = 0 To RowCount
                                    DataLine = TS.ReadLine()
                                    SIle = Val(DataLine)
                                    ReDim TempArray(SIle)
                                    For i = 0 To SIle
                                        TempArray(i) = TS.ReadLine()
                                    Next
                                    RegExResult_Final(y) = TempArray
                                Next
                                RegExResult_Final2(z) = RegExResult_Final
                            Next
                        End If
                    Loop
                Else
                    ' An unknown header closes the file and returns False without changing any
                    ' state beyond FileName and DataFileName.
                    TS.Close()
                    Exit Function
                End If
            Else
                ' Nothing is loaded from an empty name or a missing file.
                Exit Function
            End If

            LoadParsedData = True

        Catch ME1 As ErrorChecking.MyException
            Throw ME1
        Catch ex As Exception
            ' Failures while reading become code 51.
            ErrNum = 51
            Dim ME1 As New ErrorChecking.MyException(ErrNum)
            Throw ME1
        End Try

    End Function

    ''' <summary>
    ''' Builds a string of StringLength characters that alternate between a capital letter and a
    ''' digit, starting with a letter. For example, length 5 gives a pattern like Q4M0T, and length
    ''' 0 gives an empty string. It also clears PreProcessedTempFileName and
    ''' PostProcessedTempFileName as a side effect.
    ''' </summary>
    Private Function CreateRandomText(ByVal StringLength As Byte)

        Dim NewPassword As String
        Dim i As Byte
        Dim Flag As Boolean = False

        Dim MyLetters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

        Try

            Dim r As Random
            ' Masking the tick count to 31 bits keeps the seed within Integer range, so CInt
            ' cannot overflow.
            r = New Random(CInt((DateTime.Now.Ticks And &H7FFFFFFFL)))

            PreProcessedTempFileName = ""
            PostProcessedTempFileName = ""

            NewPassword = ""

            For i = 1 To StringLength

                If Flag = False Then
                    ' Mid counts from 1, and the upper bound of Next is exclusive, so the index
                    ' runs from 1 to 26 and covers A to Z.
                    NewPassword = NewPassword & Mid(MyLetters, r.Next(1, 27), 1)
                    Flag = True
                Else
                    ' A digit from 0 to 9 is converted to text by the concatenation.
                    NewPassword = NewPassword & r.Next(0, 10)
                    Flag = False
                End If

            Next
            CreateRandomText = NewPassword

        Catch ME1 As ErrorChecking.MyException
            Throw ME1
        Catch ex As Exception
            ' Failures here become code 88.
            ErrNum = 88

            Dim ME1 As New ErrorChecking.MyException(ErrNum)
            Throw ME1

        End Try

    End Function

    Public ReadOnly Property ErrorNumber As Short
        Get
            ' ErrNum holds the code set by the most recent failure in the catch blocks of this
            ' class, such as 46, 51, 66 or 88.
            Return ErrNum
        End Get
    End Property

    Public ReadOnly Property ErrorDescription As String
        Get
            ' The description is looked up in ErrorChecking.errorList by the current code.
            Return ErrorChecking.errorList(ErrNum)

        End Get
    End Property

    ''' <summary>
    ''' Setting a width text also passes it to CreateFixedFieldWidthRegEx.
    ''' </summary>
    Public Property ColumnWidth As String
        Get
            Return CW
        End Get
        Set(value As String)

            CW = value

            ' In VB, a string compared with = Nothing is also equal when it is empty, so an empty
            ' value is stored but not passed on.
            If Not value = Nothing Then
                CreateFixedFieldWidthRegEx(CW)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Splits a line with the RegExStringFixedWidth pattern and returns every capture of every
    ''' successful numbered group, across all matches, as one flat string array in match order.
    ''' </summary>
    Private Function ReturnFixedWidthColumns(ByVal LineText As String)

        Dim i1 As Integer = 0

        Dim TempStringArray(1000) As String

        ReturnFixedWidthColumns = Nothing

        Try

            Dim myRegex As Regex = New Regex(RegExStringFixedWidth)
            Dim myMatch As Match = myRegex.Match(LineText)
            Dim j As Integer
            Dim k As Integer

            While myMatch.Success
                ' Group 0, which is the whole match, is skipped, so only the numbered groups give
                ' columns.
                For j = 1 To myMatch.Groups.Count
                    Dim myGroup As Group = myMatch.Groups(j)
                    If myGroup.Success Then
                        ' A group that repeats adds one element for each of its captures, not only
                        ' its last value.
                        For k = 0 To myGroup.Captures.Count - 1
                            ' When the index reaches the upper bound, the array grows by 1000
                            ' slots before the value is stored.
                            If i1 < UBound(TempStringArray) Then
                                TempStringArray(i1) = myGroup.Captures(k).Value
                            Else
                                ReDim Preserve TempStringArray(i1 + 1000)
                                TempStringArray(i1) = myGroup.Captures(k).Value
                            End If
                            i1 = i1 + 1
                        Next
                    End If
                Next
                myMatch = myMatch.NextMatch()
            End While

            ' The array is cut to the captures found. If there were none, the upper bound becomes
            ' -1 and an empty array is returned.
            ReDim Preserve TempStringArray(i1 - 1)

            ReturnFixedWidthColumns = TempStringArray

        Catch ME1 As ErrorChecking.MyException
            Throw ME1
        Catch ex As ArgumentException
            ' An ArgumentException, which the Regex constructor raises for a pattern it cannot
            ' parse, becomes code 66. Other exceptions are passed on without being wrapped.
            ErrNum = 66

            Dim ME1 As New ErrorChecking.MyException(ErrNum)
            Throw ME1
        End Try
    End Function


    ''' <summary>
    ''' The row and column label settings from here down only store their values in fields. No check
    ''' or other action runs when they are set.
    ''' </summary>
    Public Property RowLabelON As Boolean
        Get
            Return RLON
        End Get
        Set(ByVal value As Boolean)
            RLON = value
        End Set
    End Property

    Public Property ColumnLabelON As Boolean
        Get
            Return CLON
        End Get
        Set(ByVal value As Boolean)
            CLON = value
        End Set
    End Property

    ''' <summary>
    ''' The Integer label values are stored exactly as given, with no range check at this point.
    ''' </summary>
    Public Property InitialValueRowLabel As Integer
        Get
            Return IVRL
        End Get
        Set(ByVal value As Integer)
            IVRL = value
        End Set
    End Property

    Public Property ResetRowLabel As Boolean
        Get
            Return ResetRL
        End Get
        Set(ByVal value As Boolean)
            ResetRL = value
        End Set
    End Property

    Public Property UseVariableRowLabel As Boolean
        Get
            Return UseVRL
        End Get
        Set(ByVal value As Boolean)
            UseVRL = value
        End Set
    End Property

    Public Property RepeatRowLabel As Boolean
        Get
            Return RepeatRL
        End Get
        Set(ByVal value As Boolean)
            RepeatRL = value
        End Set
    End Property

    Public Property ResetValueRowLabel As Integer
        Get
            Return RVRL
        End Get
        Set(ByVal value As Integer)
            RVRL = value
        End Set
    End Property

    Public Property InitialValueColumnLabel As Integer
        Get
            Return IVCL
        End Get
        Set(ByVal value As Integer)
            IVCL = value
        End Set
    End Property

    Public Property ResetColumnLabel As Boolean
        Get
            Return ResetCL
        End Get
        Set(ByVal value As Boolean)
            ResetCL = value
        End Set
    End Property

    Public Property UseVariableColumnLabel As Boolean
        Get
            Return UseVCL
        End Get
        Set(ByVal value As Boolean)
            UseVCL = value
        End Set
    End Property

    Public Property RepeatColumnLabel As Boolean
        Get
            Return RepeatCL
        End Get
        Set(ByVal value As Boolean)
            RepeatCL = value
        End Set
    End Property

    Public Property ResetValueColumnLabel As Integer
        Get
            Return RVCL
        End Get
        Set(ByVal value As Integer)
            RVCL = value
        End Set
    End Property

End Class
