Imports System.Windows.Forms
Imports STPT_3_GUI
Imports Xunit

Public Class GuiProfileTests

    <Fact>
    Public Sub TheMainWindowOpensWithItsTabsToolbarAndRegistrationStatus()
        Dim Main As Form1 = OpenMainForm()
        ' The tab captions must appear in this order.
        Assert.Equal({"Main", "File Viewer", "Parsed Output", "Output Structure", "Execution Control", "Output Control", "Options", "About", "Help"},
                     Main.OutputStructure.TabPages.Cast(Of TabPage)().Select(Function(T) T.Text))
        Assert.NotNull(Main.ToolStripButtonNewDatabase.Image)
        ' With no stored key the status label shows the read error, and the profile box stays
        ' disabled until a database exists.
        Assert.Equal("Error reading Registration Key", Main.lbl_status.Text)
        Assert.False(Main.ComboBoxProfile.Enabled)
        Main.Close()
    End Sub

    <Fact>
    Public Sub ProfilesAreAddedEditedNavigatedAndDeletedInANewDatabase()
        Dim Main As Form1 = OpenMainForm()
        Dim Database As String = IO.Path.Combine(NewFolder(), "gui.stp")
        Assert.Single(Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(Database, "Save")))
        ' A new database is an empty file, and opening it enables the profile box.
        Assert.Equal("", IO.File.ReadAllText(Database))
        Assert.Equal(Database, Main.TextBoxDatabase.Text)
        Assert.True(Main.ComboBoxProfile.Enabled)

        Main.ComboBoxProfile.Text = "First"
        Main.TextBoxTextFlag.Text = "alpha"
        ' Adding a new name shows no dialog. New then asks about changes, and No discards them and
        ' clears the form.
        Assert.Empty(Raise(Main, "ToolStripButtonProfileAdd_Click"))
        Dim Asked As List(Of String) = Raise(Main, "ToolStripButtonProfileNew_Click", Click("No"))
        Assert.Equal("Profile has changed!|Yes|No|Cancel", Asked.Single())
        Assert.Equal("", Main.TextBoxTextFlag.Text)
        Main.ComboBoxProfile.Text = "Second"
        Main.TextBoxTextFlag.Text = "beta"
        ' Lines typed into a multi-line box under Mono end with LF alone.
        Main.TextBoxWordDelimiter.Text = ";" & vbLf & "#"
        Main.TextBoxColumnLabels.Text = "A" & vbLf & "B" & vbLf & "C"
        Main.TextBoxStartTimes.Text = "1/2/2030 8:00:00 AM" & vbLf & "1/3/2030 9:00:00 AM"
        Raise(Main, "ToolStripButtonProfileAdd_Click")
        Main.ComboBoxProfile.Text = "First"
        Main.TextBoxTextFlag.Text = "not saved"
        ' Adding a name that already exists asks Yes/No. No leaves the stored "alpha" in place, as
        ' First later shows.
        Assert.EndsWith("|Yes|No", Raise(Main, "ToolStripButtonProfileAdd_Click", Click("No")).Single())

        Main.ComboBoxProfile.Text = "Second"
        Main.TextBoxTextFlag.Text = "beta edited"
        Raise(Main, "ToolStripButtonProfileUpdate_Click")
        ' Right after an update nothing has changed, so moving to the first profile asks nothing.
        Assert.Empty(Raise(Main, "ToolStripButtonProfileFirst_Click"))
        Assert.Equal("alpha", Main.TextBoxTextFlag.Text)
        Raise(Main, "ToolStripButtonProfileNext_Click")
        Assert.Equal("beta edited", Main.TextBoxTextFlag.Text)
        Raise(Main, "ToolStripButtonProfilePrevious_Click")
        Assert.Equal("First", Main.ComboBoxProfile.Text)
        Raise(Main, "ToolStripButtonProfileLast_Click")
        Assert.Equal("Second", Main.ComboBoxProfile.Text)
        ' Choosing from the list loads the profile from its change event. DoEvents lets that event
        ' run before the check.
        Main.ComboBoxProfile.SelectedIndex = 0
        Application.DoEvents()
        Assert.Equal("alpha", Main.TextBoxTextFlag.Text)

        ' Deleting asks for confirmation. Yes removes First and leaves only Second in the list.
        Assert.EndsWith("|Yes|No", Raise(Main, "ToolStripButtonProfileDelete_Click", Click("Yes")).Single())
        Assert.Equal({"Second"}, Main.ComboBoxProfile.Items.Cast(Of String)())

        Dim Reopened As Form1 = OpenMainForm()
        Raise(Reopened, "ToolStripButtonOpenDatabase_Click", ChooseFile(Database, "Open"))
        Assert.Equal({"Second"}, Reopened.ComboBoxProfile.Items.Cast(Of String)())
        Assert.Equal("beta edited", Reopened.TextBoxTextFlag.Text)
        Dim Loaded As STPT_3_Assembly.clsFileReader = GetField(Reopened, "tmpFileReader")
        Assert.Equal(";" & vbCrLf & "#", Loaded.WordDelimiter)
        Assert.Equal("A" & vbCrLf & "B" & vbCrLf & "C", Loaded.ColumnLabels)
        Assert.Equal("1/2/2030 8:00:00 AM" & vbCrLf & "1/3/2030 9:00:00 AM", Loaded.StartTimes)
        ' Once CRLF pairs are removed no LF remains, so every line break written to the database
        ' file is CRLF.
        Assert.DoesNotContain(vbLf, IO.File.ReadAllText(Database).Replace(vbCrLf, ""))
        Main.Close()
        Reopened.Close()
    End Sub

    <Fact>
    Public Sub UnsavedEditsAreOfferedForSavingBeforeMovingOn()
        Dim Main As Form1 = OpenMainForm()
        Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(IO.Path.Combine(NewFolder(), "edits.stp"), "Save"))
        For Each Name As String In {"One", "Two"}
            Main.ComboBoxProfile.Text = Name
            Main.TextBoxTextFlag.Text = Name & " flag"
            Raise(Main, "ToolStripButtonProfileAdd_Click")
        Next
        Raise(Main, "ToolStripButtonProfileFirst_Click", Click("No"))
        ' Right after loading, the form matches the stored profile. One edit to the text flag
        ' makes the check report a change.
        Assert.False(CBool(Invoke(Main, "OneOrMoreEntriesHaveChanged")))
        Main.TextBoxTextFlag.Text = "kept on screen"
        Assert.True(CBool(Invoke(Main, "OneOrMoreEntriesHaveChanged")))
        ' Cancel stays on the current profile with the edit kept on screen. Yes saves it and moves
        ' on to Two.
        Raise(Main, "ToolStripButtonProfileNext_Click", Click("Cancel"))
        Assert.Equal("kept on screen", Main.TextBoxTextFlag.Text)
        Raise(Main, "ToolStripButtonProfileNext_Click", Click("Yes"))
        Assert.Equal("Two flag", Main.TextBoxTextFlag.Text)
        ' Returning to the first profile shows the edit saved by Yes.
        Raise(Main, "ToolStripButtonProfileFirst_Click")
        Assert.Equal("kept on screen", Main.TextBoxTextFlag.Text)
        ' Cancel when the profile list is opened, then a pick from it: the picked profile loads.
        Main.TextBoxTextFlag.Text = "not kept"
        ' Cancel at the prompt raised on opening the list does not block the pick. The picked
        ' profile loads and the unsaved edit is dropped.
        Raise(Main, "ComboBoxProfile_MouseDown", Click("Cancel"))
        Main.ComboBoxProfile.SelectedIndex = 1
        Application.DoEvents()
        Assert.Equal("Two flag", Main.TextBoxTextFlag.Text)
        Main.Close()
    End Sub
End Class
