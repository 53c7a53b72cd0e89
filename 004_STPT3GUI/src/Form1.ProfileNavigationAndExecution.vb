' Copies profile settings between the form's controls and the shared tmpFileReader, moves between
' saved profiles, and runs a parse whose results fill the output panes. The navigation handlers
' share two flags: FormHasChanged marks unsaved edits, and FormChangeCancel is set by SaveChanges
' when the user cancels or the save fails. Each handler then clears FormChangeCancel and stays on
' the current profile. GetDataFromForms has to run before tmpFileReader.UpdateProfile, because the
' reader saves only what it holds. ExecuteProfile clears the output panes and parses, then shows
' results and line-number gutters, using CreateDisplayArrays for per-table row numbers.
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Drawing2D
Imports System.Data
Imports STPT_3_Assembly
Imports STPT_3_Assembly.ErrorChecking

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every control's value into the matching tmpFileReader property, so the reader holds
    ''' what is on screen before a save or parse. A MyException is rethrown unchanged, and any other
    ''' failure becomes MyException 104, so callers only ever see MyException from here.
    ''' </summary>
    Private Sub GetDataFromForms()
        Try
            tmpFileReader.Profile = ComboBoxProfile.Text
            DBName = TextBoxDatabase.Text
            tmpFileReader.FileName = TextBoxFileName.Text
            tmpFileReader.AbsoluteLineNumbersOn = CheckBoxAbsoluteLineNumbers.Checked
            tmpFileReader.AbsoluteLinenumbers = TextBoxAbsoluteLineNumbers.Text
            tmpFileReader.EndFlagMatchCase = CheckBoxEndFlagMatchCase.Checked
            tmpFileReader.EndFlagRegex = CheckBoxEndFlagRegex.Checked
            tmpFileReader.EndFlag = TextBoxEndFlag.Text
            tmpFileReader.RetrieveSelection = CheckBoxRetrieveSelection.Checked
            ' Joining the Lines array with vbCrLf stores multi-line text as one string with CRLF
            ' between lines, whatever line breaks the box holds internally.
            tmpFileReader.TextFilter = Join(TextBoxTextFilter.Lines, vbCrLf)
            tmpFileReader.ColumnFilter = TextBoxColumnFilter.Text
            tmpFileReader.RowFilter = TextBoxRowFilter.Text
            ' The stored value is the list position minus one, so the first entry gives -1 and the
            ' second gives 0.
            tmpFileReader.SelectionInclude = ListBoxTypeOfSelection.SelectedIndex - 1
            tmpFileReader.Notes = Join(TextBoxNotes.Lines, vbCrLf)
            tmpFileReader.GetNLines = TextBoxGetNLines.Text
            ' Val reads only the leading numeric part of the text, so "12abc" gives 12 and
            ' non-numeric or empty text gives 0 instead of throwing.
            tmpFileReader.LinesRelativeToTextFlag = Val(TextBoxRelativeLines.Text)
            tmpFileReader.ReplaceEmptyValuesWithText = TextBoxReplaceEmptyvaluesWithtext.Text
            tmpFileReader.EndOfData = Join(TextBoxEndOfData.Lines, vbCrLf)
            tmpFileReader.LookNextLine = CheckBoxLookNextLine.Checked
            tmpFileReader.GetNDataPoints = Val(TextBoxGetNDataPoints.Text)
            tmpFileReader.WordDelimiter = Join(TextBoxWordDelimiter.Lines, vbCrLf)
            tmpFileReader.SpaceDelimited = CheckBoxSpaceDelimited.Checked
            tmpFileReader.SemicolonDelimited = CheckBoxSemicolonDelimited.Checked
            tmpFileReader.CommaDelimited = CheckBoxCommaDelimited.Checked
            tmpFileReader.TabDelimited = CheckBoxTabDelimited.Checked
            tmpFileReader.KeepConsecutiveDelimiters = CheckBoxKeepConsecutiveDelimiters.Checked
            ' Shifts the list position so that the first entry maps to TextModeConst and later
            ' entries to the values that follow it.
            tmpFileReader.Mode = ListBoxMode.SelectedIndex + TextModeConst
            tmpFileReader.TextFlagOccurrence = TextBoxTextFlagOccurrence.Text
            tmpFileReader.StartFlagOccurrence = TextBoxStartFlagOccurrence.Text
            tmpFileReader.EndFlagOccurrence = Val(TextBoxEndFlagOccurrence.Text)
            tmpFileReader.StartFlagRegex = CheckBoxStartFlagRegex.Checked
            tmpFileReader.StartFlagMatchCase = CheckBoxStartFlagMatchCase.Checked
            tmpFileReader.StartFlag = TextBoxStartFlag.Text
            tmpFileReader.TextFlagRegex = CheckBoxTextFlagRegex.Checked
            tmpFileReader.TextFlagMatchCase = CheckBoxTextFlagMatchCase.Checked
            tmpFileReader.TextFlag = TextBoxTextFlag.Text
            tmpFileReader.RowLabels = Join(TextBoxRowLabels.Lines, vbCrLf)
            tmpFileReader.ColumnLabels = Join(TextBoxColumnLabels.Lines, vbCrLf)
            ' The delimiter is chosen in priority order. Non-empty "other" text wins first, then
            ' tab, space, semicolon and comma. If none of these applies, SaveDataDelimiter keeps
            ' whatever value the reader already had.
            If Not (TextBoxSaveDataDelimiterOther.Text = "") Then
                tmpFileReader.SaveDataDelimiter = TextBoxSaveDataDelimiterOther.Text
            ElseIf RadioButtonSaveDataDelimiterTab.Checked Then
                tmpFileReader.SaveDataDelimiter = vbTab
            ElseIf RadioButtonSaveDataDelimiterSpace.Checked Then
                tmpFileReader.SaveDataDelimiter = " "
            Else
                If RadioButtonSaveDataDelimiterSemicolon.Checked Then
                    tmpFileReader.SaveDataDelimiter = ";"
                Else
                    If RadioButtonSaveDataDelimiterComma.Checked Then
                        tmpFileReader.SaveDataDelimiter = ","
                    End If
                End If
            End If
            tmpFileReader.TextFileName = TextBoxTextFileName.Text
            tmpFileReader.DataFileName = TextBoxDataFileName.Text
            tmpFileReader.StartFrom = Val(TextBoxtableFileStartFrom.Text)
            tmpFileReader.Increment = Val(TextBoxTableFileIncrement.Text)
            tmpFileReader.ColumnWidth = TextBoxColumnWidth.Text
            tmpFileReader.InitialValueRowLabel = Val(TextBoxRowLabelsInitialValue.Text)
            tmpFileReader.ResetValueRowLabel = Val(TextBoxRowLabelsResetValue.Text)
            tmpFileReader.RowLabelON = CheckBoxRowLabelsON.Checked
            tmpFileReader.ResetRowLabel = CheckBoxRowLabelsReset.Checked
            tmpFileReader.UseVariableRowLabel = CheckBoxRowLabelUseVariable.Checked
            tmpFileReader.RepeatRowLabel = CheckBoxRowLabelRepeat.Checked
            tmpFileReader.InitialValueColumnLabel = Val(TextBoxColumnLabelsInitialValue.Text)
            tmpFileReader.ResetValueColumnLabel = Val(TextBoxColumnLabelsResetValue.Text)
            tmpFileReader.ColumnLabelON = CheckBoxColumnLabelsON.Checked
            tmpFileReader.ResetColumnLabel = CheckBoxColumnLabelsReset.Checked
            tmpFileReader.UseVariableColumnLabel = CheckBoxColumnLabelUseVariable.Checked
            tmpFileReader.RepeatColumnLabel = CheckBoxColumnLabelRepeat.Checked
            tmpFileReader.StartTimes = Join(TextBoxStartTimes.Lines, vbCrLf)
            ' Comes from a form-level setting rather than a control, so editing the form never
            ' changes this limit.
            tmpFileReader.MaxFileSize = FileSizeLimitForParsing
            tmpFileReader.ParseAllFilesInDirectoryOption = CheckBoxParseAllFiles.Checked
            tmpFileReader.ParseAllFilesFolderName = TextBoxParseAllFilesFolderName.Text
            tmpFileReader.ParseAllFilesFilter = TextBoxParseAllFilesFilter.Text
            ' Adds one so the first option maps to 1; with no selection the value becomes 0.
            tmpFileReader.ParseAllFilesPostParseOptions = ListBoxPostParseOptions.SelectedIndex + 1
            tmpFileReader.ParseAllFilesRedirFolderName = TextBoxParseAllFilesRedirFolderName.Text
            tmpFileReader.ParseAllFilesInDirectoryOverwrite = CheckBoxPostParseOverWrite.Checked
            tmpFileReader.ProfilesInBatchFile = Join(TextBoxProfilesInBatchFile.Lines, vbCrLf)
            tmpFileReader.InsertionPoints = Join(TextBoxInsertionPoints.Lines, vbCrLf)
            tmpFileReader.WordDelimiterRegex = CheckBoxWordDelimiterRegex.Checked
            tmpFileReader.WordDelimiterMatchCase = CheckBoxWordDelimiterMatchCase.Checked
            tmpFileReader.EndOfDataRegex = CheckBoxEndOfDataRegex.Checked
            tmpFileReader.TextFilterRegex = CheckBoxTextFilterRegex.Checked
            tmpFileReader.ExcelAppend = CheckBoxExcelAppend.Checked
            tmpFileReader.WriteToExcelFile = CheckBoxOutputToExcel.Checked
            tmpFileReader.WorkbookName = TextBoxWorkbookName.Text
            tmpFileReader.WorksheetName = TextBoxWorksheetName.Text
            tmpFileReader.ArrayTopLeft = TextBoxArrayTopLeft.Text
            tmpFileReader.WriteToDataBaseFile = CheckBoxOutputToDatabase.Checked
            tmpFileReader.AlterTable = CheckBoxAlterTable.Checked
            tmpFileReader.OutputDatabaseName = TextBoxDatabaseName.Text
            tmpFileReader.TableName = TextBoxTableName.Text
            tmpFileReader.DatabaseAppend = CheckBoxDatabaseAppend.Checked
            tmpFileReader.EndOfDataBlankLine = CheckBoxEndOfDataBlankLine.Checked
            tmpFileReader.MatchWhole = CheckBoxMatchWhole.Checked
            tmpFileReader.EndOfDataMatchCase = CheckBoxEndOfDataMatchCase.Checked
            tmpFileReader.MergeTablesInOne = CheckBoxMergeTablesInOne.Checked
            tmpFileReader.TextFilterMatchCase = CheckBoxTextFilterMatchCase.Checked
            tmpFileReader.ScheduleOn = CheckBoxSchedule.Checked
            tmpFileReader.RunBatch = CheckBoxRunBatch.Checked
            tmpFileReader.TextFileAppend = CheckBoxTextFileAppend.Checked
            tmpFileReader.SkipWords = TextBoxSkipWords.Text
            tmpFileReader.ParseToFile = CheckBoxParseToFile.Checked
            ' Same priority order as the save delimiter above: custom text first, then tab, space,
            ' semicolon and comma. If nothing is set, the previous value stays.
            If Not (TextBoxParseToFileDelimiterOther.Text = "") Then
                tmpFileReader.ParseToFileDataDelimiter = TextBoxParseToFileDelimiterOther.Text
            ElseIf RadioButtonParseToFileDelimiterTab.Checked Then
                tmpFileReader.ParseToFileDataDelimiter = vbTab
            ElseIf RadioButtonParseToFileDelimiterSpace.Checked Then
                tmpFileReader.ParseToFileDataDelimiter = " "
            Else
                If RadioButtonParseToFileDelimiterSemicolon.Checked Then
                    tmpFileReader.ParseToFileDataDelimiter = ";"
                Else
                    If RadioButtonParseToFileDelimiterComma.Checked Then
                        tmpFileReader.ParseToFileDataDelimiter = ","
                    End If
                End If
            End If
            tmpFileReader.ParseToFileFileName = TextBoxParseToFileName.Text
            tmpFileReader.ParseToFileTableDelimiter = CheckBoxParseToFileTableDelimiter.Checked
            tmpFileReader.ParseToFileTableDelimiterText = TextBoxParseToFileTableDelimiterText.Text
            tmpFileReader.RecourrenceOnOff = CheckBoxRecurrenceOnOff.Checked
            tmpFileReader.RecourrenceHourly = RadioButtonHourly.Checked
            tmpFileReader.RecourrenceDaily = RadioButtonDaily.Checked
            tmpFileReader.RecourrenceWeekly = RadioButtonWeekly.Checked
            tmpFileReader.RecourrenceMonthly = RadioButtonMonthly.Checked
            tmpFileReader.ScheduleNoEnd = RadioButtonScheduleNoEnd.Checked
            tmpFileReader.ScheduleEndAfter = RadioButtonScheduleEndAfter.Checked
            tmpFileReader.ScheduleEndAfterOcc = Val(TextBoxScheduleEndAfter.Text)
            tmpFileReader.ReOrderRowElements = TextBoxReorder.Text
            tmpFileReader.RemoveLeadingAndTrailingSpaces = CheckBoxRemoveLeadingAndTrailingSpaces.Checked
            tmpFileReader.ServerName = ComboBoxServerName.Text
            tmpFileReader.SchemaName = TextBoxSchemaName.Text
            tmpFileReader.UserName = TextBoxUserName.Text
            tmpFileReader.Password = TextBoxPassword.Text
            tmpFileReader.UseIntegratedAuthentication = CheckBoxUseIntegratedAuthentication.Checked
            tmpFileReader.CreateTable = CheckBoxCreateTable.Checked
            ' Database types are numbered from 1, so the first combo entry gives 1.
            tmpFileReader.DBType = ComboBoxDatabaseTypes.SelectedIndex + 1
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 104
            Dim ex As New MyException(ErrNum)
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Turns multi-line text into a single line by replacing each CRLF with the literal text "
    ''' &amp; vbCrLf &amp; ". For example, "a" CRLF "b" becomes a &amp; vbCrLf &amp; b. Text without
    ''' CRLF comes back unchanged. Any failure is raised as MyException 106.
    ''' </summary>
    Private Function ReturnSingleLine(ByVal InputText As String) As String
        Dim tmpString() As String
        Dim tmpString1 As String

        Try
            tmpString = Split(InputText, vbCrLf)
            tmpString1 = Join(tmpString, " & vbCrLf & ")
            ReturnSingleLine = tmpString1
        Catch
            ErrNum = 106
            Dim ex As New MyException(ErrNum)
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Deletes the selected profile only if the reader reports it exists and the user answers Yes.
    ''' A missing profile exits silently, without a prompt.
    ''' </summary>
    Private Sub ToolStripButtonProfileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileDelete.Click

        Try
            Dim strProfiles() As String = Nothing 'array holding list of profiles
            Dim DeleteResult As MsgBoxResult
            If tmpFileReader.ProfileExists(CType(ComboBoxProfile.SelectedItem, String)) Then
                DeleteResult = MsgBox("Profile will be deleted. Are you sure you wish to proceed ?", MsgBoxStyle.YesNo)
            Else
                Exit Sub
            End If
            If DeleteResult = MsgBoxResult.No Then Exit Sub
            tmpFileReader.DeleteProfile(ComboBoxProfile.SelectedItem)
            ' Reloads the form after the deletion, passing -1 instead of the deleted entry's
            ' former position.
            PopulateFormElements(-1)
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 107
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' MouseDown fires before the drop-down list opens, so unsaved edits are offered for saving
    ''' before a different profile can be picked.
    ''' </summary>
    Private Sub ComboBoxProfile_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBoxProfile.MouseDown

        If FormHasChanged Then
            ' While the handler is detached, the save prompt does not reload the form. It is
            ' reattached after any answer, so a profile picked after Cancel is loaded rather than
            ' shown with the edits of another.
            RemoveHandler ComboBoxProfile.SelectedIndexChanged, AddressOf ComboBoxProfile_SelectedIndexChanged
            SaveChanges()
            ' A Cancel here only dismisses the prompt. Clearing the flag keeps a later navigation
            ' button from reading it as its own cancel and exiting early.
            If FormChangeCancel Then FormChangeCancel = False
            AddHandler ComboBoxProfile.SelectedIndexChanged, AddressOf ComboBoxProfile_SelectedIndexChanged
        End If
    End Sub
    ''' <summary>
    ''' Reloads the form only when the chosen entry differs from the reader's current profile, so
    ''' re-picking the shown profile keeps any on-screen edits.
    ''' </summary>
    Private Sub ComboBoxProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxProfile.SelectedIndexChanged

        Try
            If ComboBoxProfile.SelectedItem <> tmpFileReader.Profile Then
                PopulateFormElements(ComboBoxProfile.SelectedIndex)
                ' Cleared after loading so the newly shown profile starts as unchanged.
                FormHasChanged = False
            End If
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 108
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonProfileFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileFirst.Click

        Try
            ' With unsaved edits, the user is asked first. On Cancel, or a failed save, the flag
            ' is reset and the handler returns, leaving the current profile and its edits in
            ' place.
            If FormHasChanged Then
                SaveChanges()
                If FormChangeCancel Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If
            ' The form reloads at index 0 only when the reader reports that it moved to the first
            ' profile.
            If tmpFileReader.ProfileFirst() Then
                PopulateFormElements(0)
            End If
            ' Cleared even when the reader did not move, so edits the user chose not to save no
            ' longer count as pending.
            FormHasChanged = False
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 109
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Asks whether to save and records the answer in the two shared flags. Yes copies the controls
    ''' into the reader, saves, and clears both flags. No clears both flags, but the edits stay in
    ''' the controls until the caller reloads. Cancel sets FormChangeCancel and leaves
    ''' FormHasChanged set. Closing the message box returns Cancel.
    ''' </summary>
    Private Sub SaveChanges()
        Try

            OfResult = MessageBox.Show("Do you want to save the changes?", "Profile has changed!", MessageBoxButtons.YesNoCancel) 'offer to save changes
            If OfResult = Windows.Forms.DialogResult.Yes Then
                ' Must come before UpdateProfile; otherwise the profile would be saved with the
                ' reader's old values, not the edited controls.
                GetDataFromForms()
                tmpFileReader.UpdateProfile(False)
                FormHasChanged = False
                FormChangeCancel = False
                Exit Sub
            ElseIf OfResult = Windows.Forms.DialogResult.Cancel Then
                FormChangeCancel = True
                Exit Sub
            ElseIf OfResult = Windows.Forms.DialogResult.No Then
                FormChangeCancel = False
                FormHasChanged = False
            End If
        Catch ex As MyException
            ' A save that failed cancels the move, so the edits stay on screen.
            FormChangeCancel = True
            ErrorRoutine()
        Catch
            FormChangeCancel = True
            ' A non-MyException failure is reported under code 98, after the move has been
            ' cancelled.
            ErrNum = 98
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonProfilePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfilePrevious.Click 'display previous profile

        Try
            If FormHasChanged Then
                SaveChanges()
                If FormChangeCancel Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If
            ' With nothing selected, the last entry is selected so the index arithmetic below has
            ' a base. For five profiles, the index becomes 4, and a successful move loads index 3.
            ' Setting SelectedIndex also raises SelectedIndexChanged.
            If ComboBoxProfile.SelectedIndex = -1 Then ComboBoxProfile.SelectedIndex = ComboBoxProfile.Items.Count - 1
            If tmpFileReader.ProfilePrevious() Then
                ' The target position comes from the combo box rather than the reader, so the
                ' reader's current profile and the combo selection must stay in step.
                PopulateFormElements(ComboBoxProfile.SelectedIndex - 1)
            End If
            FormHasChanged = False
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 110
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonProfileNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileNext.Click 'Displays next profile
        Try
            If FormHasChanged Then
                SaveChanges()
                If FormChangeCancel Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If
            ' Loads the entry after the current selection; with no selection (-1), this loads
            ' index 0.
            If tmpFileReader.ProfileNext() Then
                PopulateFormElements(ComboBoxProfile.SelectedIndex + 1)
            End If
            FormHasChanged = False
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 111
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonProfileLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileLast.Click 'Displays last profile
        Try
            If FormHasChanged Then
                SaveChanges()
                If FormChangeCancel Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If
            ' The last profile is the final combo entry, at Items.Count - 1.
            If tmpFileReader.ProfileLast() Then
                PopulateFormElements(ComboBoxProfile.Items.Count - 1)
            End If
            FormHasChanged = False
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 112
            ErrorRoutine()
        End Try
    End Sub
    Private Sub CheckBoxRetrieveSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRetrieveSelection.CheckedChanged
        ' Any toggle marks the profile as edited, before the dependent controls change.
        FormHasChanged = True
        Try
            ' The filter, reorder and selection-type controls are enabled or disabled together,
            ' following the checkbox, because they only matter when a selection is retrieved.
            If CheckBoxRetrieveSelection.Checked = True Then
                CheckBoxTextFilterMatchCase.Enabled = True
                CheckBoxTextFilterRegex.Enabled = True
                TextBoxReorder.Enabled = True
                TextBoxColumnFilter.Enabled = True
                TextBoxRowFilter.Enabled = True
                TextBoxTextFilter.Enabled = True
                ListBoxTypeOfSelection.Enabled = True
            Else
                CheckBoxTextFilterMatchCase.Enabled = False
                CheckBoxTextFilterRegex.Enabled = False
                TextBoxReorder.Enabled = False
                TextBoxColumnFilter.Enabled = False
                TextBoxRowFilter.Enabled = False
                TextBoxTextFilter.Enabled = False
                ListBoxTypeOfSelection.Enabled = False
            End If
        Catch
            ErrNum = 113
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Clears all four output views first, so results from an earlier run never stay next to a
    ''' failed or file-only parse. A MyException goes to the caller, and other failures are reported
    ''' as 114.
    ''' </summary>
    Private Sub ExecuteProfile()
        Try

            RichTextBoxLineNumbersOutput.Clear()
            RichTextBoxOutput.Clear()
            RichTextBoxLinesInFile.Clear()
            TreeViewOutputStructure.Nodes.Clear()
            ' VB's And evaluates both operands, so Parse always runs. Results are shown only when
            ' it succeeds and the output is not going to a file.
            If tmpFileReader.Parse And Not tmpFileReader.ParseToFile Then
                DisplayResults(tmpFileReader.Result, tmpFileReader.TableRank)
                ' Per-table row numbers are built only in table mode with the tables kept separate.
                If tmpFileReader.Mode = clsFileReader.ParseMode.Table And Not tmpFileReader.MergeTablesInOne Then CreateDisplayArrays()
                ' Both gutters are built from the output pane's text, using modes 0 and 1.
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLineNumbersOutput, 0)
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLinesInFile, 1)
            End If
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 114
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Builds DisplayRN and DisplayPLF, line arrays that match the output pane. Each table starts
    ''' with a blank separator line, then row numbers that restart at 1. The parsed file line
    ''' numbers come from ParsedLinesInFile through a counter that runs across all tables.
    ''' </summary>
    Private Sub CreateDisplayArrays()
        Dim rlf As Integer
        Dim rm As Integer
        Dim cm As Integer
        Dim plf As Integer

        Try
            DisplayRN = Nothing
            ' DisplayPLF is reset only when parsed line numbers exist; otherwise it keeps its
            ' earlier value.
            If Not IsNothing(tmpFileReader.ParsedLinesInFile) Then DisplayPLF = Nothing
            For rm = 0 To UBound(tmpFileReader.Result, 1)

                ' Row numbering restarts for each table. With tables of 2 and 3 rows, the lines
                ' are " ", 1, 2, " ", 1, 2, 3.
                rlf = 1
                DisplayRowNumber.Append(" " & vbCrLf)
                If Not IsNothing(tmpFileReader.ParsedLinesInFile) Then DisplayParsedLinesInFile.Append(" " & vbCrLf)
                ' An empty table gets only its separator line and does not advance the shared
                ' counter.
                If IsNothing(tmpFileReader.Result(rm)) Then Continue For

                For cm = 0 To UBound(tmpFileReader.Result(rm))
                    DisplayRowNumber.Append(rlf & vbCrLf)
                    ' plf counts rows over all tables, so ParsedLinesInFile is read as one flat
                    ' list in the same order as the rows.
                    If Not IsNothing(tmpFileReader.ParsedLinesInFile) Then DisplayParsedLinesInFile.Append(tmpFileReader.ParsedLinesInFile(plf) & vbCrLf)
                    plf = plf + 1
                    rlf = rlf + 1
                Next
            Next
            ' Every appended line ends in vbCrLf, so Split returns one extra empty element after
            ' the last number.
            DisplayRN = Split(DisplayRowNumber.ToString, vbCrLf)
            If Not IsNothing(tmpFileReader.ParsedLinesInFile) Then DisplayPLF = Split(DisplayParsedLinesInFile.ToString, vbCrLf)
            ' The builders are form-level and outlive this call, so setting Length to 0 empties
            ' them and the next call does not append to old text.
            DisplayRowNumber.Length = 0
            If Not IsNothing(tmpFileReader.ParsedLinesInFile) Then DisplayParsedLinesInFile.Length = 0
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 233
            ErrorRoutine()
        End Try
    End Sub

End Class
