' Moves profile settings between the tmpFileReader object and the form's controls, and handles the
' toolbar buttons that create or open a .stp database and that create, add or update profiles.
' Reading runs through ResetFormElements, which copies reader fields into controls and then sets
' the dependent Enabled states. Writing runs the other way, through GetDataFromForms, before
' UpdateProfile or AddProfile stores the profile. Handlers that replace what the form shows first
' check FormHasChanged and let SaveChanges cancel through FormChangeCancel. MassEnable and the
' other enable helpers unlock controls once a database exists, and failures reach ErrorRoutine
' either as a MyException or with the handler's own ErrNum.
Imports STPT_3_Assembly.ModuleCommon
Imports STPT_3_Assembly.ErrorChecking
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies each field of tmpFileReader into its control, then sets each dependent control's
    ''' Enabled state from the checkboxes just filled, so the enabling blocks must stay after the
    ''' assignments they read. Failures are not reported here: a MyException is passed up and
    ''' anything else becomes MyException 97 for the caller's handler.
    ''' </summary>
    Private Sub ResetFormElements()
        ' This subroutine performs a similar function to PopulateFormElements. It populates the form items except that it
        ' gets the information that populates the form items from the Filereader structure (tmpFileReader)
        ' It is used to initially populate the form items when the program executes as well as when a new profile has been
        ' created by the user. It populates the form items with default values
        Try
            ComboBoxProfile.Text = tmpFileReader.Profile
            TextBoxFileName.Text = tmpFileReader.FileName
            TextBoxDatabase.Text = tmpFileReader.DatabaseName
            CheckBoxAbsoluteLineNumbers.Checked = tmpFileReader.AbsoluteLineNumbersOn
            TextBoxAbsoluteLineNumbers.Text = tmpFileReader.AbsoluteLinenumbers
            CheckBoxEndFlagMatchCase.Checked = tmpFileReader.EndFlagMatchCase
            CheckBoxEndFlagRegex.Checked = tmpFileReader.EndFlagRegex
            TextBoxEndFlag.Text = tmpFileReader.EndFlag
            CheckBoxRetrieveSelection.Checked = tmpFileReader.RetrieveSelection
            TextBoxSkipWords.Text = tmpFileReader.SkipWords
            ' The filter boxes receive their text in both branches; only their Enabled state, and
            ' whether the selection list is set, depends on RetrieveSelection.
            If tmpFileReader.RetrieveSelection = True Then
                TextBoxTextFilter.Enabled = True
                TextBoxColumnFilter.Enabled = True
                TextBoxRowFilter.Enabled = True
                ListBoxTypeOfSelection.Enabled = True
                TextBoxTextFilter.Text = tmpFileReader.TextFilter
                TextBoxColumnFilter.Text = tmpFileReader.ColumnFilter
                TextBoxRowFilter.Text = tmpFileReader.RowFilter
                ' VB converts True to -1 and False to 0 in arithmetic, so an including selection
                ' gives -1 + 1 = 0, the first list item, and an excluding one gives 0 + 1 = 1, the
                ' second.
                ListBoxTypeOfSelection.SelectedIndex = (tmpFileReader.SelectionInclude = True) + 1
            Else
                TextBoxTextFilter.Enabled = False
                TextBoxTextFilter.Text = tmpFileReader.TextFilter
                TextBoxColumnFilter.Enabled = False
                TextBoxColumnFilter.Text = tmpFileReader.ColumnFilter
                TextBoxRowFilter.Text = tmpFileReader.RowFilter
                TextBoxRowFilter.Enabled = False
                ListBoxTypeOfSelection.Enabled = False
            End If
            TextBoxNotes.Text = tmpFileReader.Notes
            TextBoxGetNLines.Text = tmpFileReader.GetNLines
            TextBoxRelativeLines.Text = tmpFileReader.LinesRelativeToTextFlag
            TextBoxReplaceEmptyvaluesWithtext.Text = tmpFileReader.ReplaceEmptyValuesWithText
            TextBoxEndOfData.Text = tmpFileReader.EndOfData
            CheckBoxLookNextLine.Checked = tmpFileReader.LookNextLine
            TextBoxGetNDataPoints.Text = tmpFileReader.GetNDataPoints
            TextBoxWordDelimiter.Text = tmpFileReader.WordDelimiter
            CheckBoxSpaceDelimited.Checked = tmpFileReader.SpaceDelimited
            CheckBoxSemicolonDelimited.Checked = tmpFileReader.SemicolonDelimited
            CheckBoxCommaDelimited.Checked = tmpFileReader.CommaDelimited
            CheckBoxTabDelimited.Checked = tmpFileReader.TabDelimited
            CheckBoxKeepConsecutiveDelimiters.Checked = tmpFileReader.KeepConsecutiveDelimiters
            ' Mode values are offset by TextModeConst, so a Mode equal to TextModeConst selects
            ' item 0 and TextModeConst + 2 selects item 2. A result outside the list's range
            ' raises an exception, which the bare Catch below turns into error 97.
            ListBoxMode.SelectedIndex = CShort(tmpFileReader.Mode - TextModeConst)
            ListBoxMode.Refresh()
            ' An occurrence of 0 is shown as an empty box rather than "0"; the start and text flag
            ' occurrences below are written as they are.
            If tmpFileReader.EndFlagOccurrence = 0 Then
                TextBoxEndFlagOccurrence.Text = ""
            Else
                TextBoxEndFlagOccurrence.Text = tmpFileReader.EndFlagOccurrence
            End If
            TextBoxStartFlagOccurrence.Text = tmpFileReader.StartFlagOccurrence
            TextBoxTextFlagOccurrence.Text = tmpFileReader.TextFlagOccurrence
            CheckBoxStartFlagRegex.Checked = tmpFileReader.StartFlagRegex
            CheckBoxStartFlagMatchCase.Checked = tmpFileReader.StartFlagMatchCase
            TextBoxStartFlag.Text = tmpFileReader.StartFlag
            CheckBoxTextFlagRegex.Checked = tmpFileReader.TextFlagRegex
            CheckBoxTextFlagMatchCase.Checked = tmpFileReader.TextFlagMatchCase
            TextBoxTextFlag.Text = tmpFileReader.TextFlag
            TextBoxRowLabels.Text = tmpFileReader.RowLabels
            TextBoxColumnLabels.Text = tmpFileReader.ColumnLabels
            CheckBoxRowLabelsON.Checked = tmpFileReader.RowLabelON
            CheckBoxRowLabelsReset.Checked = tmpFileReader.ResetRowLabel
            CheckBoxRowLabelUseVariable.Checked = tmpFileReader.UseVariableRowLabel
            CheckBoxRowLabelRepeat.Checked = tmpFileReader.RepeatRowLabel
            CheckBoxColumnLabelsON.Checked = tmpFileReader.ColumnLabelON
            CheckBoxColumnLabelsReset.Checked = tmpFileReader.ResetColumnLabel
            CheckBoxColumnLabelUseVariable.Checked = tmpFileReader.UseVariableColumnLabel
            CheckBoxColumnLabelRepeat.Checked = tmpFileReader.RepeatColumnLabel
            ' The four standard delimiters select their own option. Any other string is placed in
            ' the Other box, which is emptied first so that a standard delimiter is not hidden by
            ' an earlier profile's custom one.
            TextBoxSaveDataDelimiterOther.Text = ""
            Select Case tmpFileReader.SaveDataDelimiter
                Case vbTab
                    RadioButtonSaveDataDelimiterTab.Checked = True
                Case " "
                    RadioButtonSaveDataDelimiterSpace.Checked = True
                Case ";"
                    RadioButtonSaveDataDelimiterSemicolon.Checked = True
                Case ","
                    RadioButtonSaveDataDelimiterComma.Checked = True
                Case Else
                    TextBoxSaveDataDelimiterOther.Text = tmpFileReader.SaveDataDelimiter
            End Select
            ' Same mapping for the parse-to-file delimiter, with its own Other box emptied before
            ' the match.
            TextBoxParseToFileDelimiterOther.Text = ""
            Select Case tmpFileReader.ParseToFileDataDelimiter
                Case vbTab
                    RadioButtonParseToFileDelimiterTab.Checked = True
                Case " "
                    RadioButtonParseToFileDelimiterSpace.Checked = True
                Case ";"
                    RadioButtonParseToFileDelimiterSemicolon.Checked = True
                Case ","
                    RadioButtonParseToFileDelimiterComma.Checked = True
                Case Else
                    TextBoxParseToFileDelimiterOther.Text = tmpFileReader.ParseToFileDataDelimiter
            End Select
            TextBoxTextFileName.Text = tmpFileReader.TextFileName
            TextBoxDataFileName.Text = tmpFileReader.DataFileName
            TextBoxtableFileStartFrom.Text = tmpFileReader.StartFrom
            TextBoxTableFileIncrement.Text = tmpFileReader.Increment
            TextBoxColumnWidth.Text = tmpFileReader.ColumnWidth
            TextBoxStartTimes.Text = tmpFileReader.StartTimes
            CheckBoxOutputToExcel.Checked = tmpFileReader.WriteToExcelFile
            TextBoxWorkbookName.Text = tmpFileReader.WorkbookName
            TextBoxWorksheetName.Text = tmpFileReader.WorksheetName
            TextBoxArrayTopLeft.Text = tmpFileReader.ArrayTopLeft
            CheckBoxOutputToDatabase.Checked = tmpFileReader.WriteToDataBaseFile
            CheckBoxAlterTable.Checked = tmpFileReader.AlterTable
            TextBoxDatabaseName.Text = tmpFileReader.OutputDatabaseName
            TextBoxTableName.Text = tmpFileReader.TableName
            ' This value goes into a form-level field rather than a control, so nothing on the
            ' form shows it.
            FileSizeLimitForParsing = tmpFileReader.MaxFileSize
            CheckBoxParseAllFiles.Checked = tmpFileReader.ParseAllFilesInDirectoryOption
            TextBoxParseAllFilesFolderName.Text = tmpFileReader.ParseAllFilesFolderName
            TextBoxParseAllFilesFilter.Text = tmpFileReader.ParseAllFilesFilter
            ' The stored option is 1-based and the list index 0-based, so option 1 selects item 0;
            ' a stored 0 gives -1, which clears the list's selection.
            ListBoxPostParseOptions.SelectedIndex = tmpFileReader.ParseAllFilesPostParseOptions - 1
            TextBoxParseAllFilesRedirFolderName.Text = tmpFileReader.ParseAllFilesRedirFolderName
            CheckBoxPostParseOverWrite.Checked = tmpFileReader.ParseAllFilesInDirectoryOverwrite
            TextBoxProfilesInBatchFile.Text = tmpFileReader.ProfilesInBatchFile
            CheckBoxRunBatch.Checked = tmpFileReader.RunBatch
            TextBoxInsertionPoints.Text = tmpFileReader.InsertionPoints
            CheckBoxEndOfDataRegex.Checked = tmpFileReader.EndOfDataRegex
            CheckBoxEndOfDataBlankLine.Checked = tmpFileReader.EndOfDataBlankLine
            CheckBoxWordDelimiterRegex.Checked = tmpFileReader.WordDelimiterRegex
            CheckBoxTextFilterRegex.Checked = tmpFileReader.TextFilterRegex
            CheckBoxWordDelimiterMatchCase.Checked = tmpFileReader.WordDelimiterMatchCase
            CheckBoxExcelAppend.Checked = tmpFileReader.ExcelAppend
            CheckBoxDatabaseAppend.Checked = tmpFileReader.DatabaseAppend
            CheckBoxParseToFile.Checked = tmpFileReader.ParseToFile
            TextBoxParseToFileName.Text = tmpFileReader.ParseToFileFileName
            TextBoxRowLabelsInitialValue.Text = tmpFileReader.InitialValueRowLabel
            TextBoxColumnLabelsInitialValue.Text = tmpFileReader.InitialValueColumnLabel
            TextBoxRowLabelsResetValue.Text = tmpFileReader.ResetValueRowLabel
            TextBoxColumnLabelsResetValue.Text = tmpFileReader.ResetValueColumnLabel
            TextBoxParseToFileTableDelimiterText.Text = tmpFileReader.ParseToFileTableDelimiterText
            CheckBoxParseToFileTableDelimiter.Checked = tmpFileReader.ParseToFileTableDelimiter
            ' These Enabled blocks read the checkbox values assigned above rather than
            ' tmpFileReader, so moving them before those assignments would enable controls from
            ' the previous profile's state.
            If CheckBoxParseAllFiles.Checked = True Then
                TextBoxParseAllFilesFolderName.Enabled = True
                ButtonParseAllFilesSelectFolder.Enabled = True
                ButtonParseAllFilesClearFolder.Enabled = True
                TextBoxParseAllFilesRedirFolderName.Enabled = True
                ButtonParseAllFilesSelectRedirFolder.Enabled = True
                ButtonParseAllFilesClearRedirFolder.Enabled = True
                TextBoxParseAllFilesFilter.Enabled = True
                ButtonParseAllFilesInFolder.Enabled = True
                ListBoxPostParseOptions.Enabled = True
                CheckBoxPostParseOverWrite.Enabled = True
            Else
                TextBoxParseAllFilesFolderName.Enabled = False
                ButtonParseAllFilesSelectFolder.Enabled = False
                ButtonParseAllFilesClearFolder.Enabled = False
                TextBoxParseAllFilesRedirFolderName.Enabled = False
                ButtonParseAllFilesSelectRedirFolder.Enabled = False
                ButtonParseAllFilesClearRedirFolder.Enabled = False
                TextBoxParseAllFilesFilter.Enabled = False
                ButtonParseAllFilesInFolder.Enabled = False
                ListBoxPostParseOptions.Enabled = False
                CheckBoxPostParseOverWrite.Enabled = False


            End If
            If CheckBoxParseToFile.Checked = True Then
                TextBoxParseToFileName.Enabled = True
                GroupBoxParseToFileName.Enabled = True
                CheckBoxParseToFileTableDelimiter.Enabled = True
                ButtonSelectParseToFileName.Enabled = True
                ButtonClearParseToFileName.Enabled = True
            Else
                TextBoxParseToFileName.Enabled = False
                GroupBoxParseToFileName.Enabled = False
                CheckBoxParseToFileTableDelimiter.Enabled = False
                ButtonSelectParseToFileName.Enabled = False
                ButtonClearParseToFileName.Enabled = False
            End If
            ' The table-delimiter text box follows only its own checkbox, not CheckBoxParseToFile.
            If CheckBoxParseToFileTableDelimiter.Checked = True Then
                TextBoxParseToFileTableDelimiterText.Enabled = True
            Else
                TextBoxParseToFileTableDelimiterText.Enabled = False
            End If
            CheckBoxRecurrenceOnOff.Checked = tmpFileReader.RecourrenceOnOff
            RadioButtonHourly.Checked = tmpFileReader.RecourrenceHourly
            RadioButtonDaily.Checked = tmpFileReader.RecourrenceDaily
            RadioButtonWeekly.Checked = tmpFileReader.RecourrenceWeekly
            RadioButtonMonthly.Checked = tmpFileReader.RecourrenceMonthly
            RadioButtonScheduleNoEnd.Checked = tmpFileReader.ScheduleNoEnd
            RadioButtonScheduleEndAfter.Checked = tmpFileReader.ScheduleEndAfter
            ' Str puts a leading space before a non-negative number, so a count of 5 appears as "
            ' 5".
            TextBoxScheduleEndAfter.Text = Str(tmpFileReader.ScheduleEndAfterOcc)
            CheckBoxOutputToExcel.Checked = tmpFileReader.WriteToExcelFile
            CheckBoxOutputToDatabase.Checked = tmpFileReader.WriteToDataBaseFile
            ' The Excel and database controls are enabled from the two checkboxes just set again
            ' from WriteToExcelFile and WriteToDataBaseFile.
            If CheckBoxOutputToExcel.Checked = True Then
                TextBoxWorkbookName.Enabled = True
                TextBoxWorksheetName.Enabled = True
                TextBoxArrayTopLeft.Enabled = True
                CheckBoxExcelAppend.Enabled = True
                ButtonBrowseExcelFileName.Enabled = True
                ButtonClearExcelFileName.Enabled = True
            Else
                TextBoxWorkbookName.Enabled = False
                TextBoxWorksheetName.Enabled = False
                TextBoxArrayTopLeft.Enabled = False
                CheckBoxExcelAppend.Enabled = False
                ButtonBrowseExcelFileName.Enabled = False
                ButtonClearExcelFileName.Enabled = False
            End If
            ' Server, schema, user and password fields are not filled here; only their Enabled
            ' state follows the database-output checkbox.
            If CheckBoxOutputToDatabase.Checked = True Then
                TextBoxDatabaseName.Enabled = True
                TextBoxTableName.Enabled = True
                ComboBoxDatabaseTypes.Enabled = True
                CheckBoxDatabaseAppend.Enabled = True
                CheckBoxAlterTable.Enabled = True
                ButtonBrowseDatabaseName.Enabled = True
                ButtonClearDatabaseName.Enabled = True
                ComboBoxServerName.Enabled = True
                TextBoxSchemaName.Enabled = True
                TextBoxUserName.Enabled = True
                TextBoxPassword.Enabled = True
                CheckBoxUseIntegratedAuthentication.Enabled = True
                CheckBoxCreateTable.Enabled = True
            Else
                TextBoxDatabaseName.Enabled = False
                TextBoxTableName.Enabled = False
                ComboBoxDatabaseTypes.Enabled = False
                CheckBoxDatabaseAppend.Enabled = False
                CheckBoxAlterTable.Enabled = False
                ButtonBrowseDatabaseName.Enabled = False
                ButtonClearDatabaseName.Enabled = False
                ComboBoxServerName.Enabled = False
                TextBoxSchemaName.Enabled = False
                TextBoxUserName.Enabled = False
                TextBoxPassword.Enabled = False
                CheckBoxUseIntegratedAuthentication.Enabled = False
                CheckBoxCreateTable.Enabled = False
            End If
            TextBoxReorder.Text = tmpFileReader.ReOrderRowElements
            CheckBoxRemoveLeadingAndTrailingSpaces.Checked = tmpFileReader.RemoveLeadingAndTrailingSpaces
            ' The range-of-recurrence group is enabled only while recurrence is on, and the
            ' end-after count only while its radio button is checked.
            If CheckBoxRecurrenceOnOff.Checked Then
                GroupBoxRangeofRecurrence.Enabled = True
            Else
                GroupBoxRangeofRecurrence.Enabled = False
            End If
            If RadioButtonScheduleEndAfter.Checked Then
                TextBoxScheduleEndAfter.Enabled = True
            Else
                TextBoxScheduleEndAfter.Enabled = False
            End If
            ' All batch buttons and boxes follow the RunBatch checkbox together.
            If CheckBoxRunBatch.Checked Then
                ButtonRunBatch.Enabled = True
                TextBoxProfilesInBatchFile.Enabled = True
                TextBoxInsertionPoints.Enabled = True
                ButtonPutAllProfilesInBatch.Enabled = True
                ButtonPutProfileInBatch.Enabled = True
                ButtonDeleteAllProfilesFromBatch.Enabled = True
                ButtonDeleteProfileFromBatch.Enabled = True
            Else
                ButtonRunBatch.Enabled = False
                TextBoxProfilesInBatchFile.Enabled = False
                TextBoxInsertionPoints.Enabled = False
                ButtonPutAllProfilesInBatch.Enabled = False
                ButtonPutProfileInBatch.Enabled = False
                ButtonDeleteAllProfilesFromBatch.Enabled = False
                ButtonDeleteProfileFromBatch.Enabled = False

            End If


        Catch MyExceptionHolder As MyException
            ' A MyException raised above is passed up unchanged; the new-profile handler, for one,
            ' catches it and calls ErrorRoutine.
            Throw MyExceptionHolder

        Catch
            ' Any other exception becomes MyException 97, with ErrNum set first so it matches the
            ' code the exception carries.
            ErrNum = 97
            Dim LErr As New MyException(ErrNum)
            Throw LErr
        End Try

    End Sub

    ''' <summary>
    ''' Writes the controls into tmpFileReader through GetDataFromForms, then saves them with
    ''' UpdateProfile(False). FormHasChanged is cleared only when both succeed, because an exception
    ''' skips that line.
    ''' </summary>
    Private Sub ToolStripButtonProfileUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileUpdate.Click
        Try
            GetDataFromForms()

            tmpFileReader.UpdateProfile(False)
            FormHasChanged = False

        Catch MyExceptionHolder As MyException
            ' ErrNum is left untouched here, so ErrorRoutine reports whatever code was set before
            ' the MyException was raised; the bare Catch below supplies 98 for any other failure.
            ErrorRoutine()

        Catch
            ErrNum = 98
            ErrorRoutine()
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new .stp database after giving the user a chance to save or abandon pending edits.
    ''' </summary>
    Private Sub ToolStripButtonNewDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewDatabase.Click
        Try

            ' SaveChanges signals a cancelled prompt through FormChangeCancel; the flag is reset
            ' before leaving so it does not cancel the next action.
            If FormHasChanged = True Then
                SaveChanges()
                If FormChangeCancel = True Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If

            SaveFileDialog1.Filter = "Database Files|*.stp"

            ' And evaluates both sides, so FileName is read even when the dialog is cancelled; a
            ' non-OK result or an empty name leaves the current database and form untouched.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And SaveFileDialog1.FileName.Length > 0 Then 'launches the save file dialogue box which allows the user to specify the file 
                tmpFileReader.NewDataBase(SaveFileDialog1.FileName, True)  'the name of the new file is passed to the database
                ' DBName changes only after NewDataBase returns, so a failure there keeps the
                ' previous name.
                DBName = SaveFileDialog1.FileName
                ' Refills the form from the new database and then unlocks the controls that need
                ' one. FormHasChanged is cleared last so the freshly loaded values count as
                ' unchanged.
                PopulateFormElements(-1)

                MassEnable()
                FileViewerEnable()
                FormHasChanged = False

            End If

        Catch MyExceptionHolder As MyException
            ErrorRoutine()

        Catch
            ErrNum = 99
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as the new-database handler, except that OpenDatabase loads an
    ''' existing file and the form is filled outside the dialog branch.
    ''' </summary>
    Private Sub ToolStripButtonOpenDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenDatabase.Click
        Dim ProfileArray() As String = Nothing
        Try
            If FormHasChanged = True Then
                SaveChanges()
                If FormChangeCancel = True Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If
            'call dialog to get db-file-name
            OpenFileDialog1.Filter = "Database Files|*.stp"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And OpenFileDialog1.FileName.Length > 0 Then 'launches the open file dialogue box which allows the user to specify the file 
                tmpFileReader.OpenDatabase(OpenFileDialog1.FileName)  'the name of the file to open is passed to OpenDatabase
                ' ListProfiles is called after OpenDatabase, so it reads the file just opened.
                ProfileArray = tmpFileReader.ListProfiles()
                FormHasChanged = False
            Else
                ' Cancelling, or an empty file name, returns before PopulateFormElements, leaving
                ' the form and FormHasChanged as they were.
                Exit Sub
            End If

            ' Reached only after a successful open, so the form and enabled controls always
            ' reflect the new file.
            PopulateFormElements(-1)
            MassEnable()
            FileViewerEnable()
            FormHasChanged = False

        Catch MyExceptionHolder As MyException
            ErrorRoutine()

        Catch
            ErrNum = 100
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Enables the toolbar buttons and group boxes that need an open database. A child of a
    ''' disabled GroupBox appears disabled whatever its own Enabled value, so enabling the groups
    ''' lets the individual states set in ResetFormElements take effect.
    ''' </summary>
    Private Sub MassEnable()
        ToolStripButtonOpenFile.Enabled = True
        ButtonViewFile.Enabled = True
        ButtonFileName.Enabled = True
        ToolStripButtonProfileNew.Enabled = True
        ToolStripButtonProfileAdd.Enabled = True
        ToolStripButtonProfileDelete.Enabled = True
        ToolStripButtonProfileUpdate.Enabled = True
        ToolStripButtonProfileFirst.Enabled = True
        ToolStripButtonProfilePrevious.Enabled = True
        ToolStripButtonProfileNext.Enabled = True
        ToolStripButtonProfileLast.Enabled = True
        ToolStripButtonMainRunProfile.Enabled = True
        ToolStripButtonRunProfile.Enabled = True
        ToolStripButtonOutputRunProfile.Enabled = True
        ToolStripButtonOutputStructureRunProfile.Enabled = True
        ComboBoxProfile.Enabled = True
        TextBoxFileName.Enabled = True
        TextBoxAbsoluteLineNumbers.Enabled = True
        TextBoxColumnWidth.Enabled = True
        ListBoxMode.Enabled = True
        GroupBoxFlags.Enabled = True
        GroupBoxDelimiters.Enabled = True
        GroupBoxAdditionalParameters.Enabled = True
        GroupBoxFilter.Enabled = True
        GroupBoxParseAllFilesInDirectory.Enabled = True
        GroupBoxSchedule.Enabled = True
        GroupBoxBatchProcess.Enabled = True
        GroupBoxOutputFiles.Enabled = True
        GroupBoxExcel.Enabled = True
        GroupBoxDatabase.Enabled = True
        GroupBoxSaveTables.Enabled = True
        GroupBoxOutputToTextFileName.Enabled = True
        GroupBoxRowLabels.Enabled = True
        GroupBoxColumnLabels.Enabled = True
    End Sub

    ''' <summary>
    ''' Counterpart of MassEnable that disables the same controls and also TextBoxDatabase.
    ''' </summary>
    Private Sub MassDisable()
        ToolStripButtonOpenFile.Enabled = False
        ButtonViewFile.Enabled = False
        ButtonFileName.Enabled = False
        ToolStripButtonProfileNew.Enabled = False
        ToolStripButtonProfileAdd.Enabled = False
        ToolStripButtonProfileDelete.Enabled = False
        ToolStripButtonProfileUpdate.Enabled = False
        ToolStripButtonProfileFirst.Enabled = False
        ToolStripButtonProfilePrevious.Enabled = False
        ToolStripButtonProfileNext.Enabled = False
        ToolStripButtonProfileLast.Enabled = False
        ToolStripButtonMainRunProfile.Enabled = False
        ToolStripButtonRunProfile.Enabled = False
        ToolStripButtonOutputRunProfile.Enabled = False
        ToolStripButtonOutputStructureRunProfile.Enabled = False
        TextBoxDatabase.Enabled = False
        ComboBoxProfile.Enabled = False
        TextBoxFileName.Enabled = False
        TextBoxAbsoluteLineNumbers.Enabled = False
        TextBoxColumnWidth.Enabled = False
        ListBoxMode.Enabled = False
        GroupBoxFlags.Enabled = False
        GroupBoxDelimiters.Enabled = False
        GroupBoxAdditionalParameters.Enabled = False
        GroupBoxFilter.Enabled = False
        GroupBoxParseAllFilesInDirectory.Enabled = False
        GroupBoxSchedule.Enabled = False
        GroupBoxBatchProcess.Enabled = False
        GroupBoxOutputFiles.Enabled = False
        GroupBoxExcel.Enabled = False
        GroupBoxDatabase.Enabled = False
        GroupBoxSaveTables.Enabled = False
        GroupBoxOutputToTextFileName.Enabled = False
        GroupBoxRowLabels.Enabled = False
        GroupBoxColumnLabels.Enabled = False
    End Sub
    ''' <summary>
    ''' Enables the file-viewer toolbar buttons for the text, start and end flags, end of data,
    ''' delimiters and relative lines; the database handlers call it right after MassEnable.
    ''' </summary>
    Private Sub FileViewerEnable()

        ToolStripButtonTextFlag.Enabled = True
        ToolStripButtonStartFlag.Enabled = True
        ToolStripButtonEndFlag.Enabled = True
        ToolStripButtonEndOfData.Enabled = True
        ToolStripButtonDelimiters.Enabled = True
        ToolStripButtonRelativeLines.Enabled = True

    End Sub
    ''' <summary>
    ''' Enables the page setup, print, preview and font buttons of the parsed-output view.
    ''' </summary>
    Private Sub ParsedOutputEnable()
        ToolStripButtonOutputPageSetup.Enabled = True
        ToolStripButtonOutputPrint.Enabled = True
        ToolStripButtonOutputPrintPreview.Enabled = True
        ToolStripButtonOutputFont.Enabled = True
        ToolStripButtonOutputDefaultFont.Enabled = True

    End Sub
    ''' <summary>
    ''' Enables the font buttons and the run button of the output-structure view.
    ''' </summary>
    Private Sub OutputStructureEnable()
        ToolStripButtonOutputStructureFont.Enabled = True
        ToolStripButtonOutputStructureDefaultFont.Enabled = True
        ToolStripButtonOutputStructureRunProfile.Enabled = True

    End Sub

    ''' <summary>
    ''' Starts a new profile: after the pending-changes check, NewProfile is called on
    ''' tmpFileReader, ClearAfterNew empties the output views and relists profiles, and
    ''' ResetFormElements copies the reader's fields into the controls. ResetFormElements must
    ''' follow NewProfile so the controls show the new profile's values, not the old ones.
    ''' </summary>
    Private Sub ToolStripButtonProfileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileNew.Click
        Try
            If FormHasChanged = True Then
                SaveChanges()
                If FormChangeCancel = True Then
                    FormChangeCancel = False
                    Exit Sub
                End If
            End If

            tmpFileReader.NewProfile()
            ClearAfterNew()
            ResetFormElements()
            FormHasChanged = False

        Catch MyExceptionHolder As MyException
            ' A MyException passed up by ResetFormElements, such as error 97, is reported here.
            ErrorRoutine()

        Catch
            ErrNum = 101
            ErrorRoutine()
        End Try

    End Sub
    ''' <summary>
    ''' Empties the line-number, output, file-lines and tree views, then rewrites
    ''' TextBoxProfilesInDatabase from ListProfiles. Errors are reported here through ErrorRoutine,
    ''' with 234 for unexpected ones, and are not rethrown, so the new-profile handler still goes on
    ''' to ResetFormElements.
    ''' </summary>
    Private Sub ClearAfterNew()
        ' Clears the output window, RichTextBoxOutput when new profile is selected
        RichTextBoxLineNumbersOutput.Clear()
        RichTextBoxOutput.Clear()
        RichTextBoxLinesInFile.Clear()
        TreeViewOutputStructure.Nodes.Clear()

        Dim ProfileCount As Integer = 0
        Try
            Dim ProfileArray() As String = tmpFileReader.ListProfiles()
            ' When ListProfiles returns Nothing the method leaves before clearing the list box, so
            ' the previous list stays visible.
            If IsNothing(ProfileArray) = True Then Exit Sub
            TextBoxProfilesInDatabase.Clear()
            ' Names are joined with CrLf and no line break after the last one; for profiles A and
            ' B the box holds A, CrLf, B.
            For ProfileCount = 0 To UBound(ProfileArray)
                If ProfileCount <> UBound(ProfileArray) Then
                    TextBoxProfilesInDatabase.AppendText(ProfileArray(ProfileCount) & vbCrLf)
                Else
                    TextBoxProfilesInDatabase.AppendText(ProfileArray(ProfileCount))
                End If

            Next
        Catch MyExceptionHolder As MyException
            ErrorRoutine()

        Catch
            ErrNum = 234
            ErrorRoutine()
        End Try



    End Sub
    ''' <summary>
    ''' Saves the current controls as a profile named by the combo box text. An existing name needs
    ''' confirmation, and answering No leaves everything unchanged; otherwise GetDataFromForms
    ''' copies the controls into tmpFileReader before AddProfile stores them under that name.
    ''' </summary>
    Private Sub ToolStripButtonProfileAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonProfileAdd.Click
        Try
            If tmpFileReader.ProfileExists(ComboBoxProfile.Text) Then
                Dim TempBoxResult As MsgBoxResult = MsgBox("Profile with the name you entered exists. Overwrite?", MsgBoxStyle.YesNo)
                If TempBoxResult = MsgBoxResult.No Then Exit Sub

            Else
                ' Only new names are added, so overwriting a profile does not put a duplicate
                ' entry in the combo list.
                ComboBoxProfile.Items.Add(ComboBoxProfile.Text)
                ComboBoxProfile.Refresh()
            End If

            GetDataFromForms()
            tmpFileReader.AddProfile(ComboBoxProfile.Text, True)

        Catch MyExceptionHolder As MyException
            ErrorRoutine()

        Catch
            ErrNum = 102
            ErrorRoutine()
        End Try
    End Sub

End Class
