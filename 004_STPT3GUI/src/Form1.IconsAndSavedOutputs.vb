' Gives the main form its toolbar images and resize anchoring, saves the parsed-output text box to
' a file, and handles several check boxes that mark the form as changed. DefineIcons and
' AnchorControls take no input and change only control properties, so both are meant to run once
' while the form is set up. AnchorControls must run while the form is still at its designed size,
' because it records that size as the minimum. The two save routines share SaveFileDialog1 and
' report failures through ErrNum and ErrorRoutine. The end-of-data check box handlers copy their
' Checked state into the matching properties of tmpFileReader.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports STPT_3_Assembly

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every toolbar image from fixed files under one icon folder on the local disk. There is
    ''' no Try block, so a missing or unreadable file raises an exception in the caller.
    ''' </summary>
    Private Sub DefineIcons()
        'Specify icons
        Me.Icon = New Icon("C:\Test\Icons\sti.ico") ' set icon for GUI
        ' Bitmap.FromFile is the inherited Image.FromFile, so it returns a plain Image. The file
        ' stays open for as long as that image is in use.
        ToolStripButtonNewDatabase.Image = Bitmap.FromFile("C:\Test\Icons\new_database.ico")
        ToolStripButtonOpenDatabase.Image = Bitmap.FromFile("C:\Test\Icons\load_database.ico")
        ToolStripButtonProfileNew.Image = Bitmap.FromFile("C:\Test\Icons\New Profile.ico")
        ToolStripButtonProfileAdd.Image = Bitmap.FromFile("C:\Test\Icons\add_new.ico")
        ToolStripButtonProfileDelete.Image = Bitmap.FromFile("C:\Test\Icons\delete_profile.ico")
        ToolStripButtonProfileUpdate.Image = Bitmap.FromFile("C:\Test\Icons\update.ico")
        ToolStripButtonProfileFirst.Image = Bitmap.FromFile("C:\Test\Icons\to_first_ver3.ico")
        ToolStripButtonProfilePrevious.Image = Bitmap.FromFile("C:\Test\Icons\previous_ver3.ico")
        ToolStripButtonProfileNext.Image = Bitmap.FromFile("C:\Test\Icons\next_ver3.ico")
        ToolStripButtonProfileLast.Image = Bitmap.FromFile("C:\Test\Icons\to_last_ver3.ico")
        ToolStripButtonLoadParsedData.Image = Bitmap.FromFile("C:\Test\Icons\load.ico")
        ToolStripButtonMainRunProfile.Image = Bitmap.FromFile("C:\Test\Icons\Parse_VER2.ico")
        ToolStripButtonOpenFile.Image = Bitmap.FromFile("C:\Test\Icons\open_folderver3.ico")
        ToolStripButtonTextFlag.Image = Bitmap.FromFile("C:\Test\Icons\flag_end3.ico")
        ToolStripButtonStartFlag.Image = Bitmap.FromFile("C:\Test\Icons\flag_end5.ico")
        ToolStripButtonEndFlag.Image = Bitmap.FromFile("C:\Test\Icons\flag_end1.ico")
        ToolStripButtonEndOfData.Image = Bitmap.FromFile("C:\Test\Icons\flag_end2.ico")
        ToolStripButtonDelimiters.Image = Bitmap.FromFile("C:\Test\Icons\delimeter_ver3.ico")
        ToolStripButtonRelativeLines.Image = Bitmap.FromFile("C:\Test\Icons\relative_lines.ico")
        ToolStripButtonFind.Image = Bitmap.FromFile("C:\Test\Icons\find.ico")
        ToolStripButtonGoto.Image = Bitmap.FromFile("C:\Test\Icons\Go_to.ico")
        ToolStripButtonPageSetup.Image = Bitmap.FromFile("C:\Test\Icons\Page Setup.ico")
        ToolStripButtonPrint.Image = Bitmap.FromFile("C:\Test\Icons\Print.ico")
        ToolStripButtonPrintPreview.Image = Bitmap.FromFile("C:\Test\Icons\Print Preview.ico")
        ToolStripButtonChangeFont.Image = Bitmap.FromFile("C:\Test\Icons\Change Font.ico")
        ToolStripButtonDefaultFont.Image = Bitmap.FromFile("C:\Test\Icons\Default Font.ico")
        ' Several buttons on different tabs name the same file, such as the run, font and print
        ' icons. Each FromFile call still loads its own separate Image object.
        ToolStripButtonRunProfile.Image = Bitmap.FromFile("C:\Test\Icons\Parse_VER2.ico")
        ToolStripButtonOutputPageSetup.Image = Bitmap.FromFile("C:\Test\Icons\Page Setup.ico")
        ToolStripButtonOutputPrint.Image = Bitmap.FromFile("C:\Test\Icons\Print.ico")
        ToolStripButtonOutputPrintPreview.Image = Bitmap.FromFile("C:\Test\Icons\Print Preview.ico")
        ToolStripButtonOutputFont.Image = Bitmap.FromFile("C:\Test\Icons\Change Font.ico")
        ToolStripButtonOutputDefaultFont.Image = Bitmap.FromFile("C:\Test\Icons\Default Font.ico")
        ToolStripButtonOutputFileSaveAs.Image = Bitmap.FromFile("C:\Test\Icons\save.ico")
        ToolStripButtonOutputRunProfile.Image = Bitmap.FromFile("C:\Test\Icons\Parse_VER2.ico")
        ToolStripButtonOutputStructureFont.Image = Bitmap.FromFile("C:\Test\Icons\Change Font.ico")
        ToolStripButtonOutputStructureDefaultFont.Image = Bitmap.FromFile("C:\Test\Icons\Default Font.ico")
        ToolStripButtonOutputStructureFileSaveAs.Image = Bitmap.FromFile("C:\Test\Icons\save.ico")
        ToolStripButtonOutputStructureRunProfile.Image = Bitmap.FromFile("C:\Test\Icons\Parse_VER2.ico")
    End Sub

    ''' <summary>
    ''' Sets the Anchor of each control so that it follows the form's edges when the form is
    ''' resized. Top with Bottom stretches a control vertically, and Left with Right stretches it
    ''' horizontally. A control anchored on one side only keeps its distance to that side and moves
    ''' with it. The current form size becomes MinimumSize, so calling this after a resize would
    ''' lock in the wrong minimum.
    ''' </summary>
    Private Sub AnchorControls()
        'Anchor Output Structure Tree View To Main Form
        OutputStructure.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        'Set minimum size of form
        Me.MinimumSize = New Size(Me.Size.Width, Me.Size.Height)
        'Anchor the Parse Tab
        LabelAbsoluteLineNumbers.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        ' Anchored to Top and Left only, so these keep their size and position when the form
        ' grows.
        TextBoxAbsoluteLineNumbers.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        CheckBoxAbsoluteLineNumbers.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        LabelDatabase.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxDatabase.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        ' With Top and Right alone, a control keeps its size and stays a fixed distance from the
        ' right edge. Widening the form by 100 pixels moves it 100 pixels to the right.
        LabelProfileScroll.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ComboBoxProfile.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxColumnWidth.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        LabelColumnWidth.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ListBoxMode.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelMode.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelFileName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxFileName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonFileName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonViewFile.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelExecutionTimeMain.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxExecutionTimeMain.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ' All four anchors: widening the form by 100 pixels makes this group box and its text box
        ' 100 pixels wider as well.
        GroupBoxDelimiters.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxWordDelimiter.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        CheckBoxTabDelimited.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        CheckBoxCommaDelimited.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        CheckBoxKeepConsecutiveDelimiters.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        CheckBoxSpaceDelimited.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        CheckBoxSemicolonDelimited.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        ' Without Right, this group box and the end-of-data box grow only in height. The filter
        ' group beside it takes up the extra width.
        GroupBoxAdditionalParameters.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxEndOfData.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxNotes.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        GroupBoxFilter.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxTextFilter.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxReorder.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxRowFilter.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxColumnFilter.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        'Anchor the Viewer Tab
        RichTextBoxLineNumbers.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        ' The viewer sits between a left-anchored line-number column and a right-anchored
        ' relative-line column. Only the viewer stretches across, so the two side columns keep
        ' their widths and stay at the edges.
        RichTextBoxFileViewer.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        RichTextBoxRelativeLineNumbers.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        TextBoxShowRelativeLines.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        ' Anchored to Bottom and not Top, so these labels keep their height and follow the bottom
        ' edge down as the form gets taller.
        LabelViewerLineNumber.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelViewerRelativeLines.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        TextBoxExecutionTimeViewer.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelExecutionTimeViewer.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        'Anchor the parsed output tab
        RichTextBoxLineNumbersOutput.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        RichTextBoxOutput.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        RichTextBoxLinesInFile.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        LabelRowNumber.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelExecutionTimeParsedOutput.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxExecutionTimeParsedOutput.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelOutputLineNumberInFile.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        'Anchor the output structure tab
        TreeViewOutputStructure.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        LabelExecutionTimeOutputStructure.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxExecutionTimeOutputStructure.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        'Anchor the parse all files in folder tab
        GroupBoxParseAllFilesInDirectory.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        ' The post-parse options group and the folder buttons follow the right edge. The
        ' folder-name text boxes stretch to fill the width freed between them.
        GroupBoxPostParseOptions.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonParseAllFilesInFolder.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxParseAllFilesFilter.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxParseAllFilesFolderName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxParseAllFilesRedirFolderName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        ButtonParseAllFilesSelectFolder.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonParseAllFilesSelectRedirFolder.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonParseAllFilesClearFolder.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonParseAllFilesClearRedirFolder.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        'Anchor the batch process tab
        GroupBoxBatchProcess.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        ' Database profiles stay on the left and insertion points on the right. The batch-file
        ' list between them takes all the extra width.
        TextBoxProfilesInDatabase.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxProfilesInBatchFile.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxInsertionPoints.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        CheckBoxRunBatch.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        ButtonRunBatch.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
        GroupBoxSchedule.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        TextBoxStartTimes.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
        ' The repeat and recurrence groups and the calendar buttons are anchored to Bottom and
        ' Right. They stay in the lower-right corner while the start-times box above them
        ' stretches in height.
        GroupBoxScheduleRepeat.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        GroupBoxRangeofRecurrence.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        ButtonCalendar.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        ButtonClearStartTimes.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        'Anchor the update database tab
        'Anchor the input table GroupBox
        GroupBoxRowLabels.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        ' The label text box stretches in height. The check boxes and value fields under it keep
        ' to the bottom edge, so they stay below the text box as it grows.
        TextBoxRowLabels.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxRowLabelsON.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxRowLabelUseVariable.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxRowLabelRepeat.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxRowLabelsReset.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxRowLabelsInitialValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxRowLabelsResetValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelRowLabelsInitialValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelRowLabelsResetValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        ' The column-label group is anchored like the row-label group, with its text box
        ' stretching in height and its options pinned to the bottom-left.
        GroupBoxColumnLabels.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxColumnLabels.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxColumnLabelsON.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxColumnLabelUseVariable.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxColumnLabelRepeat.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        CheckBoxColumnLabelsReset.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxColumnLabelsInitialValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        TextBoxColumnLabelsResetValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelColumnLabelsInitialValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        LabelColumnLabelsResetValue.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left)
        'Anchor the output data to Excel GroupBox
        GroupBoxExcel.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        ' The workbook and worksheet name boxes stretch across, while their labels, buttons and
        ' check boxes follow the right edge.
        TextBoxWorkbookName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxWorksheetName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        LabelWorksheetName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        LabelStartPoint.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ' The top-left cell box follows the right edge. CheckBoxExcelAppend_CheckedChanged below
        ' enables or disables it.
        TextBoxArrayTopLeft.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        CheckBoxExcelAppend.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonBrowseExcelFileName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonClearExcelFileName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        CheckBoxOutputToExcel.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        'Anchor the Database GroupBox
        GroupBoxDatabase.Anchor = (AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        ' In the database group, the browse and clear buttons and the option check boxes follow
        ' the right edge. The database and table name boxes stretch between the edges.
        ButtonBrowseDatabaseName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        ButtonClearDatabaseName.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        CheckBoxOutputToDatabase.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        TextBoxDatabaseName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        TextBoxTableName.Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        CheckBoxAlterTable.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        CheckBoxDatabaseAppend.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
    End Sub

    ''' <summary>
    ''' The top-left cell box is editable only while append is off. Its Enabled state is always the
    ''' opposite of CheckBoxExcelAppend.Checked.
    ''' </summary>
    Private Sub CheckBoxExcelAppend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxExcelAppend.CheckedChanged
        ' Set on every toggle, checking or unchecking. CheckedChanged also fires when code sets
        ' Checked, so filling in the form from code raises this flag too.
        FormHasChanged = True

        'Disable the top left cell if the append is checked
        If CheckBoxExcelAppend.Checked = True Then
            ' Disabling the box does not clear its text, so the old value is still there when
            ' append is turned off again.
            TextBoxArrayTopLeft.Enabled = False
        Else
            TextBoxArrayTopLeft.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Asks for a file name and writes the contents of RichTextBoxOutput in the format the user
    ''' picks from the dialog's file-type list. If the dialog is cancelled, nothing is written.
    ''' </summary>
    Private Sub SaveParsedOutput()

        ' ErrorChecking.MyException must be caught before Exception. Catch clauses are tested in
        ' order, and the general clause would otherwise catch it first.
        Try
            Dim strFilename As String

            ' Setting
            With SaveFileDialog1
                ' Every dialog property is set again here because SaveFileDialog1 is shared with
                ' SaveOutputStructure. Otherwise the filter and name from the last use would carry
                ' over. DefaultExt is added when the user types a name without an extension.
                .DefaultExt = "txt"
                .FileName = ""
                ' Three file types, and the position of each one sets the FilterIndex that the
                ' Select Case below tests.
                .Filter = "Plain text (*.txt)|*.txt|Rich-Text Format (RTF)|*.rtf|Unicode Plain Text|*.utx"
                ' FilterIndex counts from 1, so 1 preselects plain text.
                .FilterIndex = 1
                .OverwritePrompt = True
                .Title = "Save Window Contents As"
            End With

            ' Display
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And SaveFileDialog1.FileName.Length > 0 Then
                strFilename = SaveFileDialog1.FileName
                ' FilterIndex holds the file type in effect when the dialog closed. For example,
                ' choosing "Unicode Plain Text" gives index 3, which reaches Case Else and saves
                ' as UnicodePlainText.
                Select Case SaveFileDialog1.FilterIndex
                    Case 1
                        RichTextBoxOutput.SaveFile(strFilename, RichTextBoxStreamType.PlainText)
                    Case 2
                        RichTextBoxOutput.SaveFile(strFilename, RichTextBoxStreamType.RichText)
                    ' Any index other than 1 or 2 lands here. With three filters, that can only be
                    ' index 3.
                    Case Else
                        RichTextBoxOutput.SaveFile(strFilename, RichTextBoxStreamType.UnicodePlainText)
                End Select
            End If
        Catch myException As ErrorChecking.MyException
            ' ErrNum is left as it is here, so ErrorRoutine sees whatever value was set before the
            ' exception was thrown.
            ErrorRoutine()
        Catch ex As Exception
            ' Any other exception is first given the general code 99, so ErrorRoutine does not use
            ' a stale ErrNum.
            ErrNum = 99
            ErrorRoutine()
        End Try

    End Sub

    ''' <summary>
    ''' Toolbar entry point for saving the parsed output. The work is done in SaveParsedOutput.
    ''' </summary>
    Private Sub ToolStripButtonOutputFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputFileSaveAs.Click
        SaveParsedOutput()
    End Sub

    ''' <summary>
    ''' Toolbar entry point on the output-structure tab. It calls SaveOutputStructure.
    ''' </summary>
    Private Sub ToolStripButtonOutputStructureFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputStructureFileSaveAs.Click
        SaveOutputStructure()
    End Sub

    ''' <summary>
    ''' Works like SaveParsedOutput, with the same shared dialog, cancel check and error routing,
    ''' but offers only RTF. It writes RichTextBoxOutput's content as rich text.
    ''' </summary>
    Private Sub SaveOutputStructure()

        Try
            Dim strFilename As String

            ' Setting
            With SaveFileDialog1
                .DefaultExt = "rtf"
                .FileName = ""
                ' With only one filter, FilterIndex is always 1, so there is no format choice to
                ' branch on.
                .Filter = "Rich-Text Format (RTF)|*.rtf"
                .FilterIndex = 1
                .OverwritePrompt = True
                .Title = "Save Window Contents As"
            End With

            ' Display
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And SaveFileDialog1.FileName.Length > 0 Then
                ' The name has passed the same length check as in SaveParsedOutput before it is
                ' used.
                strFilename = SaveFileDialog1.FileName
                ' SaveFile creates or replaces the file. The user has already confirmed any
                ' overwrite through OverwritePrompt.
                RichTextBoxOutput.SaveFile(strFilename, RichTextBoxStreamType.RichText)
            End If

        Catch myException As ErrorChecking.MyException
            ' As in SaveParsedOutput, this keeps ErrNum as it was set before the throw.
            ErrorRoutine()
        Catch ex As Exception
            ' Gives unexpected failures the same general code, 99, used by SaveParsedOutput.
            ErrNum = 99
            ErrorRoutine()
        End Try

    End Sub

    ''' <summary>
    ''' Turns all column-label settings on or off as a group to follow the master check box.
    ''' Disabled controls keep their values, so turning the option back on brings back the earlier
    ''' settings.
    ''' </summary>
    Private Sub CheckBoxColumnLabelsON_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColumnLabelsON.CheckedChanged
        FormHasChanged = True

        Try
            ' The Checked state decides in one place whether each dependent control is usable. The
            ' two branches must name the same set of controls, or a control would be left out of
            ' step.
            If CheckBoxColumnLabelsON.Checked = True Then
                CheckBoxColumnLabelUseVariable.Enabled = True
                CheckBoxColumnLabelUseVariable.Enabled = True
                CheckBoxColumnLabelsReset.Enabled = True
                TextBoxColumnLabelsInitialValue.Enabled = True
                TextBoxColumnLabelsResetValue.Enabled = True
                CheckBoxColumnLabelRepeat.Enabled = True
                TextBoxColumnLabels.Enabled = True
            Else
                ' Same controls as the branch above, each set to False.
                CheckBoxColumnLabelUseVariable.Enabled = False
                CheckBoxColumnLabelUseVariable.Enabled = False
                CheckBoxColumnLabelsReset.Enabled = False
                TextBoxColumnLabelsInitialValue.Enabled = False
                TextBoxColumnLabelsResetValue.Enabled = False
                CheckBoxColumnLabelRepeat.Enabled = False
                TextBoxColumnLabels.Enabled = False
            End If
        Catch ex As Exception
            ' This handler uses its own ErrNum value, 232, which sets it apart from the save
            ' routines' 99.
            ErrNum = 232
            ErrorRoutine()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the blank-line end-of-data choice into tmpFileReader so the reader stays in step with
    ''' the check box. tmpFileReader must already refer to an object whenever this event can fire.
    ''' </summary>
    Private Sub CheckBoxEndOfDataBlankLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEndOfDataBlankLine.CheckedChanged
        FormHasChanged = True
        ' The If/Else gives the same result as assigning Checked directly to EndOfDataBlankLine.
        If CheckBoxEndOfDataBlankLine.Checked = True Then
            tmpFileReader.EndOfDataBlankLine = True
        Else
            tmpFileReader.EndOfDataBlankLine = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps tmpFileReader.EndOfDataRegex in step with its check box and marks the form as changed.
    ''' </summary>
    Private Sub CheckBoxEndOfDataRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEndOfDataRegex.CheckedChanged
        FormHasChanged = True
        ' Both branches write the property, so it matches Checked after every toggle.
        If CheckBoxEndOfDataRegex.Checked = True Then
            tmpFileReader.EndOfDataRegex = True
        Else
            tmpFileReader.EndOfDataRegex = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps tmpFileReader.EndOfDataMatchCase in step with its check box and marks the form as
    ''' changed.
    ''' </summary>
    Private Sub CheckBoxEndOfDataMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEndOfDataMatchCase.CheckedChanged
        FormHasChanged = True
        ' As with the other end-of-data options, the property ends up equal to the check box's
        ' Checked value.
        If CheckBoxEndOfDataMatchCase.Checked = True Then
            tmpFileReader.EndOfDataMatchCase = True
        Else
            tmpFileReader.EndOfDataMatchCase = False
        End If
    End Sub

End Class
