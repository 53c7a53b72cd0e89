Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' Folder, batch and schedule runs all call Parse, which refuses without a registration key: these
''' tests check what they do before Parse and that each stops at the check.
''' </summary>
Public Class ExecutionControlTests

    <Fact>
    Public Sub FolderParsingChecksItsRedirectFolderAndStopsAtTheLicenceCheckWithFilesUnchanged()
        Dim Folder As String = NewFolder()
        Dim Incoming As String = IO.Path.Combine(Folder, "incoming")
        IO.Directory.CreateDirectory(Incoming)
        WriteLines(Incoming, "a.txt", "Section A", "x", "1 2")
        WriteLines(Incoming, "b.txt", "Section B", "x", "3 4")
        WriteLines(Incoming, "skip.log", "not parsed")
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(Folder, Sub(P)
                                                                                  P.ParseAllFilesInDirectoryOption = True
                                                                                  P.ParseAllFilesFolderName = Incoming
                                                                                  P.ParseAllFilesFilter = "*.txt"
                                                                                  P.ParseAllFilesPostParseOptions = clsFileReader.PostParseOptions.Move
                                                                              End Sub)
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.ParseAllFilesInDirectory())
        Assert.Equal("Directory has not been specified for Copy or Move operations for parsed files", Reader.ErrorDescription)
        Assert.Equal(IO.Path.Combine(Folder, "report.txt"), Reader.FileName)

        Reader.ParseAllFilesRedirFolderName = IO.Path.Combine(Folder, "done")
        IO.Directory.CreateDirectory(Reader.ParseAllFilesRedirFolderName)
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.ParseAllFilesInDirectory())
        Assert.Equal(57, Reader.ErrorNumber)
        Assert.Contains(IO.Path.GetFileName(Reader.FileName), {"a.txt", "b.txt"})
        Assert.Equal(Incoming, IO.Path.GetDirectoryName(Reader.FileName))
        Assert.Equal({"a.txt", "b.txt", "skip.log"}, IO.Directory.GetFiles(Incoming).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(N) N))
        Assert.Empty(IO.Directory.GetFiles(Reader.ParseAllFilesRedirFolderName))

        Assert.True(Reader.GetFileAndDirectoryData(Incoming, "*.txt"))
        Assert.Equal({"a.txt", "b.txt"}, Reader.DirectoryFileNames.OrderBy(Function(N) N))
        Assert.Equal(New IO.FileInfo(IO.Path.Combine(Incoming, "a.txt")).Length, Reader.DirectoryFileSizes(Array.IndexOf(Reader.DirectoryFileNames, "a.txt")))
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.GetFileAndDirectoryData(IO.Path.Combine(Folder, "missing")))
        Assert.Equal(207, Reader.ErrorNumber)
    End Sub

    <Fact>
    Public Sub ABatchLoadsItsProfilesInTurnAndStopsAtTheLicenceCheck()
        Dim Folder As String = NewFolder()
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(Folder, Sub(P) P.TextFlag = "not in the text")
        Reader.TextFlag = "Section"
        Reader.AddProfile("Second")
        Reader.LoadProfile("Sample")
        Reader.ProfilesInBatchFile = "Second" & vbCrLf & "Sample"
        Reader.RunBatch = True
        Reader.UpdateProfile()
        Assert.Throws(Of ErrorChecking.MyException)(Function() Reader.RunAllFilesInBatch())
        Assert.Equal("Batch parsing failed", Reader.ErrorDescription)
        Assert.Equal("Second", Reader.Profile)
        Assert.Equal("Section", Reader.TextFlag)
        Assert.Null(Reader.Result)
    End Sub

    <Fact>
    Public Sub TheScheduleRunsTheProfileAtItsStartTimeAndStopsAtTheLicenceCheck()
        Dim StartTime As Date = CDate(Now.AddSeconds(10).ToString())
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(NewFolder(), Sub(P) P.StartTimes = StartTime.ToString())
        Dim Timer As Timers.Timer = GetField(Reader, "ClassTimer")
        Dim Before As Integer = ExecutedNumber
        ErrNum = 0
        Reader.ScheduleOn = True
        Threading.Thread.Sleep(1000)
        ' A start time runs when a tick comes within 5 seconds of it; read before that, nothing has run.
        Dim Waiting As Boolean = Timer.Enabled And Reader.ErrorNumber = 0
        If Now < StartTime.AddSeconds(-6) Then Assert.True(Waiting)
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        While Reader.ErrorNumber <> 163 And Waited.ElapsedMilliseconds < 20000
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal(163, Reader.ErrorNumber)
        Assert.False(Timer.Enabled)
        Assert.Equal(Before, ExecutedNumber)
        Reader.ScheduleOn = True
        Reader.ScheduleOn = False
        Assert.False(Timer.Enabled)
    End Sub

    ''' <summary>
    ''' A run always stops at the licence check, and the timer with it, so the timer's procedure is
    ''' called here directly, at a time when the start time under test is due: it then runs the
    ''' profile, which refuses with error 163.
    ''' </summary>
    <Fact>
    Public Sub EachStartTimeRecursOnItsOwnAndAMissedOneComesAtItsNextRecurrence()
        Dim Reader As clsFileReader = ParsingTests.LoadSampleProfile(NewFolder(), Sub(P) P.RecourrenceHourly = True)
        Dim Executed As Integer = ExecutedNumber
        Try
            ' Started an hour late: the start time is taken at its next recurrence, now.
            Reader.StartTimes = Now.AddHours(-1).ToString()
            ExecutedNumber = 0
            ErrNum = 0
            Assert.Throws(Of ErrorChecking.MyException)(Sub() Invoke(Reader, "TimerProc"))
            Assert.Equal(163, Reader.ErrorNumber)
            ' Daily, after the first start time has run: the second one is still due today.
            Reader.RecourrenceHourly = False
            Reader.RecourrenceDaily = True
            Reader.StartTimes = Now.AddHours(-2).ToString() & vbCrLf & Now.ToString()
            ExecutedNumber = 1
            ErrNum = 0
            Assert.Throws(Of ErrorChecking.MyException)(Sub() Invoke(Reader, "TimerProc"))
            Assert.Equal(163, Reader.ErrorNumber)
        Finally
            ExecutedNumber = Executed
        End Try
        ' Turning the schedule on twice leaves one handler on the timer.
        Dim Timer As Timers.Timer = GetField(Reader, "ClassTimer")
        Reader.ScheduleOn = True
        Reader.ScheduleOn = True
        Assert.Single(CType(GetField(Timer, "onIntervalElapsed"), [Delegate]).GetInvocationList())
        Reader.ScheduleOn = False
    End Sub
End Class
