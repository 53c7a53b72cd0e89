Imports System.Math
Imports System.IO
Imports System.Object
Imports System.Convert
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices ' Used for Extensions
Imports System.Runtime.InteropServices
Imports Microsoft
Imports STPT_3_Assembly
Imports STPT_3_Assembly.ErrorChecking

Partial Public Class Form1 ' STPT 3.0
    Inherits Form

    ''' <summary>
    ''' Shows one profile's settings on the form. A UseThisIndex of -1 picks the first profile, and
    ''' any other value is used as the index without a range check. If the index is out of range, or
    ''' the profile list is empty but not Nothing, the lookup below throws and the method reports
    ''' error 96.
    ''' </summary>
    Private Sub PopulateFormElements(Optional ByVal UseThisIndex As Short = -1)
        ' Pulls values from STPT Main module and plugs into form items
        Try

            Dim Profiles As String() ' Get list of profiles in the database
            Dim ProfileIndex As Short ' Index of the profile to use

            ' Nothing here means the profile database has not been set up yet. The Else branch
            ' below handles that case.
            Profiles = tmpFileReader.ListProfiles ' Gets array of profile names
            ProfileIndex = 0
            TextBoxDatabase.Text = tmpFileReader.DatabaseName
            ' DropDown lets the user type a profile name that is not in the list.
            ComboBoxProfile.DropDownStyle = ComboBoxStyle.DropDown

            ' Profile selection combo box
            If UseThisIndex = -1 Then
                ProfileIndex = 0 ' Default use first profile in database
            Else
                ProfileIndex = UseThisIndex ' Use this profile
            End If
            ' ****** Load Indices     ******

            ComboBoxProfile.Items.Clear()

            If Not IsNothing(Profiles) Then
                ' If database has been set up
                ComboBoxProfile.BeginUpdate()
                For Each tmp As String In Profiles
                    ComboBoxProfile.Items.Add(tmp)
                Next
                ComboBoxProfile.EndUpdate()
                ComboBoxProfile.Refresh() ' Updates combo box list refresh
                ' The profile is loaded before the combo box selection is set, so anything that
                ' reacts to the selection change reads the newly loaded values.
                tmpFileReader.LoadProfile(Profiles(ProfileIndex)) ' Loads profile
                ComboBoxProfile.SelectedIndex = ProfileIndex ' Sets title bar name

            Else
                ' Database has not been initialized
                tmpFileReader.NewProfile()
                ResetFormElements()
                ComboBoxProfile.Items.Add(tmpFileReader.Profile)
                ComboBoxProfile.Refresh() ' Updates combo box list refresh
                ComboBoxProfile.SelectedIndex = 0
                ' Leaving here skips every setting below, so those controls keep whatever
                ' ResetFormElements gave them.
                Exit Sub ' No other form settings need to be made
            End If


            ' ****** Set this profile ******

            TextBoxFileName.Text = tmpFileReader.FileName ' File that contains data to be parsed

            CheckBoxAbsoluteLineNumbers.Checked = tmpFileReader.AbsoluteLineNumbersOn ' Is there an absolute line number block
            TextBoxAbsoluteLineNumbers.Text = tmpFileReader.AbsoluteLinenumbers ' Absolute line number block  
            CheckBoxEndFlagMatchCase.Checked = tmpFileReader.EndFlagMatchCase
            CheckBoxEndFlagRegex.Checked = tmpFileReader.EndFlagRegex
            TextBoxEndFlag.Text = tmpFileReader.EndFlag ' End flag that indicates end of data block

            CheckBoxRetrieveSelection.Checked = tmpFileReader.RetrieveSelection
            ' The text, column and row filters and the selection type only apply when a selection
            ' is retrieved, so they are enabled only then.
            If tmpFileReader.RetrieveSelection Then
                TextBoxTextFilter.Enabled = True
                TextBoxColumnFilter.Enabled = True
                TextBoxRowFilter.Enabled = True
                ListBoxTypeOfSelection.Enabled = True
            Else
                TextBoxTextFilter.Enabled = False
                TextBoxColumnFilter.Enabled = False
                TextBoxRowFilter.Enabled = False
                ListBoxTypeOfSelection.Enabled = False
            End If
            TextBoxTextFilter.Text = tmpFileReader.TextFilter
            TextBoxColumnFilter.Text = tmpFileReader.ColumnFilter
            TextBoxRowFilter.Text = tmpFileReader.RowFilter
            ' The list index is the stored value plus one, so a value of -1 selects the first
            ' entry and 0 the second.
            ListBoxTypeOfSelection.SelectedIndex = CInt(tmpFileReader.SelectionInclude) + 1
            TextBoxNotes.Text = tmpFileReader.Notes ' Comments about project if needed

            ' Use start flag with Line numbers to identify where to start, i.e. linenumbers = "-5, -3-3"

            ' Starting Delimiters determine whether data begins after cursor position of start of end flag
            TextBoxGetNLines.Text = tmpFileReader.GetNLines ' Cursor location after start or end flag added to linenumber block, when reading data
            TextBoxRelativeLines.Text = CStr(tmpFileReader.LinesRelativeToTextFlag)

            ' Replace blanks with?
            TextBoxReplaceEmptyvaluesWithtext.Text = tmpFileReader.ReplaceEmptyValuesWithText

            TextBoxEndOfData.Text = tmpFileReader.EndOfData ' End flag that indicates end of data block
            CheckBoxLookNextLine.Checked = tmpFileReader.LookNextLine ' True: check next line for start flag before reading line block parameters
            TextBoxGetNDataPoints.Text = CStr(tmpFileReader.GetNDataPoints) 'Number of data points to read after start texts

            ' Delimiters for Output data file (use "" for spaces)
            TextBoxWordDelimiter.Text = tmpFileReader.WordDelimiter
            CheckBoxSpaceDelimited.Checked = tmpFileReader.SpaceDelimited
            CheckBoxSemicolonDelimited.Checked = tmpFileReader.SemicolonDelimited
            CheckBoxCommaDelimited.Checked = tmpFileReader.CommaDelimited
            CheckBoxTabDelimited.Checked = tmpFileReader.TabDelimited
            CheckBoxKeepConsecutiveDelimiters.Checked = tmpFileReader.KeepConsecutiveDelimiters

            ' The list starts at TextModeConst, so a mode equal to TextModeConst + 2 selects the
            ' third entry. A mode below TextModeConst, or past the end of the list, throws and is
            ' reported as error 96.
            ListBoxMode.SelectedIndex = CShort(tmpFileReader.Mode - TextModeConst)
            ListBoxMode.Refresh() ' Updates combo box list refresh

            TextBoxEndFlagOccurrence.Text = CStr(tmpFileReader.EndFlagOccurrence) ' When end flag occurs at this instance 
            TextBoxStartFlagOccurrence.Text = tmpFileReader.StartFlagOccurrence ' When start flag occurs at this instance
            TextBoxTextFlagOccurrence.Text = tmpFileReader.TextFlagOccurrence ' When text flag occurs at this instance

            ' Start and End flags are used to delimit the data block.  Use line numbers instead
            CheckBoxStartFlagRegex.Checked = tmpFileReader.StartFlagRegex ' True: Use regular expressions to search for start flag
            CheckBoxStartFlagMatchCase.Checked = tmpFileReader.StartFlagMatchCase ' True: Match case when seaching for start flags
            TextBoxStartFlag.Text = tmpFileReader.StartFlag ' Starting flag that indicates start of data block

            CheckBoxTextFlagRegex.Checked = tmpFileReader.TextFlagRegex ' True: Use regular expressions to search for text flag
            CheckBoxTextFlagMatchCase.Checked = tmpFileReader.TextFlagMatchCase ' True: Match case when searching for text flags
            TextBoxTextFlag.Text = tmpFileReader.TextFlag ' Starting flag that indicates start of data block that you want a label for

            ' ****** Set output table information ******

            ' Row and Column labels optional
            TextBoxRowLabels.Text = tmpFileReader.RowLabels ' Blocks of row label positions to read from file and set as text outputs

            CheckBoxRowLabelsReset.Checked = tmpFileReader.ResetRowLabel ' True: reset row label when start text is found
            CheckBoxColumnLabelsReset.Checked = tmpFileReader.ResetColumnLabel ' True: reset column label when start text is found

            TextBoxColumnLabels.Text = tmpFileReader.ColumnLabels ' Blocks of column label positions to read from file and set as text outputs

            ' Delimiters for "Save As" output text file. The Other box is emptied first, so that a
            ' standard delimiter is not hidden by an earlier profile's custom one.
            TextBoxSaveDataDelimiterOther.Text = ""
            If tmpFileReader.SaveDataDelimiter = vbTab Then
                RadioButtonSaveDataDelimiterTab.Checked = True
            ElseIf tmpFileReader.SaveDataDelimiter = " " Then
                RadioButtonSaveDataDelimiterSpace.Checked = True
            ElseIf tmpFileReader.SaveDataDelimiter = ";" Then
                RadioButtonSaveDataDelimiterSemicolon.Checked = True
            ElseIf tmpFileReader.SaveDataDelimiter = "," Then
                RadioButtonSaveDataDelimiterComma.Checked = True
            Else
                ' A delimiter other than tab, space, semicolon or comma is shown in the Other box,
                ' which disables the four standard choices.
                TextBoxSaveDataDelimiterOther.Text = tmpFileReader.SaveDataDelimiter
            End If

            TextBoxTextFileName.Text = tmpFileReader.TextFileName ' Output text file name                
            TextBoxDataFileName.Text = tmpFileReader.DataFileName ' Output file name for tab delimited text file

            TextBoxtableFileStartFrom.Text = CStr(tmpFileReader.StartFrom) ' Starts count by 1 every time start flag is found
            TextBoxTableFileIncrement.Text = CStr(tmpFileReader.Increment)
            TextBoxColumnWidth.Text = tmpFileReader.ColumnWidth ' Column width setting for output text file
            TextBoxStartTimes.Text = tmpFileReader.StartTimes

            ' Output to Excel
            CheckBoxOutputToExcel.Checked = tmpFileReader.WriteToExcelFile ' True: Write data to excel file

            TextBoxWorkbookName.Text = tmpFileReader.WorkbookName ' Name of workbook 
            TextBoxWorksheetName.Text = tmpFileReader.WorksheetName ' Name of worksheet

            TextBoxArrayTopLeft.Text = tmpFileReader.ArrayTopLeft ' Array position of top left corner

            CheckBoxExcelAppend.Checked = tmpFileReader.ExcelAppend ' True: Continue to append array to current excel file

            ' Output to Database
            CheckBoxOutputToDatabase.Checked = tmpFileReader.WriteToDataBaseFile ' True: Write data to  file
            CheckBoxAlterTable.Checked = tmpFileReader.AlterTable ' True: Alter the table in the database to add the namespaces
            TextBoxDatabaseName.Text = tmpFileReader.OutputDatabaseName ' Name for database data file
            TextBoxTableName.Text = tmpFileReader.TableName
            CheckBoxDatabaseAppend.Checked = tmpFileReader.DatabaseAppend ' True: Continue to append array to current database file

            ' ****** General Profile Information ******
            CheckBoxParseAllFiles.Checked = tmpFileReader.ParseAllFilesInDirectoryOption ' True: Parse every file in a directory
            TextBoxParseAllFilesFolderName.Text = tmpFileReader.ParseAllFilesFolderName ' Location of directory to parse files in
            TextBoxParseAllFilesFilter.Text = tmpFileReader.ParseAllFilesFilter ' Filter that selects files to be parsed
            ' Option codes start at 1, so code 1 selects the first list entry and code 2 the
            ' second.
            ListBoxPostParseOptions.SelectedIndex = CInt(tmpFileReader.ParseAllFilesPostParseOptions) - 1 ' Code 1: Keep file name, but change extensions # 2: Use current string for file insertions
            TextBoxParseAllFilesRedirFolderName.Text = tmpFileReader.ParseAllFilesRedirFolderName ' Folder to redirect files to after parsing
            CheckBoxPostParseOverWrite.Checked = tmpFileReader.ParseAllFilesInDirectoryOverwrite ' True: First file should be overwrote

            ' ****** Batch Mode ******
            TextBoxProfilesInBatchFile.Text = tmpFileReader.ProfilesInBatchFile ' Profiles in batch mode, use same string as input insertions
            TextBoxInsertionPoints.Text = tmpFileReader.InsertionPoints ' Insertion point that will incurr
            CheckBoxEndOfDataRegex.Checked = tmpFileReader.EndOfDataRegex ' True: Use end of data as a regular expression
            CheckBoxWordDelimiterRegex.Checked = tmpFileReader.WordDelimiterRegex ' True: Word Delimiter is a regular expression
            CheckBoxTextFilterRegex.Checked = tmpFileReader.TextFilterRegex ' True: Check Text filter for regular expression

            CheckBoxEndOfDataMatchCase.Checked = tmpFileReader.EndOfDataMatchCase ' True: Capitalization counts for end of data flag
            CheckBoxWordDelimiterMatchCase.Checked = tmpFileReader.WordDelimiterMatchCase ' True: Capitalization counts for word delimiter flag

            ' ****** Excel And Database Output Options Unaffected By Loading New File ******
            CheckBoxExcelAppend.Checked = tmpFileReader.ExcelAppend ' If off overwrite active file 
            CheckBoxDatabaseAppend.Checked = tmpFileReader.DatabaseAppend ' If off overwrite active file

            ' Get string values
            CheckBoxRowLabelUseVariable.Checked = tmpFileReader.UseVariableRowLabel ' True: Use a variable row label instead of string
            ' Str puts a leading space before non-negative numbers, so a value of 5 is shown as "
            ' 5".
            TextBoxRowLabelsInitialValue.Text = Str(tmpFileReader.InitialValueRowLabel) ' Initial value of variable row label
            TextBoxRowLabelsResetValue.Text = Str(tmpFileReader.ResetValueRowLabel) ' Reset value of variable row label
            CheckBoxRowLabelsON.Checked = tmpFileReader.RowLabelON ' True: Use Row Label
            CheckBoxRowLabelRepeat.Checked = tmpFileReader.RepeatRowLabel ' True: Repeat row labels that are numeric

            ' The folder, redirect folder, filter, post-parse and overwrite controls only take
            ' effect when every file in a folder is parsed.
            If CheckBoxParseAllFiles.Checked Then
                TextBoxParseAllFilesFolderName.Enabled = True
                ButtonParseAllFilesSelectFolder.Enabled = True
                ButtonParseAllFilesClearFolder.Enabled = True
                TextBoxParseAllFilesRedirFolderName.Enabled = True ' Folder to redirect files to after parsing
                ButtonParseAllFilesSelectRedirFolder.Enabled = True
                ButtonParseAllFilesClearRedirFolder.Enabled = True
                TextBoxParseAllFilesFilter.Enabled = True ' Filter that select files to be parsed
                ButtonParseAllFilesInFolder.Enabled = True
                ListBoxPostParseOptions.Enabled = True
                CheckBoxPostParseOverWrite.Enabled = True
            Else
                TextBoxParseAllFilesFolderName.Enabled = False
                ButtonParseAllFilesSelectFolder.Enabled = False
                ButtonParseAllFilesClearFolder.Enabled = False
                TextBoxParseAllFilesRedirFolderName.Enabled = False ' Folder to redirect files to after parsing
                ButtonParseAllFilesSelectRedirFolder.Enabled = False
                ButtonParseAllFilesClearRedirFolder.Enabled = False
                TextBoxParseAllFilesFilter.Enabled = False ' Filter that select files to be parsed
                ButtonParseAllFilesInFolder.Enabled = False
                ListBoxPostParseOptions.Enabled = False
                CheckBoxPostParseOverWrite.Enabled = False
            End If

            ' ****** Label Information: Optional ******
            If CheckBoxRowLabelUseVariable.Checked Then
                CheckBoxRowLabelsReset.Enabled = True
                TextBoxRowLabelsInitialValue.Enabled = True
                TextBoxRowLabelsResetValue.Enabled = True
            Else
                CheckBoxRowLabelsReset.Enabled = False
                TextBoxRowLabelsInitialValue.Enabled = False
                TextBoxRowLabelsResetValue.Enabled = False
            End If

            CheckBoxColumnLabelUseVariable.Checked = tmpFileReader.UseVariableColumnLabel ' True: Use a variable column label instead of string
            TextBoxColumnLabelsInitialValue.Text = Str(tmpFileReader.InitialValueColumnLabel) ' Initial value of variable column label
            TextBoxColumnLabelsResetValue.Text = Str(tmpFileReader.ResetValueColumnLabel) ' Reset value of variable column label
            CheckBoxColumnLabelsON.Checked = tmpFileReader.ColumnLabelON ' True: Use Column Label
            CheckBoxColumnLabelRepeat.Checked = tmpFileReader.RepeatColumnLabel ' True: Repeat column labels that are numeric

            ' Same rule for the column label controls. The column labels-on block below sets them
            ' again.
            If CheckBoxColumnLabelUseVariable.Checked Then
                CheckBoxColumnLabelsReset.Enabled = True
                TextBoxColumnLabelsInitialValue.Enabled = True
                TextBoxColumnLabelsResetValue.Enabled = True
            Else
                CheckBoxColumnLabelsReset.Enabled = False
                TextBoxColumnLabelsInitialValue.Enabled = False
                TextBoxColumnLabelsResetValue.Enabled = False
            End If

            ' A row reset value can only be typed when the reset box is checked. The labels-on
            ' block further down can still override this.
            If CheckBoxRowLabelsReset.Checked Then
                TextBoxRowLabelsResetValue.Enabled = True
            Else
                TextBoxRowLabelsResetValue.Enabled = False
            End If

            ' Column counterpart of the row reset rule above. It can also be overridden by the
            ' column labels-on block below.
            If CheckBoxColumnLabelsReset.Checked Then
                TextBoxColumnLabelsResetValue.Enabled = True
            Else
                TextBoxColumnLabelsResetValue.Enabled = False
            End If

            ' Set profiles in the database
            Dim ProfileNumber As Integer = 0
            ' The profile list is read again here. It is not the Profiles array used to fill the
            ' combo box.
            Dim AllProfiles As String() = tmpFileReader.ListProfiles

            TextBoxProfilesInDatabase.Clear() ' Clear all text
            ' Each name is followed by CRLF except the last, so profiles A and B give "A", CRLF,
            ' "B" with no trailing line break.
            For ProfileNumber = 0 To UBound(AllProfiles)
                If ProfileNumber <> UBound(AllProfiles) Then
                    TextBoxProfilesInDatabase.AppendText(AllProfiles(ProfileNumber) & vbCrLf)
                Else
                    TextBoxProfilesInDatabase.AppendText(AllProfiles(ProfileNumber))
                End If
            Next

            ' Set check boxes
            CheckBoxEndOfDataBlankLine.Checked = tmpFileReader.EndOfDataBlankLine  ' End of Data is just a blank line.  Must also have have EndOfDataMatchCase and data begins in the column/row intersection
            CheckBoxMatchWhole.Checked = tmpFileReader.MatchWhole
            CheckBoxMergeTablesInOne.Checked = tmpFileReader.MergeTablesInOne

            CheckBoxTextFilterMatchCase.Checked = tmpFileReader.TextFilterMatchCase

            ' Set schedule button on if set
            CheckBoxSchedule.Checked = tmpFileReader.ScheduleOn
            ' Timer1 runs only while the schedule box is checked.
            If CheckBoxSchedule.Checked = True Then
                Timer1.Enabled = True
            Else
                Timer1.Enabled = False
            End If

            ' Run batch if set
            CheckBoxRunBatch.Checked = tmpFileReader.RunBatch
            ' The batch list, insertion points and batch buttons are usable only while batch
            ' running is checked.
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

            ' ****** Text output settings    *******

            CheckBoxTextFileAppend.Checked = tmpFileReader.TextFileAppend
            TextBoxSkipWords.Text = tmpFileReader.SkipWords

            CheckBoxParseToFile.Checked = tmpFileReader.ParseToFile
            TextBoxParseToFileDelimiterOther.Text = ""
            If tmpFileReader.ParseToFileDataDelimiter = vbTab Then
                RadioButtonParseToFileDelimiterTab.Checked = True
            ElseIf tmpFileReader.ParseToFileDataDelimiter = " " Then
                RadioButtonParseToFileDelimiterSpace.Checked = True
            ElseIf tmpFileReader.ParseToFileDataDelimiter = ";" Then
                RadioButtonParseToFileDelimiterSemicolon.Checked = True
            ElseIf tmpFileReader.ParseToFileDataDelimiter = "," Then
                RadioButtonParseToFileDelimiterComma.Checked = True
            Else
                ' An unrecognised delimiter is written into the Other box.
                TextBoxParseToFileDelimiterOther.Text = tmpFileReader.ParseToFileDataDelimiter
            End If

            TextBoxParseToFileName.Text = tmpFileReader.ParseToFileFileName
            CheckBoxParseToFileTableDelimiter.Checked = tmpFileReader.ParseToFileTableDelimiter

            ' The output file name can only be edited when parsing to a file is on.
            If CheckBoxParseToFile.Checked Then
                TextBoxParseToFileName.Enabled = True
            Else
                TextBoxParseToFileName.Enabled = False
            End If

            ' The table delimiter text is editable only while the table delimiter box is checked.
            ' Its value is still filled in below either way.
            If CheckBoxParseToFileTableDelimiter.Checked Then
                TextBoxParseToFileTableDelimiterText.Enabled = True
            Else
                TextBoxParseToFileTableDelimiterText.Enabled = False
            End If

            TextBoxParseToFileTableDelimiterText.Text = tmpFileReader.ParseToFileTableDelimiterText

            ' **** Get Schedule Timers
            CheckBoxRecurrenceOnOff.Checked = tmpFileReader.RecourrenceOnOff
            RadioButtonHourly.Checked = tmpFileReader.RecourrenceHourly
            RadioButtonDaily.Checked = tmpFileReader.RecourrenceDaily
            RadioButtonWeekly.Checked = tmpFileReader.RecourrenceWeekly
            RadioButtonMonthly.Checked = tmpFileReader.RecourrenceMonthly

            RadioButtonScheduleNoEnd.Checked = tmpFileReader.ScheduleNoEnd
            RadioButtonScheduleEndAfter.Checked = tmpFileReader.ScheduleEndAfter
            ' Str gives the count with a leading space when it is not negative, for example " 3".
            TextBoxScheduleEndAfter.Text = Str(tmpFileReader.ScheduleEndAfterOcc)

            ' Enable Elements
            If CheckBoxOutputToExcel.Checked Then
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

            ' Checked after the Excel block, so the top left box follows the append setting while
            ' Excel output is on. Append on disables it, otherwise it is enabled.
            If CheckBoxExcelAppend.Checked Then
                TextBoxArrayTopLeft.Enabled = False
            ElseIf CheckBoxOutputToExcel.Checked Then
                TextBoxArrayTopLeft.Enabled = True
            End If

            ' The database controls follow the output-to-database box. The server and login fields
            ' are set again further down.
            If CheckBoxOutputToDatabase.Checked Then
                TextBoxDatabaseName.Enabled = True
                TextBoxTableName.Enabled = True
                ComboBoxDatabaseTypes.Enabled = True
                CheckBoxDatabaseAppend.Enabled = True
                CheckBoxAlterTable.Enabled = True
                ButtonBrowseDatabaseName.Enabled = True
                ButtonClearDatabaseName.Enabled = True
                CheckBoxCreateTable.Enabled = True
                ComboBoxServerName.Enabled = True
                TextBoxUserName.Enabled = True
                TextBoxSchemaName.Enabled = True
                TextBoxPassword.Enabled = True
                CheckBoxUseIntegratedAuthentication.Enabled = True
            Else
                TextBoxDatabaseName.Enabled = False
                TextBoxTableName.Enabled = False
                ComboBoxDatabaseTypes.Enabled = False
                CheckBoxDatabaseAppend.Enabled = False
                CheckBoxAlterTable.Enabled = False
                ButtonBrowseDatabaseName.Enabled = False
                ButtonClearDatabaseName.Enabled = False
                CheckBoxCreateTable.Enabled = False
                ComboBoxServerName.Enabled = False
                TextBoxUserName.Enabled = False
                TextBoxSchemaName.Enabled = False
                TextBoxPassword.Enabled = False
                CheckBoxUseIntegratedAuthentication.Enabled = False
            End If

            ' ****** Enable Fields If Text flags are turned on

            If CheckBoxColumnLabelsON.Checked Then
                ' Like the row label block below, this comes after the column UseVariable and
                ' Reset blocks and overrides them. Column labels on enables every column label
                ' control, and off disables them all.
                CheckBoxColumnLabelUseVariable.Enabled = True
                TextBoxColumnLabels.Enabled = True
                CheckBoxColumnLabelRepeat.Enabled = True
                CheckBoxColumnLabelsReset.Enabled = True
                TextBoxColumnLabelsInitialValue.Enabled = True
                TextBoxColumnLabelsResetValue.Enabled = True
            Else
                CheckBoxColumnLabelUseVariable.Enabled = False
                TextBoxColumnLabels.Enabled = False
                CheckBoxColumnLabelRepeat.Enabled = False
                CheckBoxColumnLabelsReset.Enabled = False
                TextBoxColumnLabelsInitialValue.Enabled = False
                TextBoxColumnLabelsResetValue.Enabled = False
            End If

            ' This block runs after the UseVariable and Reset blocks above and sets the same row
            ' label controls again. So when row labels are on, the initial and reset value boxes
            ' end up enabled even if the variable label or reset box is unchecked.
            If CheckBoxRowLabelsON.Checked Then
                CheckBoxRowLabelUseVariable.Enabled = True
                TextBoxRowLabels.Enabled = True
                CheckBoxRowLabelRepeat.Enabled = True
                CheckBoxRowLabelsReset.Enabled = True
                TextBoxRowLabelsInitialValue.Enabled = True
                TextBoxRowLabelsResetValue.Enabled = True
            Else
                CheckBoxRowLabelUseVariable.Enabled = False
                TextBoxRowLabels.Enabled = False
                CheckBoxRowLabelRepeat.Enabled = False
                CheckBoxRowLabelsReset.Enabled = False
                TextBoxRowLabelsInitialValue.Enabled = False
                TextBoxRowLabelsResetValue.Enabled = False
            End If

            ' ***** Reorganize here ******

            TextBoxReorder.Text = tmpFileReader.ReOrderRowElements
            CheckBoxRemoveLeadingAndTrailingSpaces.Checked = tmpFileReader.RemoveLeadingAndTrailingSpaces


            Dim tmpSQLServers() As String
            ' Write to external databases
            ' Get the SQL server names if needed
            tmpSQLServers = Nothing

            If Not IsNothing(tmpSQLServers) Then
                For Each SName As String In tmpSQLServers
                    ComboBoxServerName.Items.Add(SName)
                Next
            End If

            ComboBoxServerName.Text = tmpFileReader.ServerName
            TextBoxSchemaName.Text = tmpFileReader.SchemaName
            TextBoxUserName.Text = tmpFileReader.UserName
            TextBoxPassword.Text = tmpFileReader.Password
            CheckBoxUseIntegratedAuthentication.Checked = tmpFileReader.UseIntegratedAuthentication

            CheckBoxCreateTable.Checked = tmpFileReader.CreateTable

            ' Set the type
            ComboBoxDatabaseTypes.SelectedIndex = CInt(tmpFileReader.DBType) - 1 ' Output to database


            ' Get SQL server names
            If ComboBoxDatabaseTypes.SelectedIndex = 2 Then
                ' SQL Server Names
                Dim tmpDataExport1 As New STPT_3_Assembly.DataExportUI
                ' Each server's name is the first column of its row in the list.
                Dim tmpSQLServerList2 As Object = tmpDataExport1.GetSQLServerNames

                ' Get SQL server names, in place of those of an earlier profile
                ComboBoxServerName.Items.Clear()
                For Each ServerRow As System.Data.DataRow In tmpSQLServerList2.Rows
                    ComboBoxServerName.Items.Add(ServerRow.ItemArray(0))
                Next
                ' This block runs after the output-to-database block, so the server, user, schema,
                ' password and integrated authentication controls are set here. They are enabled
                ' only for the entry at index 2 with output to a database on.
                ComboBoxServerName.Enabled = CheckBoxOutputToDatabase.Checked
                TextBoxUserName.Enabled = CheckBoxOutputToDatabase.Checked
                TextBoxSchemaName.Enabled = CheckBoxOutputToDatabase.Checked
                TextBoxPassword.Enabled = CheckBoxOutputToDatabase.Checked
                CheckBoxUseIntegratedAuthentication.Enabled = CheckBoxOutputToDatabase.Checked
            Else
                ComboBoxServerName.Enabled = False
                TextBoxUserName.Enabled = False
                TextBoxSchemaName.Enabled = False
                TextBoxPassword.Enabled = False
                CheckBoxUseIntegratedAuthentication.Enabled = False
            End If


            ' ****** Set Automation Timers ******
            If CheckBoxRecurrenceOnOff.Checked Then
                GroupBoxRangeofRecurrence.Enabled = True
            Else
                GroupBoxRangeofRecurrence.Enabled = False
            End If

            ' An end-after count only matters when the schedule ends after a set number of runs.
            If RadioButtonScheduleEndAfter.Checked Then
                TextBoxScheduleEndAfter.Enabled = True
            Else
                TextBoxScheduleEndAfter.Enabled = False
            End If

        Catch exMyException As MyException
            ' A MyException is passed on unchanged so its own error number is kept.
            Throw exMyException
        Catch ex As Exception
            ' Any other exception, including a bad list index, is reported as error 96.
            STPT_3_Assembly.ModuleCommon.ErrNum = 96
            Throw New MyException(STPT_3_Assembly.ModuleCommon.ErrNum)
        End Try

    End Sub

End Class
