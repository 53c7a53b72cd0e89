Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports STPT_3_Assembly

''' <summary>
''' Parse refuses to run without a registration key, and no key is made for it. Tests of what
''' Parse does start behind that check: RunAfterLicenceCheck runs, through reflection, the steps
''' that clsFileReader.Parse runs after the check, in Parse's own order, on the reader's profile.
''' </summary>
Public Module ParseSteps
    ''' <summary>
    ''' Public and NonPublic together reach private helpers and public members alike; with Instance
    ''' only, shared members are not found.
    ''' </summary>
    Private Const Members As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Function GetField(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, Members).GetValue(Target)
    End Function

    Public Sub SetField(ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        Target.GetType().GetField(Name, Members).SetValue(Target, Value)
    End Sub

    ''' <summary>
    ''' Calls a member of Target, a reader or a form, by name and throws what the member threw.
    ''' </summary>
    Public Function Invoke(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Try
            Return Target.GetType().GetMethod(Name, Members).Invoke(Target, Args)
        Catch ex As TargetInvocationException
            ' Rethrowing the inner exception keeps its stack and type, so Assert.Throws sees
            ' MyException rather than TargetInvocationException.
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Public Sub RunAfterLicenceCheck(ByVal Reader As clsFileReader)
        Dim StrRet As String
        ' ErrNum is shared, so it is cleared first to keep a code left by an earlier run from
        ' showing in this one.
        ErrNum = 0
        Try
            Invoke(Reader, "CheckForErrorsAndCreateRegEX")
            ' Unless parsing to file, LinesInFile is sized from StartMaxLines; in VB the bound is
            ' the last index, so the array has StartMaxLines + 1 slots.
            If Not Reader.ParseToFile Then SetField(Reader, "LinesInFile", New Integer(CInt(GetField(Reader, "StartMaxLines"))) {})
            SetField(Reader, "ParseStopwatch", Stopwatch.StartNew())
            ' A negative MaxFileSize turns the size limit off; otherwise a larger file stops the
            ' run with error 39 before it is opened.
            If Reader.MaxFileSize >= 0 And Reader.FileSize > Reader.MaxFileSize Then
                ErrNum = 39 : Throw New ErrorChecking.MyException(ErrNum)
            End If
            Invoke(Reader, "OpenFile", Reader.FileName)
            ' Absolute line numbers replace the flag search only when ALNums was built and the
            ' switch is on. This branch also sets GetNDataPoints and LookNextLine on the reader
            ' itself, so the profile values are changed after the run.
            If Not IsNothing(GetField(Reader, "ALNums")) And Reader.AbsoluteLineNumbersOn Then
                StrRet = Invoke(Reader, "GetAbsoluteLines", GetField(Reader, "ALNums"))
                Reader.GetNDataPoints = 0 : Reader.LookNextLine = False
            Else
                Dim RetVal As Object = Invoke(Reader, "FindStringLocsInFile")
                ' A flag search that finds nothing ends the run with error 183.
                If Not IsNothing(RetVal) Then
                    StrRet = Invoke(Reader, "GetLines", RetVal)
                Else : ErrNum = 183 : Throw New ErrorChecking.MyException(ErrNum)
                End If
            End If
            SetField(Reader, "StrRet", StrRet)
            Invoke(Reader, "CloseFile")
            ' Having no lines is error 184 only when results are kept in memory; parse to file
            ' goes on regardless.
            If StrRet = Nothing And Not Reader.ParseToFile Then ErrNum = 184 : Throw New ErrorChecking.MyException(ErrNum)
            Invoke(Reader, "ProcessRegularExpression", StrRet)
            If Not Reader.ParseToFile Then
                ' The steps keep Parse's order: trim, reorder, labels, then the text, data, Excel
                ' and database outputs. Labels therefore come after reordering, and files receive
                ' the labelled result.
                If Reader.RemoveLeadingAndTrailingSpaces And Not IsNothing(Reader.Result) Then Invoke(Reader, "RemoveAllLeadingAndTrailingSpaces")
                If Reader.RetrieveSelection And Reader.ReOrderRowElements <> Nothing And Not IsNothing(Reader.Result) Then Invoke(Reader, "Reorder")
                If Reader.ColumnLabelON Or Reader.RowLabelON Then Invoke(Reader, "PutInLabels")
                If (Reader.TextFileName <> Nothing Or Reader.DataFileName <> Nothing) And Not IsNothing(Reader.Result) Then
                    Invoke(Reader, "PrintResultsToTextFile", Reader.Result, Reader.TableRank, Reader.TextFileName, Reader.SaveDataDelimiter,
                           CLng(Reader.StartFrom), CLng(Reader.Increment), Reader.DataFileName)
                End If
                If Reader.WriteToExcelFile And Not IsNothing(Reader.Result) Then Reader.WriteToExcel(Reader.WorkbookName, Reader.WorksheetName, Reader.ArrayTopLeft, Nothing, Reader.TableRank)
                If Reader.WriteToDataBaseFile And Not IsNothing(Reader.Result) Then Reader.WriteToDatabase(Reader.OutputDatabaseName, Reader.TableName, Reader.AlterTable, Nothing)
            Else
                SetField(Reader, "LinesInFile", Nothing)
            End If
        Catch x As ErrorChecking.MyException
            Throw x
        Catch ex As Exception
            ' Any other exception becomes MyException 1, so tests see a single exception type
            ' whatever failed.
            ErrNum = 1 : Throw New ErrorChecking.MyException(ErrNum)
        End Try
        ' TotalRunTime is set only when the steps succeed, because a throw leaves before the
        ' stopwatch is read back.
        Dim Watch As Stopwatch = GetField(Reader, "ParseStopwatch")
        Watch.Stop()
        SetField(Reader, "TotalRunTime", Watch.ElapsedMilliseconds)
    End Sub

End Module
