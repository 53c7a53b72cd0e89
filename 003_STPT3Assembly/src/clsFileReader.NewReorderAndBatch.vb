Imports Interop.Scripting.StrongNamed

Partial Public Class clsFileReader

    ''' <summary>
    ''' A new reader holds no database and starts from the default profile settings.
    ''' </summary>
    Public Sub New()
        m_fo = New FileSystemObject
        EndFlagLineNumbers = New Text.StringBuilder
        TextFlagLineNumbers = New Text.StringBuilder
        RealGetNData = New Text.StringBuilder
        StartMaxLines = 100
        StartMax = 100
        TempArrayRows = 10
        ' RepairDatabase finds the end of a profile by this line's leading "______".
        Separator = "__________________________________________________________"
        DefaultMaxFileSize = FileSizeLimitForParsing
        ClassTimer = New Timers.Timer
        AddHandler ClassTimer.Elapsed, AddressOf TimerProc
        ' Key layouts: 8 + 6 + 4 characters for a registration key, 8 + 6 + 2 for a demo key.
        SNlength = 18
        DemoSNlength = 16
        ErrorChecking.InitializeErrors()
        ResetAllProfileParameters()
    End Sub

    ''' <summary>
    ''' The first step of Parse: checks the profile's entries, builds the word delimiter regex and,
    ''' when parsing to a file, names the temporary file that GetLines fills.
    ''' </summary>
    Private Sub CheckForErrorsAndCreateRegEX()
        CheckEntries()
        CheckAndCreateRegEx()
        If ParseToFile Then
            CreateTmpFileName()
            ParseToFileSourceTextFileName = PreProcessedTempFileName
        End If
    End Sub

    ''' <summary>
    ''' Replaces each row of Result by its elements at the positions in ReOrderRowElements, in that
    ''' order. Positions count as in SkipWords: 1 is the first element, 0 the last, -1 the one
    ''' before it; "a:b" is a range.
    ''' </summary>
    Private Sub Reorder()
        Dim I, J As Integer
        Try
            For I = 0 To UBound(Result)
                If TableRank = 2 Then
                    Result(I) = ReorderRow(Result(I))
                Else
                    For J = 0 To UBound(Result(I))
                        Result(I)(J) = ReorderRow(Result(I)(J))
                    Next
                End If
            Next
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ErrNum = 186
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
    End Sub

    ''' <summary>
    ''' A row with no element at any of the positions is left as it is.
    ''' </summary>
    Private Function ReorderRow(ByVal Row As String()) As String()
        If IsNothing(Row) Then Return Row
        Dim Positions As Integer() = WordsToIncludeOrExclude(Row, ReOrderRowElements)
        If IsNothing(Positions) Then Return Row
        Return Array.ConvertAll(Positions, Function(Position) Row(Position))
    End Function

    ''' <summary>
    ''' Loads and parses each profile of ProfilesInBatchFile in turn. Afterwards Result, TableRank
    ''' and ParseToFile are those of the last profile, and Runtime is the sum over all of them.
    ''' </summary>
    Public Function RunAllFilesInBatch() As Boolean
        Dim BatchRunTime As Long = 0
        ProfilesInThisBatch = ProfilesInBatch
        Try
            For Each BatchProfile As String In ProfilesInThisBatch
                LoadProfile(BatchProfile)
                Parse()
                BatchRunTime += TotalRunTime
            Next
        Catch ex As ErrorChecking.MyException
            Throw ex
        Catch
            ErrNum = 70
            Throw New ErrorChecking.MyException(ErrNum)
        End Try
        TotalRunTime = BatchRunTime
        Return True
    End Function

End Class
