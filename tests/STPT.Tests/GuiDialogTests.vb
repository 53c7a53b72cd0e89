Imports System.Windows.Forms
Imports STPT_3_Assembly
Imports STPT_3_GUI
Imports Xunit

Public Class GuiDialogTests

    <Fact>
    Public Sub RunProfileWithoutAKeyShowsTheErrorDialogWithItsNumberAndText()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenMainForm()
        ' The new database is saved as run.stp, so the form has a database open before the run.
        Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(IO.Path.Combine(Folder, "run.stp"), "Save"))
        ' WriteLines writes the data file with "DATA" on its first line, which the text flag on
        ' the next line matches.
        Main.TextBoxFileName.Text = WriteLines(Folder, "data.txt", "DATA", "1 2")
        Main.TextBoxTextFlag.Text = "DATA"
        Main.TextBoxTextFileName.Text = IO.Path.Combine(Folder, "out.txt")
        ' Single requires exactly one recorded dialog, which Click("Close") answers. The string
        ' comes back as the dialog's text and buttons joined by bars.
        Dim Shown As String = Raise(Main, "ToolStripButtonRunProfile_Click", Click("Close")).Single()
        ' Appending a bar means the expected field is still bounded by bars on both sides if it is
        ' the last part of the dialog text. The same applies on the next line.
        Assert.Contains("|Error Number:  114|", Shown & "|")
        Assert.Contains("|Error Description:   Miscellaneous Error|", Shown & "|")
        ' A failed run must leave no output on screen and no text file on disk. It must also
        ' enable the run button again so the user can retry.
        Assert.Equal("", Main.RichTextBoxOutput.Text)
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "out.txt")))
        Assert.True(Main.ToolStripButtonRunProfile.Enabled)
        Main.Close()
    End Sub

    <Fact>
    Public Sub TheParsedOutputAndTheOutputStructureWindowAreSaved()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenMainForm()
        ' Rows are separated by LF alone and columns by a tab, the form in which the output box
        ' holds parsed data.
        Main.RichTextBoxOutput.Text = "1.0" & vbTab & "2.0" & vbLf & "3.0" & vbTab & "4.0"
        Raise(Main, "ToolStripButtonOutputFileSaveAs_Click", ChooseFile(IO.Path.Combine(Folder, "parsed.txt"), "Save"))
        ' ReadAllLines splits on LF or CRLF, so this checks rows and tabs whichever line ending
        ' the save wrote.
        Assert.Equal({"1.0" & vbTab & "2.0", "3.0" & vbTab & "4.0"}, IO.File.ReadAllLines(IO.Path.Combine(Folder, "parsed.txt")))
        Raise(Main, "ToolStripButtonOutputStructureFileSaveAs_Click", ChooseFile(IO.Path.Combine(Folder, "structure.rtf"), "Save"))
        Dim SavedStructure As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "structure.rtf"))
        Assert.StartsWith("{\rtf", SavedStructure)
        ' The RTF header check alone says nothing about content. Reloading the file into a fresh
        ' RichTextBox proves the rows and tabs survived. Only the first two lines are compared, so
        ' anything the reload adds after them does not matter.
        Dim Reread As New RichTextBox
        Reread.LoadFile(IO.Path.Combine(Folder, "structure.rtf"), RichTextBoxStreamType.RichText)
        Assert.Equal({"1.0" & vbTab & "2.0", "3.0" & vbTab & "4.0"}, Reread.Lines.Take(2))
        Main.Close()
    End Sub

    <Fact>
    Public Sub FilesHeldOpenForReadingByAnotherProgramAreCompared()
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenMainForm()
        Dim Held As String = WriteLines(Folder, "held.txt", "a", "b")
        ' The held stream allows other readers only. CompareFiles therefore succeeds here only if
        ' it opens the held file for reading and shares it with that reader.
        Using Reading As New IO.FileStream(Held, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            ' Equal content gives True. A single differing line ("b" against "c") gives False on
            ' the next call.
            Assert.True(CBool(Invoke(Main, "CompareFiles", Held, WriteLines(Folder, "same.txt", "a", "b"))))
            Assert.False(CBool(Invoke(Main, "CompareFiles", Held, WriteLines(Folder, "other.txt", "a", "c"))))
        End Using
        Main.Close()
    End Sub

    <Fact>
    Public Sub OptionsAreAppliedWithOkUndoneWithCancelAndSavedForTheNextStart()
        Dim OptionsFolder As String = NewFolder()
        Dim Main As Form1 = OpenMainForm(OptionsFolder)
        ' FileSizeLimitForParsing is a shared setting read straight from the imported modules, not
        ' from the form. It is the value Cancel must restore into the box.
        Dim ParsingLimit As Integer = FileSizeLimitForParsing
        Main.TextBoxMaxFileSize.Text = "123456"
        ' Cancel refills the text box from the shared setting and discards the typed 123456.
        Raise(Main, "ButtonCancel_Click")
        Assert.Equal(ParsingLimit, CInt(Main.TextBoxMaxFileSize.Text))
        Main.TextBoxMaxFileSize.Text = "123456"
        Main.TextBoxFileSizeLimitForDisplay.Text = "4321"
        Main.CheckBoxDisplayResultsInOutputStructureWindow.Checked = False
        Raise(Main, "ButtonOK_Click")
        Assert.Equal(123456, FileSizeLimitForParsing)
        Assert.False(DisplayResultsInOutputStructureWindow)
        ' The font is set on the parsing parameters page, yet after the restart it is the whole
        ' form's font that reads 11 points. Saving therefore picks it up from that page.
        Main.TabPageParsingParameters.Font = New Drawing.Font("DejaVu Sans", 11)
        Raise(Main, "ButtonSaveOptions_Click")
        Main.Close()

        ' The shared settings are overwritten with 1 and True before the restart. Any 123456, 4321
        ' or False seen afterwards can then only come from the options saved in OptionsFolder.
        FileSizeLimitForParsing = 1 : FileSizeLimitForDisplay = 1 : DisplayResultsInOutputStructureWindow = True
        Dim Restarted As Form1 = OpenMainForm(OptionsFolder)
        Assert.Equal("123456", Restarted.TextBoxMaxFileSize.Text)
        Assert.Equal(4321, FileSizeLimitForDisplay)
        Assert.False(Restarted.CheckBoxDisplayResultsInOutputStructureWindow.Checked)
        Assert.Equal(11, Restarted.Font.SizeInPoints, 1)
        Restarted.Close()
        ' Puts the shared settings back to fixed values, because they outlive this form and other
        ' tests read them.
        FileSizeLimitForParsing = 2000000 : FileSizeLimitForDisplay = 100000 : DisplayResultsInOutputStructureWindow = True
    End Sub

    <Fact>
    Public Sub AWrongRegistrationKeyIsRefused()
        Dim Main As Form1 = OpenMainForm()
        Raise(Main, "btn_enterRegKey_Click")
        ' Single fails unless the registration button opened exactly one key input form.
        Dim KeyInput As regKeyInput = Application.OpenForms.OfType(Of regKeyInput)().Single()
        KeyInput.tb_regKey.Text = "ABCDEFGHKLMNOP1234"
        ' The refused key produces exactly one message, answered with OK.
        Assert.Single(Raise(KeyInput, "btn_submit_Click", Click("OK")))
        ' Fresh readers are used so that nothing cached in the form's reader can hide whether the
        ' key was stored. Both report no key.
        Assert.False(New clsFileReader().checkRegKey())
        Assert.Equal("", New clsFileReader().getKey())
        KeyInput.Close()
        Main.Close()
    End Sub

    <Fact>
    Public Sub TheHelpTabHandsTheManualToTheHelpViewer()
        Dim Log As String = IO.Path.Combine(NewFolder(), "help.log")
        ' The help viewer variable points at a script five folders above the test's base
        ' directory. The log variable tells that script where to record what it was given.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/helpviewer/help-viewer")))
        Environment.SetEnvironmentVariable("STPT_HELP_LOG", Log)
        Dim Main As Form1 = OpenMainForm()
        ' The Options page is selected first, so the test can check that choosing Help returns the
        ' user to the page they came from.
        Main.OutputStructure.SelectedTab = Main.TabPageOptions
        Application.DoEvents()
        Main.OutputStructure.SelectedTab = Main.TabPageHelp
        Application.DoEvents()
        Assert.Same(Main.TabPageOptions, Main.OutputStructure.SelectedTab)
        Assert.True(Main.TabPageOptions.Visible, "the page left before shows again")
        ' The viewer runs as its own process, so the log is polled for up to 50 × 100 ms, about 5
        ' seconds.
        For Waited As Integer = 1 To 50
            If IO.File.Exists(Log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("help viewer stand-in: STPT_Users Manual.chm (found)", IO.File.ReadAllText(Log).Trim())
        Main.Close()
    End Sub

    <Fact>
    Public Sub TheCalendarAndExtendedAsciiDialogsPutTheirValuesInPlace()
        Dim Main As Form1 = OpenMainForm()
        ' One start time is already present, so the calendar result must be added as a second line
        ' rather than replacing the first.
        Main.TextBoxStartTimes.Text = "1/2/2030 8:00:00 AM"
        Dim Picked As Date = #1/3/2030 10:30:00 AM#
        ' The third argument to Raise receives the open dialog. Here it sets the picker before
        ' clicking OK.
        Raise(Main, "ButtonCalendar_Click", Sub(Dialog)
                                                 CType(Dialog, Form2).DateTimePicker1.Value = Picked
                                                 Click("OK")(Dialog)
                                             End Sub)
        Assert.Equal(2, Main.TextBoxStartTimes.Lines.Length)
        Assert.Equal(Picked, CDate(Main.TextBoxStartTimes.Lines(1)))
        Raise(Main, "ButtonWordDelimiter_Click", Sub(Dialog)
                                                      ' The extended-character dialog turns the code 167
                                                      ' into ChrW(167) in the word delimiter box.
                                                      CType(Dialog, Form5).NumericUpDownCode.Value = 167
                                                      Click("OK")(Dialog)
                                                  End Sub)
        Assert.Equal(ChrW(167), Main.TextBoxWordDelimiter.Text)
        ' Cancel must leave the previously chosen delimiter untouched.
        Raise(Main, "ButtonWordDelimiter_Click", Click("Cancel"))
        Assert.Equal(ChrW(167), Main.TextBoxWordDelimiter.Text)
        Main.Close()
    End Sub

    <Fact>
    Public Sub ExitOffersToSaveTheChangedProfile()
        Dim Main As Form1 = OpenMainForm()
        ' The profile is added and then edited on screen, so exit finds unsaved changes.
        Dim Database As String = IO.Path.Combine(NewFolder(), "exit.stp")
        Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(Database, "Save"))
        Main.ComboBoxProfile.Text = "Kept"
        Raise(Main, "ToolStripButtonProfileAdd_Click")
        Main.TextBoxTextFlag.Text = "saved at exit"
        ' Cancel at the changed-profile prompt aborts the exit and the window stays visible. Yes,
        ' on the next call, saves and closes.
        Assert.Equal("Profile has changed!|Yes|No|Cancel", Raise(Main, "ToolStripButtonExit_Click", Click("Cancel")).Single())
        Assert.True(Main.Visible)
        Raise(Main, "ToolStripButtonExit_Click", Click("Yes"))
        Assert.False(Main.Visible)
        ' A separate reader opens the file from disk, proving the edit reached the database and
        ' not only the form.
        Dim Reader As New clsFileReader
        Reader.OpenDatabase(Database)
        Reader.LoadProfile("Kept")
        Assert.Equal("saved at exit", Reader.TextFlag)
    End Sub
End Class
