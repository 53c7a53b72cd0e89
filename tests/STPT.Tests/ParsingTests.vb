Imports STPT_3_Assembly
Imports Xunit

''' <summary>
''' Parse's refusal without a key, and the text and table modes, flags, occurrences and delimiters
''' run on the sample profile.
''' </summary>
Public Class ParsingTests

    ''' <summary>
    ''' A profile database with one profile, made and loaded back as the program does; the
    ''' profile reads the two measurement blocks of the sample text.
    ''' </summary>
    Friend Shared Function LoadSampleProfile(ByVal Folder As String, ByVal Setup As Action(Of clsFileReader)) As clsFileReader
        Dim Text As String = WriteLines(Folder, "report.txt",
            "Report 2024", "Section A", "Temp Press Flow", "1.0 2.0 3.0", "4.0 5.0 6.0", "",
            "Section B", "Temp Press Flow", "7.0 8.0 9.0", "", "End")
        Dim Writer As New clsFileReader
        Writer.NewDataBase(IO.Path.Combine(Folder, "sample.stp"))
        Writer.FileName = Text
        Writer.TextFlag = "Section"
        ' The flag "Section" with 2 relative lines skips the header and lands on the first number
        ' line. With GetNLines "-1", each block yields its lines up to the blank line, as the
        ' results below show.
        Writer.LinesRelativeToTextFlag = 2
        Writer.GetNLines = "-1"
        Writer.SpaceDelimited = True
        Setup(Writer)
        ' A second reader opens the saved database and loads the profile, so any option that is
        ' not stored there would not reach the tests.
        Writer.AddProfile("Sample")
        Dim Reader As New clsFileReader
        Reader.OpenDatabase(IO.Path.Combine(Folder, "sample.stp"))
        Reader.LoadProfile("Sample")
        Return Reader
    End Function

    <Fact>
    Public Sub ParseRefusesWithoutARegistrationKeyAndWritesNothing()
        Dim Folder As String = NewFolder()
        Dim Reader As clsFileReader = LoadSampleProfile(Folder, Sub(P) P.TextFileName = IO.Path.Combine(Folder, "out.txt"))
        ' Parse throws a plain Exception with this message; the key checks that follow all fail
        ' and the demo time is zero.
        Dim Refused As Exception = Assert.Throws(Of Exception)(Function() Reader.Parse())
        Assert.Equal("Valid registration key required to use STPT", Refused.Message)
        Assert.False(Reader.checkRegKey())
        Assert.False(Reader.checkDemoKey())
        Assert.Equal(0, Reader.getDemoTimeRemaining())
        Assert.False(Reader.enterKey("ABCDEFGH123456WXYZ"))
        ' The refusal comes before any output, so out.txt is not written and Result stays Nothing.
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "out.txt")))
        Assert.Null(Reader.Result)
    End Sub

    <Fact>
    Public Sub TextModeGivesOneRowPerKeptLine()
        Dim Reader As clsFileReader = LoadSampleProfile(NewFolder(), Sub(P) P.Mode = clsFileReader.ParseMode.Text)
        RunAfterLicenceCheck(Reader)
        Assert.Equal(2, Reader.TableRank)
        Assert.Equal({({"1.0", "2.0", "3.0"}), ({"4.0", "5.0", "6.0"}), ({"7.0", "8.0", "9.0"})}, Reader.Result)
        ' ParsedLinesInFile gives, for each row, the 1-based file line it came from.
        Assert.Equal({4, 5, 9}, Reader.ParsedLinesInFile)
        Assert.Equal(0, Reader.ErrorNumber)
    End Sub

    <Fact>
    Public Sub TableModeGivesOneTablePerBlock()
        Dim Reader As clsFileReader = LoadSampleProfile(NewFolder(), Sub(P) P.Mode = clsFileReader.ParseMode.Table)
        RunAfterLicenceCheck(Reader)
        Assert.Equal(3, Reader.TableRank)
        ' Rank 3 is tables of rows of words: block A gives a two-row table and block B a one-row
        ' table.
        Assert.Equal({({({"1.0", "2.0", "3.0"}), ({"4.0", "5.0", "6.0"})}), ({({"7.0", "8.0", "9.0"})})}, Reader.Result)
    End Sub

    <Fact>
    Public Sub AStartFlagOccurrenceChoosesItsBlockWithOrWithoutATextFlag()
        Dim Folder As String = NewFolder()
        Dim Blocks As String = WriteLines(Folder, "runs.txt", "Log", "Run: 1", "id 10", "x 1", "End", "Run: 2", "id 20", "x 2", "End", "Run: 3", "id 30", "x 3", "End")
        Dim SecondRun = Function(TextFlag As String) LoadSampleProfile(Folder, Sub(P)
                                                                                   P.FileName = Blocks
                                                                                   P.StartFlag = "Run:"
                                                                                   P.StartFlagOccurrence = "2"
                                                                                   P.EndFlag = "End"
                                                                                   P.TextFlag = TextFlag
                                                                                   P.LinesRelativeToTextFlag = 1
                                                                                   P.GetNLines = "1"
                                                                               End Sub)
        Dim WithoutTextFlag As clsFileReader = SecondRun("")
        RunAfterLicenceCheck(WithoutTextFlag)
        Assert.Equal({7}, WithoutTextFlag.ParsedLinesInFile)
        Dim WithTextFlag As clsFileReader = SecondRun("id")
        RunAfterLicenceCheck(WithTextFlag)
        Assert.Equal({8}, WithTextFlag.ParsedLinesInFile)
    End Sub

    <Fact>
    Public Sub AnOccurrenceItemWithAStepTakesEveryStepthOccurrenceUpToItsEnd()
        Dim Folder As String = NewFolder()
        Dim Blocks As String = WriteLines(Folder, "runs.txt", "Log", "Run: 1", "id 10", "End", "Run: 2", "id 20", "End", "Run: 3", "id 30", "End", "Run: 4", "id 40", "End")
        Dim Stepped = Function(Setup As Action(Of clsFileReader)) As Array
                          Dim Reader As clsFileReader = LoadSampleProfile(Folder, Sub(P)
                                                                                      P.FileName = Blocks
                                                                                      P.TextFlag = "id"
                                                                                      P.LinesRelativeToTextFlag = 0
                                                                                      P.GetNLines = "1"
                                                                                      Setup(P)
                                                                                  End Sub)
                          RunAfterLicenceCheck(Reader)
                          Return Reader.ParsedLinesInFile
                      End Function
        Assert.Equal({6, 12}, Stepped(Sub(P)
                                          P.StartFlag = "Run:"
                                          P.StartFlagOccurrence = "2:4:2"
                                          P.EndFlag = "End"
                                      End Sub))
        Assert.Equal({6, 12}, Stepped(Sub(P) P.TextFlagOccurrence = "2:4:2"))
    End Sub

    <Fact>
    Public Sub DelimitersMarkedInTheViewerAndPickedFromExtendedAsciiEachSplitWords()
        Dim Folder As String = NewFolder()
        Dim Reader As clsFileReader = LoadSampleProfile(Folder, Sub(P)
                                                                    P.FileName = WriteLines(Folder, "marked.txt", "Section", "a;b" & ChrW(167) & "c", "")
                                                                    P.LinesRelativeToTextFlag = 1
                                                                    P.SpaceDelimited = False
                                                                    ' The delimiter text holds one delimiter per line;
                                                                    ' the empty line between ";" and character 167 adds
                                                                    ' no split, so both delimiters cut "a;b§c" into
                                                                    ' three words.
                                                                    P.WordDelimiter = ";" & vbCrLf & vbCrLf & ChrW(167)
                                                                End Sub)
        RunAfterLicenceCheck(Reader)
        Assert.Equal({({"a", "b", "c"})}, Reader.Result)
    End Sub
End Class
