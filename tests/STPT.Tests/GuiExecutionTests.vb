Imports System.Windows.Forms
Imports STPT_3_Assembly
Imports STPT_3_GUI
Imports Xunit

''' <summary>
''' Output is produced by calling the reader's parse through RunAfterLicenceCheck. Output from the
''' form's own run buttons is only checked up to the error they report.
''' </summary>
Public Class GuiExecutionTests

    ''' <summary>
    ''' A main form with a new database holding the sample profile of ParsingTests and a copy of it
    ''' named "Copy".
    ''' </summary>
    Private Shared Function OpenSampleDatabase(ByVal Folder As String) As Form1
        ' The callback edits the sample profile before it is stored. Here it empties the text
        ' output file name.
        Dim Sample As clsFileReader = ParsingTests.LoadSampleProfile(Folder, Sub(P) P.TextFileName = "")
        ' The database then holds two profiles, Sample then Copy. Copy is taken now, before any
        ' later edits, so it keeps the sample's settings.
        Sample.AddProfile("Copy")
        Dim Main As Form1 = OpenMainForm()
        ' ChooseFile answers the open dialog with the sample database, which loads its profiles
        ' into the form.
        Raise(Main, "ToolStripButtonOpenDatabase_Click", ChooseFile(Sample.DatabaseName, "Open"))
        Return Main
    End Function

    <Fact>
    Public Sub LoadParsedDataShowsTheRowsAndTablesOfADataFile()
        Dim Folder As String = NewFolder()
        ' Each call parses the sample into its own data file, rows.prd in the sample's mode and
        ' tables.prd in table mode, for the load button to read back.
        RunAfterLicenceCheck(ParsingTests.LoadSampleProfile(Folder, Sub(P) P.DataFileName = IO.Path.Combine(Folder, "rows.prd")))
        RunAfterLicenceCheck(ParsingTests.LoadSampleProfile(Folder, Sub(P)
                                                                          P.Mode = clsFileReader.ParseMode.Table
                                                                          P.DataFileName = IO.Path.Combine(Folder, "tables.prd")
                                                                      End Sub))
        Dim Main As Form1 = OpenMainForm()
        ' Skip(1) allows only the file dialog itself. Any further message would fail the test.
        Assert.Empty(Raise(Main, "ToolStripButtonLoadParsedData_Click", ChooseFile(IO.Path.Combine(Folder, "rows.prd"), "Open")).Skip(1))
        ' Each row is shown with its values joined by "||". The tree gets one top-level node per
        ' row, three in all.
        Assert.Equal({"1.0||2.0||3.0", "4.0||5.0||6.0", "7.0||8.0||9.0"}, Main.RichTextBoxOutput.Lines)
        Assert.Equal(3, Main.TreeViewOutputStructure.GetNodeCount(False))
        Raise(Main, "ToolStripButtonLoadParsedData_Click", ChooseFile(IO.Path.Combine(Folder, "tables.prd"), "Open"))
        ' In table mode the same nine values fall into two tables, the first with two rows and the
        ' second with one. The tree then has one node per table.
        Assert.Equal({"Table # 1", "1.0||2.0||3.0", "4.0||5.0||6.0", "Table # 2", "7.0||8.0||9.0"}, Main.RichTextBoxOutput.Lines)
        Assert.Equal(2, Main.TreeViewOutputStructure.GetNodeCount(False))
        Main.Close()
    End Sub

    <Fact>
    Public Sub ParsingAFolderFromTheGuiNeedsARedirectFolderAndStopsAtTheLicenceCheck()
        Dim Folder As String = NewFolder()
        Dim Incoming As String = IO.Path.Combine(Folder, "incoming")
        IO.Directory.CreateDirectory(Incoming)
        WriteLines(Incoming, "a.txt", "Section", "x", "1 2")
        Dim Main As Form1 = OpenSampleDatabase(Folder)
        ' Folder parsing is switched on with a *.txt filter. The third post-parse option is
        ' chosen, which, as the first run shows, refuses to start without a redirect folder.
        Main.CheckBoxParseAllFiles.Checked = True
        Main.TextBoxParseAllFilesFolderName.Text = Incoming
        Main.TextBoxParseAllFilesFilter.Text = "*.txt"
        Main.ListBoxPostParseOptions.SelectedIndex = 2
        Dim Shown As String = Raise(Main, "ButtonParseAllFilesInFolder_Click", Click("Close")).Single()
        ' Without a redirect folder the run stops at error 38 before parsing anything.
        Assert.Contains("Error Number:  38", Shown)
        Main.TextBoxParseAllFilesRedirFolderName.Text = Folder
        Shown = Raise(Main, "ButtonParseAllFilesInFolder_Click", Click("Close")).Single()
        ' With the redirect folder set, the run gets past that check but still fails. a.txt stays
        ' in the incoming folder and nothing appears in the redirect folder.
        Assert.Contains("Could not Parse All Files In Directory", Shown)
        Assert.True(IO.File.Exists(IO.Path.Combine(Incoming, "a.txt")))
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "a.txt")))
        Assert.True(Main.ButtonParseAllFilesInFolder.Enabled)
        Main.Close()
    End Sub

    <Fact>
    Public Sub TheBatchListIsBuiltFromTheProfilesAndRunStopsAtTheLicenceCheck()
        Dim Main As Form1 = OpenSampleDatabase(NewFolder())
        Main.CheckBoxRunBatch.Checked = True
        ' All profiles are listed in database order, Sample then Copy, and each gets the insertion
        ' point "0,0".
        Raise(Main, "ButtonPutAllProfilesInBatch_Click")
        Assert.Equal({"Sample", "Copy"}, Main.TextBoxProfilesInBatchFile.Lines)
        Assert.Equal({"0,0", "0,0"}, Main.TextBoxInsertionPoints.Lines)
        ' The MouseClick handler picks the batch line under the caret. With the caret at 0 the
        ' first line is chosen and then deleted, leaving Copy.
        Main.TextBoxProfilesInBatchFile.SelectionStart = 0
        Raise(Main, "TextBoxProfilesInBatchFile_MouseClick")
        Raise(Main, "ButtonDeleteProfileFromBatch_Click")
        Assert.Equal({"Copy"}, Main.TextBoxProfilesInBatchFile.Lines)
        Main.TextBoxProfilesInBatchFile.SelectionStart = 0
        Raise(Main, "TextBoxProfilesInBatchFile_MouseClick")
        Raise(Main, "ButtonDeleteProfileFromBatch_Click")
        Assert.Equal("", Main.TextBoxProfilesInBatchFile.Text)
        ' The emptied list is checked in the form's private reader as well, so the batch is held
        ' there and not only in the text box.
        Dim Reader As clsFileReader = GetField(Main, "tmpFileReader")
        Assert.True(String.IsNullOrEmpty(Reader.ProfilesInBatchFile))
        For Each Line As Integer In {1, 0}
            Main.TextBoxProfilesInDatabase.SelectionStart = Main.TextBoxProfilesInDatabase.GetFirstCharIndexFromLine(Line)
            Raise(Main, "TextBoxProfilesInDatabase_MouseClick")
            Raise(Main, "ButtonPutProfileInBatch_Click")
        Next
        Assert.Equal({"Copy", "Sample"}, Main.TextBoxProfilesInBatchFile.Lines)
        Assert.Equal({"0,0", "0,0"}, Main.TextBoxInsertionPoints.Lines)

        ' The batch run fails, yet the reader has already loaded the first batch profile and
        ' stored both names in its private list.
        Assert.Contains("Batch parsing failed", Raise(Main, "ButtonRunBatch_Click", Click("Close")).Single())
        Assert.Equal("Copy", Reader.Profile)
        Assert.Equal({"Copy", "Sample"}, GetField(Reader, "ProfilesInThisBatch"))
        Raise(Main, "ButtonDeleteAllProfilesFromBatch_Click")
        Assert.Equal("", Main.TextBoxProfilesInBatchFile.Text)
        Main.Close()
    End Sub

    <Fact>
    Public Sub TheScheduleBoxStartsTheLibraryTimerWhichRunsAtTheStartTime()
        Dim Main As Form1 = OpenSampleDatabase(NewFolder())
        Dim Reader As clsFileReader = GetField(Main, "tmpFileReader")
        Dim ClassTimer As Timers.Timer = GetField(Reader, "ClassTimer")
        ' Rebuilding the date from its own text drops the fractional seconds. StartTime then
        ' equals what parsing the box text gives.
        Dim StartTime As Date = CDate(Now.AddSeconds(10).ToString())
        Main.TextBoxStartTimes.Text = StartTime.ToString()
        ErrNum = 0
        Main.CheckBoxSchedule.Checked = True
        ' A start time runs when a tick comes within 5 seconds of it; read before that, the library
        ' timer is still waiting.
        Dim Waiting As Boolean = ClassTimer.Enabled
        ' The waiting check is made only while at least 6 seconds remain, so a slow start cannot
        ' read a timer that has already fired.
        If Now < StartTime.AddSeconds(-6) Then Assert.True(Waiting)
        Assert.True(Main.Timer1.Enabled)
        Assert.Equal(Main.TextBoxStartTimes.Text, Reader.StartTimes)
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        ' DoEvents lets the form's Timer1 tick while the test waits up to 20 seconds for the
        ' reader to report 163.
        While Reader.ErrorNumber <> 163 And Waited.ElapsedMilliseconds < 20000
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal(163, Reader.ErrorNumber)
        ' The form's own timer ticks a few more times, and shows nothing of the refused run.
        Waited.Restart()
        While Waited.ElapsedMilliseconds < 1500
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        ' The library timer is off after the run, and the output box stays empty.
        Assert.False(ClassTimer.Enabled)
        Assert.Equal("", Main.RichTextBoxOutput.Text)
        Main.CheckBoxSchedule.Checked = False
        ' Unchecking the schedule box stops the form's timer.
        Assert.False(Main.Timer1.Enabled)
        Main.Close()
    End Sub

    <Fact>
    Public Sub OutputSettingsAreSavedAndLoadedWithTheProfile()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenSampleDatabase(Folder)
        Main.TextBoxTextFileName.Text = IO.Path.Combine(Folder, "out.txt")
        Main.TextBoxDataFileName.Text = IO.Path.Combine(Folder, "out.prd")
        Main.TextBoxSaveDataDelimiterOther.Text = "|"
        Main.TextBoxtableFileStartFrom.Text = "3"
        Main.TextBoxTableFileIncrement.Text = "2"
        Main.CheckBoxParseToFile.Checked = True
        Main.TextBoxParseToFileName.Text = IO.Path.Combine(Folder, "out.csv")
        Main.TextBoxParseToFileDelimiterOther.Text = "#"
        Main.CheckBoxParseToFileTableDelimiter.Checked = True
        Main.CheckBoxOutputToExcel.Checked = True
        Main.TextBoxWorkbookName.Text = IO.Path.Combine(Folder, "out.xlsx")
        Main.TextBoxWorksheetName.Text = "Results"
        Main.CheckBoxExcelAppend.Checked = False
        Main.TextBoxArrayTopLeft.Text = "B2"
        Main.CheckBoxOutputToDatabase.Checked = True
        Main.TextBoxDatabaseName.Text = IO.Path.Combine(Folder, "out.mdb")
        Main.TextBoxTableName.Text = "Parsed"
        Main.ComboBoxDatabaseTypes.SelectedIndex = 1
        Main.CheckBoxDatabaseAppend.Checked = False
        Main.CheckBoxAlterTable.Checked = False
        Main.CheckBoxRowLabelsON.Checked = True
        Main.TextBoxRowLabels.Text = "Row"
        Main.CheckBoxColumnLabelsON.Checked = True
        ' Column labels are typed with CRLF and must come back as the two lines T and P.
        Main.TextBoxColumnLabels.Text = "T" & vbCrLf & "P"
        ' Updating writes every output setting set above into the Sample profile. The second form
        ' then reads them from the file.
        Raise(Main, "ToolStripButtonProfileUpdate_Click")
        Main.Close()

        Dim Reopened As Form1 = OpenMainForm()
        Raise(Reopened, "ToolStripButtonOpenDatabase_Click", ChooseFile(IO.Path.Combine(Folder, "sample.stp"), "Open"))
        Assert.Equal(IO.Path.Combine(Folder, "out.txt"), Reopened.TextBoxTextFileName.Text)
        Assert.Equal(IO.Path.Combine(Folder, "out.prd"), Reopened.TextBoxDataFileName.Text)
        Assert.Equal("|", Reopened.TextBoxSaveDataDelimiterOther.Text)
        Assert.Equal("3", Reopened.TextBoxtableFileStartFrom.Text)
        Assert.Equal("2", Reopened.TextBoxTableFileIncrement.Text)
        Assert.True(Reopened.CheckBoxParseToFile.Checked)
        Assert.Equal(IO.Path.Combine(Folder, "out.csv"), Reopened.TextBoxParseToFileName.Text)
        Assert.Equal("#", Reopened.TextBoxParseToFileDelimiterOther.Text)
        Assert.True(Reopened.CheckBoxParseToFileTableDelimiter.Checked)
        Assert.True(Reopened.CheckBoxOutputToExcel.Checked)
        Assert.Equal(IO.Path.Combine(Folder, "out.xlsx"), Reopened.TextBoxWorkbookName.Text)
        Assert.Equal("Results", Reopened.TextBoxWorksheetName.Text)
        Assert.False(Reopened.CheckBoxExcelAppend.Checked)
        Assert.Equal("B2", Reopened.TextBoxArrayTopLeft.Text)
        Assert.True(Reopened.CheckBoxOutputToDatabase.Checked)
        Assert.Equal(IO.Path.Combine(Folder, "out.mdb"), Reopened.TextBoxDatabaseName.Text)
        Assert.Equal("Parsed", Reopened.TextBoxTableName.Text)
        Assert.Equal(1, Reopened.ComboBoxDatabaseTypes.SelectedIndex)
        Assert.False(Reopened.CheckBoxDatabaseAppend.Checked)
        Assert.False(Reopened.CheckBoxAlterTable.Checked)
        Assert.True(Reopened.CheckBoxRowLabelsON.Checked)
        Assert.Equal("Row", Reopened.TextBoxRowLabels.Text)
        Assert.True(Reopened.CheckBoxColumnLabelsON.Checked)
        Assert.Equal({"T", "P"}, Reopened.TextBoxColumnLabels.Lines)
        ' A new profile, and the next one with the standard delimiters, empty the Other boxes.
        For Each Step_ As String In {"ToolStripButtonProfileNew_Click", "ToolStripButtonProfileFirst_Click", "ToolStripButtonProfileNext_Click"}
            Raise(Reopened, Step_, Click("No"))
            Dim Custom As Boolean = Step_.Contains("First")
            Assert.Equal(If(Custom, "|", ""), Reopened.TextBoxSaveDataDelimiterOther.Text)
            Assert.Equal(If(Custom, "#", ""), Reopened.TextBoxParseToFileDelimiterOther.Text)
        Next
        ' GetDataFromForms copies the form into the reader. With Copy on screen the save delimiter
        ' reads back as a tab.
        Invoke(Reopened, "GetDataFromForms")
        Assert.Equal(vbTab, CType(GetField(Reopened, "tmpFileReader"), clsFileReader).SaveDataDelimiter)
        Reopened.Close()
    End Sub
    <Fact>
    Public Sub BehindTheLicenceCheckRunProfileShowsTheResultAndWritesTheChosenOutputs()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenSampleDatabase(Folder)
        Main.TextBoxTextFileName.Text = IO.Path.Combine(Folder, "rows.txt")
        Main.CheckBoxOutputToExcel.Checked = True
        Main.TextBoxWorkbookName.Text = IO.Path.Combine(Folder, "rows.xlsx")
        Main.CheckBoxOutputToDatabase.Checked = True
        Main.TextBoxDatabaseName.Text = IO.Path.Combine(Folder, "rows.accdb")
        Main.TextBoxTableName.Text = "Rows"
        Main.ComboBoxDatabaseTypes.SelectedIndex = 0
        ' The form's edits are copied into tmpFileReader first, because the parse below runs on
        ' that reader directly rather than through the run button.
        Invoke(Main, "GetDataFromForms")
        Dim Reader As clsFileReader = GetField(Main, "tmpFileReader")
        RunAfterLicenceCheck(Reader)
        ' These calls display the results, number the lines and show the run time, one after
        ' another.
        Invoke(Main, "DisplayResults", Reader.Result, Reader.TableRank)
        Invoke(Main, "UpdateLineNumbers", Main.RichTextBoxOutput, Main.RichTextBoxLineNumbersOutput, CByte(0))
        Invoke(Main, "UpdateLineNumbers", Main.RichTextBoxOutput, Main.RichTextBoxLinesInFile, CByte(1))
        Invoke(Main, "PrintExecutionTime", Reader.Runtime)
        Assert.Equal({"1.0||2.0||3.0", "4.0||5.0||6.0", "7.0||8.0||9.0"}, Main.RichTextBoxOutput.Lines)
        Assert.Equal({"1", "2", "3"}, Main.RichTextBoxLineNumbersOutput.Lines.Take(3))
        Assert.Equal({"4", "5", "9"}, Main.RichTextBoxLinesInFile.Lines.Take(3))
        Assert.Equal(3, Main.TreeViewOutputStructure.GetNodeCount(False))
        Assert.Equal(CStr(Reader.Runtime), Main.TextBoxExecutionTimeMain.Text)
        ' Each chosen output (text, workbook and database file) must exist after the run.
        For Each Output As String In {"rows.txt", "rows.xlsx", "rows.accdb"}
            Assert.True(IO.File.Exists(IO.Path.Combine(Folder, Output)), Output)
        Next
        Main.Close()
    End Sub
    <Fact>
    Public Sub SqlServerSettingsAreChosenSavedAndLoadedWithTheProfile()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenSampleDatabase(Folder)
        Main.CheckBoxOutputToDatabase.Checked = True
        ' The third database type leaves the server list empty but editable, so a server name can
        ' be typed.
        Main.ComboBoxDatabaseTypes.SelectedIndex = 2
        Assert.Empty(Main.ComboBoxServerName.Items)
        Assert.True(Main.ComboBoxServerName.Enabled)
        Main.ComboBoxServerName.Text = "127.0.0.1,14330"
        Main.TextBoxSchemaName.Text = "dbo"
        Main.TextBoxUserName.Text = "stpt"
        Main.TextBoxPassword.Text = "stpt-secret"
        Main.CheckBoxUseIntegratedAuthentication.Checked = False
        ' Updating the profile shows no dialog at all.
        Assert.Empty(Raise(Main, "ToolStripButtonProfileUpdate_Click"))
        Main.Close()

        Dim Reopened As Form1 = OpenMainForm()
        ' The one recorded dialog is the open dialog answered by ChooseFile. The server settings
        ' then load with no further prompt.
        Assert.Single(Raise(Reopened, "ToolStripButtonOpenDatabase_Click", ChooseFile(IO.Path.Combine(Folder, "sample.stp"), "Open")))
        Assert.Equal(2, Reopened.ComboBoxDatabaseTypes.SelectedIndex)
        Assert.Equal("127.0.0.1,14330", Reopened.ComboBoxServerName.Text)
        Assert.Equal("dbo", Reopened.TextBoxSchemaName.Text)
        Assert.Equal("stpt", Reopened.TextBoxUserName.Text)
        Assert.Equal("stpt-secret", Reopened.TextBoxPassword.Text)
        Assert.False(Reopened.CheckBoxUseIntegratedAuthentication.Checked)
        Reopened.Close()
    End Sub
End Class
