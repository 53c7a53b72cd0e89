Imports System.IO.Directory
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Environment
Imports System.Data.OleDb
Imports STPT_3_Assembly
Imports Interop.Scripting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "New Code"
    Private Sub ToolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrint.Click
        'this button prints the output file.
        Try
            PrintFile = New RichTextBoxEx
            PrintFile = RichTextBoxFileViewer

            If PrintDialog1.ShowDialog = DialogResult.OK Then
                ' Mono's preview leaves its own controller on the document; this is the default.
                PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New Printing.StandardPrintController)
                PrintDocument1.Print()

            End If
        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 176 'print Error
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonGoto.Click
        'this buttons opens a richtextbox where you can type a name and when you hit enter the cursor will go to the typed location if it's in the input file.
        ' the output will be displayed.
        'use a messagebox if the punchword is not found.
        Try

            ' Show is modeless, so the main form stays usable while Form7 is open.
            Form7.Show()

        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 187
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrintPreview.Click
        'this button shows a print preview.
        Try
            PrintFile = New RichTextBoxEx
            PrintFile = RichTextBoxFileViewer

            ' Mono's preview puts its controller on the document only in place of a plain one.
            PrintDocument1.PrintController = New Printing.StandardPrintController
            If PrintPreviewDialog1.ShowDialog = DialogResult.OK Then
                PrintDocument1.Print()

            End If
        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 177 'PrintPreview Error
            ErrorRoutine()
        End Try
    End Sub
#End Region

#Region "ExecutionTime"
    Private Sub ToolStripButtonRunProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRunProfile.Click
        'This is the run profile button from the ribbon.

        Try
            ' The buttons are disabled before the run starts. The Finally block re-enables them
            ' even when RunProfile throws, so they are never left greyed out after an error.
            DisableExecuteButtons()
            RunProfile()

        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 1
            ErrorRoutine()
        Finally
            EnableExecuteButtons()
        End Try
    End Sub

    Private Sub RunProfile()
        'sub that is used by different buttons to load parameters from the forms (GetDataFromForms), execute the profile
        '(ExecuteProfile) and print the execution time of this routine.

        Try
            ' Form values are loaded before execution so the run uses what is on screen now.
            ' Runtime is read only after ExecuteProfile has finished.
            GetDataFromForms()
            ExecuteProfile()
            PrintExecutionTime(tmpFileReader.Runtime)


        Catch myErr As ErrorChecking.MyException
            ' Callers rely on receiving only MyException. Other failures become code 178 below.
            Throw (myErr)
        Catch
            ErrNum = 178
            Dim exc As New ErrorChecking.MyException(ErrNum)
            Throw (exc)
        End Try
    End Sub


    Private Sub ToolStripButtonMainRunProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMainRunProfile.Click
        'This is the run profile button from the ribbon.

        Try
            ' Same disable, run, re-enable sequence as ToolStripButtonRunProfile, so both ribbon
            ' buttons behave the same way.
            DisableExecuteButtons()

            RunProfile()

            
        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 1

            ErrorRoutine()
        Finally
            EnableExecuteButtons()
        End Try
    End Sub

#End Region

#Region "ScheduleControls"
    Private Sub EnableExecuteButtons()
        'This sub re-enables the execute buttons once the execution of RunProfile is complete.

        ToolStripButtonMainRunProfile.Enabled = True
        ToolStripButtonRunProfile.Enabled = True

        ToolStripButtonOutputRunProfile.Enabled = True
        ToolStripButtonOutputStructureRunProfile.Enabled = True
    End Sub

    Private Sub DisableExecuteButtons()
        'This sub disables the execute buttons when the application is busy executing RunProfile.

        ToolStripButtonMainRunProfile.Enabled = False
        ToolStripButtonRunProfile.Enabled = False

        ToolStripButtonOutputRunProfile.Enabled = False
        ToolStripButtonOutputStructureRunProfile.Enabled = False
    End Sub

#End Region

#Region "Button Parse All Files Controls"


    Private Sub ButtonParseAllFilesClearFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParseAllFilesClearFolder.Click
        'This button clears the contents of the text box which holds the folder to be parsed. 

        Try
            TextBoxParseAllFilesFolderName.Clear()

        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 199 'not yet designed Error
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ButtonParseAllFilesClearRedirFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParseAllFilesClearRedirFolder.Click
        'This button clears the contents of the text box which holds the redirection folder to be parsed. 


        Try
            TextBoxParseAllFilesRedirFolderName.Clear()

        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 199 'not yet designed Error
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ButtonParseAllFilesInFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParseAllFilesInFolder.Click
        'This botton initiates the parsing of multiple files with the same format in a particular directory.
        'GetData from forms gets the parameters from the forms
        'ParseAllFiles calls clear output clears the oputput and reparses the file
        'post parse runs the macros (also post parse output if the option is set)

        Try
            ' This button is excluded from DisableExecuteButtons, so it is disabled separately
            ' here.
            ButtonParseAllFilesInFolder.Enabled = False

            ' Clearing the output views and the tree first keeps results from an earlier run from
            ' mixing with this batch.
            RichTextBoxLineNumbersOutput.Clear()
            RichTextBoxLinesInFile.Clear()
            RichTextBoxOutput.Clear()

            TreeViewOutputStructure.Nodes.Clear()

            ' Parameters must be read from the form before parsing starts. Otherwise the folder,
            ' filter and redirection settings would be stale.
            GetDataFromForms()
            tmpFileReader.ParseAllFilesInDirectory()

            PrintExecutionTime(tmpFileReader.Runtime)

        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 181 'ParseAllFiles Error
            ErrorRoutine()
        End Try
        ' Placed after the Try block so the button comes back both after success and after a
        ' handled error.
        ButtonParseAllFilesInFolder.Enabled = True
    End Sub


#End Region

#Region "Utility"

    ''' <summary>
    ''' The same value goes into one textbox on each tab, so the figure is visible whichever tab is
    ''' open.
    ''' </summary>
    Private Sub PrintExecutionTime(ByVal TRT As Long)
        'Prints the runtime in the runtime textbox on top of the main interface.

        Try
            TextBoxExecutionTimeMain.Text = CStr(TRT)
            TextBoxExecutionTimeViewer.Text = CStr(TRT)
            TextBoxExecutionTimeParsedOutput.Text = CStr(TRT)
            TextBoxExecutionTimeOutputStructure.Text = CStr(TRT)

        Catch myErr As ErrorChecking.MyException
            Throw (myErr)
        Catch
            ErrNum = 199 'Not Yet Designed
            Dim exc As New ErrorChecking.MyException(ErrNum)
            Throw (exc)

        End Try
    End Sub

#End Region

#Region "Control Changed"
    ''' <summary>
    ''' CheckedChanged also fires when Checked is set from code, so loading a profile that flips
    ''' this box sets FormHasChanged too.
    ''' </summary>
    Private Sub CheckBoxOutputToExcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOutputToExcel.CheckedChanged
        'This sub enables the Excel fields if the user clicks on the output to Excel check box on output tab.

        FormHasChanged = True

        Try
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
        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 191 'OutputToExcel indexchanged Error
            ErrorRoutine()
        End Try
    End Sub

    ''' <summary>
    ''' Checking this box never re-enables the server, schema and login fields. Only unchecking it
    ''' touches them.
    ''' </summary>
    Private Sub CheckBoxOutputToDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOutputToDatabase.CheckedChanged
        'This sub enables databases fields if the user clicks on 'Write parsed output to database file' check box on output tab.

        FormHasChanged = True

        Try
            If CheckBoxOutputToDatabase.Checked = True Then

                TextBoxDatabaseName.Enabled = True
                TextBoxTableName.Enabled = True
                ComboBoxDatabaseTypes.Enabled = True

                CheckBoxDatabaseAppend.Enabled = True
                CheckBoxAlterTable.Enabled = True

                ButtonBrowseDatabaseName.Enabled = True
                ButtonClearDatabaseName.Enabled = True

                CheckBoxCreateTable.Enabled = True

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
        Catch myErr As ErrorChecking.MyException
            ErrorRoutine()
        Catch
            ErrNum = 192 'OutputToDatabase indexchanged Error
            ErrorRoutine()
        End Try
    End Sub

#End Region

#Region "NewStuff"

 
    ''' <summary>
    ''' The dialog shows tmpFileReader.ErrorNumber and ErrorDescription, not ErrNum. ShowDialog
    ''' blocks, so ShowError runs only after the user closes Form9.
    ''' </summary>
    Private Sub ErrorRoutine()
        'Sub to keep the same functionality as before.

        Form9.LabelErrorNumber.Text = "Error Number:  " & CStr(tmpFileReader.ErrorNumber)
        Form9.LabelErrorDescription.Text = "Error Description:   " & tmpFileReader.ErrorDescription
        Form9.ShowDialog()

        ShowError()
    End Sub

    Private Sub ShowError()
        'Shows the absolute line numbers text box and selects all values if absolute line numbers are incorrect. 
        'Ideally this should become part of the ErrorDialog()
        If tmpFileReader.ErrorNumber = 18 Then
            ' Error 18 sends the user to the parsing tab and selects the whole absolute line
            ' numbers entry, ready to be retyped.
            TabPageParsingParameters.Show()

            TextBoxAbsoluteLineNumbers.Select()
            TextBoxAbsoluteLineNumbers.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Failures in FormTimerProc are reported. Timer1 pauses while the error dialog is open, so no
    ''' tick opens it a second time, and ticks continue after the dialog closes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            FormTimerProc()
        Catch
            Timer1.Stop()
            ErrorRoutine()
            Timer1.Start()
        End Try
    End Sub

    Private Sub CheckBoxSchedule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSchedule.CheckedChanged
        ' Set before the Try block, so the form counts as changed even if the rest of the handler
        ' fails.
        FormHasChanged = True

        Try

            ' ScheduleOn and Timer1.Enabled are kept in step. Unchecking the box stops ticks as
            ' well as clearing the flag.
            If CheckBoxSchedule.Checked = True Then
                tmpFileReader.ScheduleOn = True
                Timer1.Enabled = True
            Else
                tmpFileReader.ScheduleOn = False
                Timer1.Enabled = False

            End If

        Catch
            ErrNum = 199 'Not Yet Designed
            ErrorRoutine()
        End Try

    End Sub
    
#End Region

#Region "Timer Related"

    Private Sub TextBoxStartTimes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTimes.TextChanged
        Try
            ' This runs on every keystroke, so partially typed start times are stored while the
            ' user is still typing.
            tmpFileReader.StartTimes = Join(TextBoxStartTimes.Lines, vbCrLf)
        Catch
            ErrNum = 199 'Not Yet Designed
            ErrorRoutine()
        End Try
    End Sub


    ''' <summary>
    ''' Copies the form fields into tmpFileReader2, a clone of tmpFileReader, and compares the two
    ''' property by property. It also sets DBName from TextBoxDatabase as a side effect.
    ''' </summary>
    Private Function OneOrMoreEntriesHaveChanged() As Boolean
        Dim Temp As Boolean = False

        Try
            tmpFileReader2 = tmpFileReader.Clone
            tmpFileReader2.Profile = ComboBoxProfile.Text
            DBName = TextBoxDatabase.Text
            tmpFileReader2.FileName = TextBoxFileName.Text
            tmpFileReader2.AbsoluteLineNumbersOn = CheckBoxAbsoluteLineNumbers.Checked
            tmpFileReader2.AbsoluteLinenumbers = TextBoxAbsoluteLineNumbers.Text
            tmpFileReader2.EndFlagMatchCase = CheckBoxEndFlagMatchCase.Checked
            tmpFileReader2.EndFlagRegex = CheckBoxEndFlagRegex.Checked
            tmpFileReader2.EndFlag = TextBoxEndFlag.Text
            tmpFileReader2.RetrieveSelection = CheckBoxRetrieveSelection.Checked
            tmpFileReader2.TextFilter = Join(TextBoxTextFilter.Lines, vbCrLf)
            tmpFileReader2.ColumnFilter = TextBoxColumnFilter.Text
            tmpFileReader2.RowFilter = TextBoxRowFilter.Text
            ' SelectionInclude is False only for list index 1, since CBool(1 - 1) is False. Index
            ' 0 gives -1 and index 2 gives 1, both True, and no selection (-1) gives -2, which is
            ' also True.
            tmpFileReader2.SelectionInclude = CBool(ListBoxTypeOfSelection.SelectedIndex - 1)
            tmpFileReader2.Notes = Join(TextBoxNotes.Lines, vbCrLf)
            tmpFileReader2.GetNLines = TextBoxGetNLines.Text
            ' Val reads only the leading number and ignores the rest: "12abc" gives 12, and "" or
            ' "abc" gives 0. CInt then rounds half to even, so "2.5" becomes 2. Values beyond the
            ' Integer range throw an OverflowException.
            tmpFileReader2.LinesRelativeToTextFlag = CInt(Val(TextBoxRelativeLines.Text))
            tmpFileReader2.ReplaceEmptyValuesWithText = TextBoxReplaceEmptyvaluesWithtext.Text
            tmpFileReader2.EndOfData = Join(TextBoxEndOfData.Lines, vbCrLf)
            tmpFileReader2.LookNextLine = CheckBoxLookNextLine.Checked
            tmpFileReader2.GetNDataPoints = CInt(Val(TextBoxGetNDataPoints.Text))
            tmpFileReader2.WordDelimiter = Join(TextBoxWordDelimiter.Lines, vbCrLf)
            tmpFileReader2.SpaceDelimited = CheckBoxSpaceDelimited.Checked
            tmpFileReader2.SemicolonDelimited = CheckBoxSemicolonDelimited.Checked
            tmpFileReader2.CommaDelimited = CheckBoxCommaDelimited.Checked
            tmpFileReader2.TabDelimited = CheckBoxTabDelimited.Checked
            tmpFileReader2.KeepConsecutiveDelimiters = CheckBoxKeepConsecutiveDelimiters.Checked
            ' The list index is offset by TextModeConst, so the order of ListBoxMode items must
            ' follow the mode numbering. A sum outside 0 to 255 makes CByte throw, and that
            ' surfaces as error 104.
            tmpFileReader2.Mode = CByte(ListBoxMode.SelectedIndex + TextModeConst)
            tmpFileReader2.TextFlagOccurrence = TextBoxTextFlagOccurrence.Text
            tmpFileReader2.StartFlagOccurrence = TextBoxStartFlagOccurrence.Text
            tmpFileReader2.EndFlagOccurrence = CInt(Val(TextBoxEndFlagOccurrence.Text))
            tmpFileReader2.StartFlagRegex = CheckBoxStartFlagRegex.Checked
            tmpFileReader2.StartFlagMatchCase = CheckBoxStartFlagMatchCase.Checked
            tmpFileReader2.StartFlag = TextBoxStartFlag.Text
            tmpFileReader2.TextFlagRegex = CheckBoxTextFlagRegex.Checked
            tmpFileReader2.TextFlagMatchCase = CheckBoxTextFlagMatchCase.Checked
            tmpFileReader2.TextFlag = TextBoxTextFlag.Text
            tmpFileReader2.RowLabels = Join(TextBoxRowLabels.Lines, vbCrLf)
            tmpFileReader2.ColumnLabels = Join(TextBoxColumnLabels.Lines, vbCrLf)

            ' A non-empty Other text wins even when another radio button is the checked one. If
            ' the text is empty and no button is checked, SaveDataDelimiter keeps whatever value
            ' it already had.
            If TextBoxSaveDataDelimiterOther.Text <> "" Then
                'Other delimiter type specified by the user
                tmpFileReader2.SaveDataDelimiter = TextBoxSaveDataDelimiterOther.Text
            ElseIf RadioButtonSaveDataDelimiterTab.Checked Then
                tmpFileReader2.SaveDataDelimiter = vbTab
            ElseIf RadioButtonSaveDataDelimiterSpace.Checked Then
                tmpFileReader2.SaveDataDelimiter = " "
            ElseIf RadioButtonSaveDataDelimiterSemicolon.Checked Then
                tmpFileReader2.SaveDataDelimiter = ";"
            ElseIf RadioButtonSaveDataDelimiterComma.Checked Then
                tmpFileReader2.SaveDataDelimiter = ","
            End If

            tmpFileReader2.TextFileName = TextBoxTextFileName.Text
            tmpFileReader2.DataFileName = TextBoxDataFileName.Text
            tmpFileReader2.StartFrom = CInt(Val(TextBoxtableFileStartFrom.Text))
            tmpFileReader2.Increment = CInt(Val(TextBoxTableFileIncrement.Text))
            tmpFileReader2.ColumnWidth = TextBoxColumnWidth.Text
            tmpFileReader2.InitialValueRowLabel = CInt(Val(TextBoxRowLabelsInitialValue.Text))
            tmpFileReader2.ResetValueRowLabel = CInt(Val(TextBoxRowLabelsResetValue.Text))
            tmpFileReader2.RowLabelON = CheckBoxRowLabelsON.Checked
            tmpFileReader2.ResetRowLabel = CheckBoxRowLabelsReset.Checked
            tmpFileReader2.UseVariableRowLabel = CheckBoxRowLabelUseVariable.Checked
            tmpFileReader2.RepeatRowLabel = CheckBoxRowLabelRepeat.Checked
            tmpFileReader2.InitialValueColumnLabel = CInt(Val(TextBoxColumnLabelsInitialValue.Text))
            tmpFileReader2.ResetValueColumnLabel = CInt(Val(TextBoxColumnLabelsResetValue.Text))
            tmpFileReader2.ColumnLabelON = CheckBoxColumnLabelsON.Checked
            tmpFileReader2.ResetColumnLabel = CheckBoxColumnLabelsReset.Checked
            tmpFileReader2.UseVariableColumnLabel = CheckBoxColumnLabelUseVariable.Checked
            tmpFileReader2.RepeatColumnLabel = CheckBoxColumnLabelRepeat.Checked
            tmpFileReader2.StartTimes = Join(TextBoxStartTimes.Lines, vbCrLf)
            tmpFileReader2.MaxFileSize = FileSizeLimitForParsing
            tmpFileReader2.ParseAllFilesInDirectoryOption = CheckBoxParseAllFiles.Checked
            tmpFileReader2.ParseAllFilesFolderName = TextBoxParseAllFilesFolderName.Text
            tmpFileReader2.ParseAllFilesFilter = TextBoxParseAllFilesFilter.Text
            ' List index 0 maps to PostParseOptions value 1. With no selection the cast yields 0.
            tmpFileReader2.ParseAllFilesPostParseOptions = CType(ListBoxPostParseOptions.SelectedIndex + 1, clsFileReader.PostParseOptions)
            tmpFileReader2.ParseAllFilesRedirFolderName = TextBoxParseAllFilesRedirFolderName.Text
            tmpFileReader2.ParseAllFilesInDirectoryOverwrite = CheckBoxPostParseOverWrite.Checked

            tmpFileReader2.ProfilesInBatchFile = Join(TextBoxProfilesInBatchFile.Lines, vbCrLf)
            tmpFileReader2.InsertionPoints = Join(TextBoxInsertionPoints.Lines, vbCrLf)

            tmpFileReader2.WordDelimiterRegex = CheckBoxWordDelimiterRegex.Checked
            tmpFileReader2.EndOfDataRegex = CheckBoxEndOfDataRegex.Checked
            tmpFileReader2.TextFilterRegex = CheckBoxTextFilterRegex.Checked

            tmpFileReader2.ExcelAppend = CheckBoxExcelAppend.Checked

            tmpFileReader2.WriteToExcelFile = CheckBoxOutputToExcel.Checked
            tmpFileReader2.WorkbookName = TextBoxWorkbookName.Text
            tmpFileReader2.WorksheetName = TextBoxWorksheetName.Text
            tmpFileReader2.ArrayTopLeft = TextBoxArrayTopLeft.Text

            tmpFileReader2.WriteToDataBaseFile = CheckBoxOutputToDatabase.Checked
            tmpFileReader2.AlterTable = CheckBoxAlterTable.Checked
            tmpFileReader2.OutputDatabaseName = TextBoxDatabaseName.Text
            tmpFileReader2.TableName = TextBoxTableName.Text
            tmpFileReader2.DatabaseAppend = CheckBoxDatabaseAppend.Checked
            tmpFileReader2.EndOfDataBlankLine = CheckBoxEndOfDataBlankLine.Checked
            tmpFileReader2.MatchWhole = CheckBoxMatchWhole.Checked
            tmpFileReader2.MergeTablesInOne = CheckBoxMergeTablesInOne.Checked
            tmpFileReader2.TextFilterMatchCase = CheckBoxTextFilterMatchCase.Checked
            tmpFileReader2.ScheduleOn = CheckBoxSchedule.Checked

            tmpFileReader2.RunBatch = CheckBoxRunBatch.Checked

            tmpFileReader2.TextFileAppend = CheckBoxTextFileAppend.Checked

            tmpFileReader2.SkipWords = TextBoxSkipWords.Text

            tmpFileReader2.ParseToFile = CheckBoxParseToFile.Checked

            ' Same rule as the save delimiter: non-empty Other text wins, and with nothing
            ' selected the previous ParseToFileDataDelimiter is kept.
            If TextBoxParseToFileDelimiterOther.Text <> "" Then
                'Other delimiter type specified by the user
                tmpFileReader2.ParseToFileDataDelimiter = TextBoxParseToFileDelimiterOther.Text
            ElseIf RadioButtonParseToFileDelimiterTab.Checked Then
                tmpFileReader2.ParseToFileDataDelimiter = vbTab
            ElseIf RadioButtonParseToFileDelimiterSpace.Checked Then
                tmpFileReader2.ParseToFileDataDelimiter = " "
            ElseIf RadioButtonParseToFileDelimiterSemicolon.Checked Then
                tmpFileReader2.ParseToFileDataDelimiter = ";"
            ElseIf RadioButtonParseToFileDelimiterComma.Checked Then
                tmpFileReader2.ParseToFileDataDelimiter = ","
            End If

            tmpFileReader2.ParseToFileFileName = TextBoxParseToFileName.Text
            tmpFileReader2.ParseToFileTableDelimiter = CheckBoxParseToFileTableDelimiter.Checked
            tmpFileReader2.ParseToFileTableDelimiterText = TextBoxParseToFileTableDelimiterText.Text

            tmpFileReader2.RecourrenceOnOff = CheckBoxRecurrenceOnOff.Checked
            tmpFileReader2.RecourrenceHourly = RadioButtonHourly.Checked
            tmpFileReader2.RecourrenceDaily = RadioButtonDaily.Checked
            tmpFileReader2.RecourrenceWeekly = RadioButtonWeekly.Checked
            tmpFileReader2.RecourrenceMonthly = RadioButtonMonthly.Checked
            tmpFileReader2.ScheduleNoEnd = RadioButtonScheduleNoEnd.Checked
            tmpFileReader2.ScheduleEndAfter = RadioButtonScheduleEndAfter.Checked
            tmpFileReader2.ScheduleEndAfterOcc = CInt(Val(TextBoxScheduleEndAfter.Text))

            tmpFileReader2.ReOrderRowElements = TextBoxReorder.Text
            tmpFileReader2.RemoveLeadingAndTrailingSpaces = CheckBoxRemoveLeadingAndTrailingSpaces.Checked

            Dim test As Boolean = tmpFileReader.Equals(tmpFileReader2)

            test = System.Object.ReferenceEquals(tmpFileReader2, tmpFileReader)

            test = (tmpFileReader2 Is tmpFileReader)

            ' The result is True when any setting of the form differs from the loaded one. As in
            ' VB's string comparison, a setting never made (Nothing) equals an empty one.
            For Each Setting As Reflection.PropertyInfo In GetType(clsFileReader).GetProperties()
                If Setting.CanRead And Setting.CanWrite AndAlso Not Object.Equals(If(Setting.GetValue(tmpFileReader2, Nothing), ""), If(Setting.GetValue(tmpFileReader, Nothing), "")) Then
                    Temp = True
                End If
            Next
        Catch myErr As ErrorChecking.MyException
            ' A MyException passes up unchanged. Any other failure is wrapped as code 104, so
            ' callers only ever catch MyException.
            Throw (myErr)
        Catch
            ErrNum = 104
            Dim exc As New ErrorChecking.MyException(ErrNum)
            Throw (exc)
        End Try

        Return Temp

    End Function

    ''' <summary>
    ''' Both paths must name existing files, or FileMode.Open throws. Each file is opened for
    ''' reading only, and both are closed however the comparison ends.
    ''' </summary>
    Private Function CompareFiles(ByVal filePathOne As String, ByVal filePathTwo As String) As Boolean
        Using fs1 As New System.IO.FileStream(filePathOne, IO.FileMode.Open, IO.FileAccess.Read), fs2 As New System.IO.FileStream(filePathTwo, IO.FileMode.Open, IO.FileAccess.Read)

            ' Check the file sizes. If they are not the same, the files 
            ' are not the same.
            If fs1.Length <> fs2.Length Then
                ' Close the file
                fs1.Close()
                fs2.Close()

                ' Return false to indicate files are different
                Return False
            End If

            Dim file1byte As Integer
            Dim file2byte As Integer
            Dim Temp As Boolean

            Temp = True

            ' Read and compare a byte from each file until either a
            ' non-matching set of bytes is found or until the end of
            ' file1 is reached.
            Do
                ' Read one byte from each file.
                file1byte = fs1.ReadByte()
                file2byte = fs2.ReadByte()
                ' ReadByte returns -1 at end of file. Because the lengths are equal, both streams
                ' reach -1 on the same read: two 3-byte files take 4 reads each, the last pair both
                ' -1.
                If file1byte <> file2byte Then
                    Temp = False
                    Exit Do
                End If
            Loop Until file1byte = -1


            ' Close the files.
            fs1.Close()
            fs2.Close()

            ' Return the result of the comparison.

            Return Temp
        End Using

    End Function
#End Region

End Class
