' Options-page and change-tracking code for the main form. Most editable controls raise a handler
' that sets the FormHasChanged dirty flag. The exit button reads that flag before quitting and
' lets SaveChanges cancel the exit through FormChangeCancel. OK copies the options boxes into
' shared settings, Cancel copies those settings back, and Save writes them to OptionsFile and
' Font.bin. Each tab page's Leave handler records its index in prevTab, which the help page's
' Enter handler uses to return to the page the user came from.
Imports System.io
Imports System.IO.StringWriter
Imports System.drawing
Imports System.text
Imports System.Net.Mail
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports STPT_3_Assembly
Imports Scripting = Interop.Scripting.StrongNamed

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private TextModeConst As Short = 1
    Private SelectedProfileToDelete As Integer = -1

    'variables for viewing file
    Private tmpFileReader As New clsFileReader
    Private tmpFileReader2 As New clsFileReader
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this class bind directly to this print
    ''' document's events.
    ''' </summary>
    Private WithEvents document As New System.Drawing.Printing.PrintDocument

    Private DisplayRowNumber As StringBuilder = New StringBuilder
    Private DisplayParsedLinesInFile As StringBuilder = New StringBuilder
    Public Loaded As Boolean = False

    ''' <summary>
    ''' Courier New is fixed-width, so every character takes the same width and text lines up in
    ''' columns.
    ''' </summary>
    Private DefaultViewerFont As New Font("Courier New", 10, FontStyle.Regular, GraphicsUnit.Point)

    ''' <summary>
    ''' Dirty flag, set by most handlers below whenever a control's value changes. The exit button
    ''' reads it to decide whether SaveChanges must run first, and clears it just before the
    ''' application exits.
    ''' </summary>
    Private FormHasChanged As Boolean = False
    ''' <summary>
    ''' Read right after SaveChanges returns. When it is True the exit is abandoned and the flag is
    ''' reset to False, so the next exit attempt is not cancelled by a stale value.
    ''' </summary>
    Private FormChangeCancel As Boolean = False

    ''' <summary>
    ''' Copies the box's state straight into tmpFileReader.MatchWhole, so the reader's setting
    ''' follows the box at once rather than waiting for a save or OK.
    ''' </summary>
    Private Sub CheckBoxMatchWhole_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMatchWhole.CheckedChanged
        FormHasChanged = True
        If CheckBoxMatchWhole.Checked = True Then
            tmpFileReader.MatchWhole = True
        Else
            tmpFileReader.MatchWhole = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the match-whole box: tmpFileReader.WordDelimiterMatchCase is kept equal to
    ''' the check state on every change.
    ''' </summary>
    Private Sub CheckBoxWordDelimiterMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWordDelimiterMatchCase.CheckedChanged
        FormHasChanged = True
        If CheckBoxWordDelimiterMatchCase.Checked = True Then
            tmpFileReader.WordDelimiterMatchCase = True
        Else
            tmpFileReader.WordDelimiterMatchCase = False
        End If
    End Sub

    ''' <summary>
    ''' Any exception that gets out of WritingOptions is dropped here. WritingOptions catches its
    ''' own failures and reports them through ErrorRoutine, so this outer catch only sees errors
    ''' thrown from that reporting.
    ''' </summary>
    Private Sub ButtonSaveOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveOptions.Click
        Try

            WritingOptions()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes six key=value lines to OptionsFile in a fixed order, closes that file, then stores
    ''' the parsing-parameters tab's Font in binary form. The font goes to a separate file because a
    ''' Font cannot be written as one line of text.
    ''' </summary>
    Private Sub WritingOptions()
        Dim oFS As New Scripting.FileSystemObject
        Dim oStream As Scripting.TextStream = Nothing

        Try
            'open or create options file
            If Not File.Exists(OptionsFile) Then
                ' When the file is missing it is created. Overwrite:=True means a file that
                ' appears between the check and this call is replaced rather than raising an
                ' error.
                oStream = oFS.CreateTextFile(OptionsFile, Overwrite:=True)
            Else
                ' ForWriting opens the existing file and replaces its contents from the start, so
                ' lines from an older, longer options file do not survive.
                oStream = oFS.OpenTextFile(OptionsFile, Scripting.IOMode.ForWriting)
            End If

            'write the options to the file
            oStream.WriteLine("FileSizeLimitForDisplay=" & Me.TextBoxFileSizeLimitForDisplay.Text)
            ' Text boxes are written exactly as typed, with no numeric check; only ButtonOK
            ' converts them with CLng.
            oStream.WriteLine("MaxFileSize=" & Me.TextBoxMaxFileSize.Text)
            ' CStr of a Boolean yields "True" or "False", so these two lines read, for example,
            ' DisplayResultsInParsedOutputWindow=True.
            oStream.WriteLine("DisplayResultsInParsedOutputWindow=" & CStr(Me.CheckBoxDisplayResultsInParsedOutputWindow.Checked))
            oStream.WriteLine("DisplayResultsInOutputStructureWindow=" & CStr(Me.CheckBoxDisplayResultsInOutputStructureWindow.Checked))
            ' Colors are stored as signed ARGB integers. For example, opaque black gives
            ' -16777216. Only the parsing-parameters tab's colors are saved, though the color
            ' buttons change every tab page.
            oStream.WriteLine("ForegroundColor=" & Me.TabPageParsingParameters.ForeColor.ToArgb)
            oStream.WriteLine("BackgroundColor=" & Me.TabPageParsingParameters.BackColor.ToArgb)

            ' The text stream must be closed before the method moves on, otherwise the written
            ' lines may not be flushed if the font step throws and control jumps to the catch.
            oStream.Close()
            oFS = Nothing

            ' The path is built by plain concatenation, so PersonalFolder must already end with a
            ' directory separator. FileMode.Create truncates an existing Font.bin or creates a new
            ' one.
            Dim fontstream As FileStream = New FileStream(PersonalFolder + "Font.bin", FileMode.Create)
            Dim formatter As New BinaryFormatter

            ' BinaryFormatter stores the whole Font object: family, size, style and unit. It must
            ' be read back with a matching deserializer to rebuild the same font.
            formatter.Serialize(fontstream, Me.TabPageParsingParameters.Font)
            fontstream.Close()

        Catch eX As Exception
            ' Options that could not be written are reported, not dropped.
            ErrNum = 199 'Not Yet Designed
            ErrorRoutine()
        End Try
    End Sub

    ''' <summary>
    ''' Discards unsaved edits on the options page by reloading the boxes from the shared settings.
    ''' Str gives non-negative numbers a leading space, for example 4096 becomes " 4096". Any
    ''' exception is swallowed, which can leave the boxes only partly reset.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Try

            Me.TextBoxFileSizeLimitForDisplay.Text = Str(FileSizeLimitForDisplay)
            Me.TextBoxMaxFileSize.Text = Str(FileSizeLimitForParsing)
            Me.CheckBoxDisplayResultsInParsedOutputWindow.Checked = DisplayResultsInParsedOutputWindow
            Me.CheckBoxDisplayResultsInOutputStructureWindow.Checked = DisplayResultsInOutputStructureWindow

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Commits the options page to the shared settings in the order shown. CLng rounds half to
    ''' even, so "2.5" becomes 2 and "3.5" becomes 4. If the second conversion fails,
    ''' FileSizeLimitForDisplay has already been updated while the other three settings keep their
    ''' old values.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Try

            FileSizeLimitForDisplay = CLng(Me.TextBoxFileSizeLimitForDisplay.Text)
            FileSizeLimitForParsing = CLng(Me.TextBoxMaxFileSize.Text)
            DisplayResultsInParsedOutputWindow = Me.CheckBoxDisplayResultsInParsedOutputWindow.Checked
            DisplayResultsInOutputStructureWindow = Me.CheckBoxDisplayResultsInOutputStructureWindow.Checked

        Catch
            ' A size that is not a number is reported, not dropped.
            ErrNum = 199 'Not Yet Designed
            ErrorRoutine()
        End Try

    End Sub

    ''' <summary>
    ''' Controls that have no Font of their own take the form's font. The three named controls are
    ''' also set directly so they follow the dialog too. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub ButtonFormFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFormFontSize.Click
        Try
            ' Show the dialog.
            If (FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                Me.Font = FontDialog1.Font
                Me.ListBoxMode.Font = FontDialog1.Font
                Me.ListBoxPostParseOptions.Font = FontDialog1.Font
                Me.ComboBoxDatabaseTypes.Font = FontDialog1.Font

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same approach as the font button, applied to ForeColor: the form plus the same three
    ''' controls, and nothing happens when the dialog is cancelled.
    ''' </summary>
    Private Sub ButtonFormForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFormForeColor.Click
        Try
            ' Show the dialog.
            If (ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Me.ForeColor = ColorDialog1.Color
                Me.ListBoxMode.ForeColor = ColorDialog1.Color
                Me.ListBoxPostParseOptions.ForeColor = ColorDialog1.Color
                Me.ComboBoxDatabaseTypes.ForeColor = ColorDialog1.Color

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen color to each tab page and to the form. Only
    ''' TabPageParsingParameters.BackColor is saved by WritingOptions, so that tab's color is the
    ''' one that is persisted.
    ''' </summary>
    Private Sub FormBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormBackColor.Click
        Try
            ' Show the dialog.
            If (ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Me.TabPageParsingParameters.BackColor = ColorDialog1.Color
                Me.TabPageFileViewer.BackColor = ColorDialog1.Color
                Me.TabPageParsedOutput.BackColor = ColorDialog1.Color
                Me.TabPageOutputStructure.BackColor = ColorDialog1.Color
                Me.TabPageExecutionControl.BackColor = ColorDialog1.Color
                Me.TabPageOutput.BackColor = ColorDialog1.Color
                Me.TabPageAbout.BackColor = ColorDialog1.Color
                Me.TabPageHelp.BackColor = ColorDialog1.Color
                Me.TabPageOptions.BackColor = ColorDialog1.Color
                Me.BackColor = ColorDialog1.Color

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tab pages go back to black text, while the form itself gets Snow. Controls outside the tab
    ''' pages that inherit from the form will therefore show Snow, not black.
    ''' </summary>
    Private Sub ButtonResetForegroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetForegroundColor.Click
        Dim resetColor As Color = color.Black
        Try
            Me.TabPageParsingParameters.ForeColor = resetColor
            Me.TabPageFileViewer.ForeColor = resetColor
            Me.TabPageParsedOutput.ForeColor = resetColor
            Me.TabPageOutputStructure.ForeColor = resetColor
            Me.TabPageExecutionControl.ForeColor = resetColor
            Me.TabPageOutput.ForeColor = resetColor
            Me.TabPageAbout.ForeColor = resetColor
            Me.TabPageHelp.ForeColor = resetColor
            Me.TabPageOptions.ForeColor = resetColor
            Me.ForeColor = Color.Snow

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonResetBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetBackgroundColor.Click
        ' FromName("Control") gives the named system color for control surfaces, so the tab pages
        ' follow the current system theme. The form itself is set to Snow instead.
        Dim resetColor As Color = Color.FromName("Control")
        Try
            Me.TabPageParsingParameters.BackColor = resetColor
            Me.TabPageFileViewer.BackColor = resetColor
            Me.TabPageParsedOutput.BackColor = resetColor
            Me.TabPageOutputStructure.BackColor = resetColor
            Me.TabPageExecutionControl.BackColor = resetColor
            Me.TabPageOutput.BackColor = resetColor
            Me.TabPageAbout.BackColor = resetColor
            Me.TabPageHelp.BackColor = resetColor
            Me.TabPageOptions.BackColor = resetColor
            Me.BackColor = Color.Snow

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonResetFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetFontSize.Click
        ' 8.25-point Microsoft Sans Serif is the standard Windows Forms default, so this undoes
        ' ButtonFormFontSize for the form and the three controls that button sets.
        Dim orgFont As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Try
            Me.Font = orgFont
            Me.ListBoxMode.Font = orgFont
            Me.ListBoxPostParseOptions.Font = orgFont
            Me.ComboBoxDatabaseTypes.Font = orgFont
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When there are unsaved changes, SaveChanges runs first and may set FormChangeCancel to keep
    ''' the program open. If it does, the flag is reset and the method returns without exiting.
    ''' </summary>
    Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
        If FormHasChanged = True Then
            SaveChanges()
            If FormChangeCancel = True Then
                FormChangeCancel = False
                Exit Sub
            End If
        End If

        ' Cleared before Application.Exit, so anything that reads the flag while the application
        ' closes sees no pending changes and does not ask again.
        FormHasChanged = False
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Selecting a post-parse option counts as an edit, so the exit button will offer to save.
    ''' </summary>
    Private Sub ListBoxPostParseOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxPostParseOptions.SelectedIndexChanged
        FormHasChanged = True
    End Sub

    Private Sub btn_enterRegKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_enterRegKey.Click
        ' Show does not block, so the main form stays usable while the key is entered.
        ' BringToFront raises the input form if it was already open behind other windows.
        regKeyInput.Show()
        regKeyInput.BringToFront()
    End Sub

    Private Sub TabPageHelp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageHelp.Enter
        Help.ShowHelp(Me, "STPT_Users Manual.chm")
        ' The help page is never left selected. After opening the help file, this switches back to
        ' the page recorded in prevTab, once the switch to the help page is over: under Mono, a
        ' switch made inside it leaves the page blank. The old page's Leave event fires before
        ' this Enter event, so prevTab already holds the page just left. The help page has no
        ' Leave handler, so prevTab never points back to it.
        BeginInvoke(New MethodInvoker(Sub() OutputStructure.SelectTab(prevTab)))

    End Sub

    ''' <summary>
    ''' Each Leave handler stores its page's position, 0 to 7, in the OutputStructure tab control.
    ''' SelectTab(prevTab) in the help handler depends on these numbers, so moving or adding a page
    ''' means renumbering them.
    ''' </summary>
    Private Sub TabPageParsingParameters_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageParsingParameters.Leave
        prevTab = 0
    End Sub

    Private Sub TabPageFileViewer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageFileViewer.Leave
        prevTab = 1
    End Sub

    Private Sub TabPageParsedOutput_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageParsedOutput.Leave
        prevTab = 2
    End Sub

    Private Sub TabPageOutputStructure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageOutputStructure.Leave
        prevTab = 3
    End Sub

    Private Sub TabPageExecutionControl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageExecutionControl.Leave
        prevTab = 4
    End Sub

    Private Sub TabPageOutput_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageOutput.Leave
        prevTab = 5
    End Sub

    ''' <summary>
    ''' Options stores 6 and About stores 7 because only the page's position in the tab control
    ''' matters, not the order pages are listed in elsewhere in this class.
    ''' </summary>
    Private Sub TabPageOptions_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageOptions.Leave
        prevTab = 6
    End Sub

    Private Sub TabPageAbout_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageAbout.Leave
        prevTab = 7
    End Sub

    ''' <summary>
    ''' Only the entry at index 2 fetches a server list through GetSQLServerNames and enables the
    ''' connection fields. Every other index disables them.
    ''' </summary>
    Private Sub ComboBoxDatabaseTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDatabaseTypes.SelectedIndexChanged
        FormHasChanged = True
        If Me.ComboBoxDatabaseTypes.SelectedIndex = 2 Then
            Dim tmpDataExportUI As New DataExportUI
            Dim tmpDT As DataTable
            tmpDT = tmpDataExportUI.GetSQLServerNames

            Dim i As Integer

            ' The list is filled anew each time this type is chosen.
            Me.ComboBoxServerName.Items.Clear()
            For i = 0 To tmpDT.Rows.Count - 1
                ' Each server's name is taken from the first column of its row.
                Me.ComboBoxServerName.Items.Add(tmpDT.Rows(i).ItemArray(0))
            Next

            ' With no rows, as under Mono, which has no server list, the server is typed in.
            If tmpDT.Rows.Count > 0 Then
                ' Setting SelectedIndex raises ComboBoxServerName_SelectedIndexChanged, which sets
                ' FormHasChanged again. This is harmless because the flag is already True.
                Me.ComboBoxServerName.SelectedIndex = 0
            End If
            ' The server and credential fields are enabled even when the list is empty, so a
            ' server name can still be typed in.
            Me.ComboBoxServerName.Enabled = True
            Me.TextBoxUserName.Enabled = True
            Me.TextBoxSchemaName.Enabled = True
            Me.TextBoxPassword.Enabled = True
            Me.CheckBoxUseIntegratedAuthentication.Enabled = True

        Else
            ' Only Enabled changes, so values typed earlier stay in the boxes and reappear if
            ' index 2 is chosen again.
            Me.ComboBoxServerName.Enabled = False
            Me.TextBoxUserName.Enabled = False
            Me.TextBoxSchemaName.Enabled = False
            Me.TextBoxPassword.Enabled = False
            Me.CheckBoxUseIntegratedAuthentication.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The reset-value box can be edited only while resetting is checked. Unchecking greys it out
    ''' but keeps the value typed into it.
    ''' </summary>
    Private Sub CheckBoxColumnLabelsReset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColumnLabelsReset.CheckedChanged
        FormHasChanged = True
        If Me.CheckBoxColumnLabelsReset.Checked = True Then
            Me.TextBoxColumnLabelsResetValue.Enabled = True
        Else
            Me.TextBoxColumnLabelsResetValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Row counterpart of the column-label reset handler: the row reset-value box is enabled only
    ''' while its check box is checked.
    ''' </summary>
    Private Sub CheckBoxRowLabelsReset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRowLabelsReset.CheckedChanged
        FormHasChanged = True
        If Me.CheckBoxRowLabelsReset.Checked = True Then
            Me.TextBoxRowLabelsResetValue.Enabled = True
        Else
            Me.TextBoxRowLabelsResetValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Like the one-line handlers that follow, this only marks the form as changed. TextChanged
    ''' also fires when Text is set in code, so loading values into the box marks the form dirty
    ''' too.
    ''' </summary>
    Private Sub TextBoxFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFileName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxAbsoluteLineNumbers_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAbsoluteLineNumbers.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxColumnWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumnWidth.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, and also when Checked is set in code,
    ''' so any change to this box sets the flag.
    ''' </summary>
    Private Sub CheckBoxTextFlagRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTextFlagRegex.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxTextFlagMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTextFlagMatchCase.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTextFlag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTextFlag.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTextFlagOccurrence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTextFlagOccurrence.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxStartFlagRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxStartFlagRegex.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxStartFlagMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxStartFlagMatchCase.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxStartFlag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartFlag.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxStartFlagOccurrence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartFlagOccurrence.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxEndFlagRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEndFlagRegex.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxEndFlagMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEndFlagMatchCase.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxEndFlag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndFlag.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxEndFlagOccurrence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndFlagOccurrence.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' Same dirty-marking rule: every edit, even one later undone by hand, leaves the flag True
    ''' until the exit path clears it.
    ''' </summary>
    Private Sub TextBoxRelativeLines_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRelativeLines.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxGetNLines_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGetNLines.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNotes.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxGetNDataPoints_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGetNDataPoints.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxLookNextLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLookNextLine.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxSkipWords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSkipWords.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxReplaceEmptyvaluesWithtext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxReplaceEmptyvaluesWithtext.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxMergeTablesInOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMergeTablesInOne.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxRemoveLeadingAndTrailingSpaces_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRemoveLeadingAndTrailingSpaces.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxEndOfData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndOfData.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxWordDelimiter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWordDelimiter.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxWordDelimiterRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWordDelimiterRegex.CheckedChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' A selection change in this list, including one made in code, marks the form as changed.
    ''' </summary>
    Private Sub ListBoxTypeOfSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxTypeOfSelection.SelectedIndexChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxReorder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxReorder.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxRowFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRowFilter.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxColumnFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumnFilter.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxTextFilterMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTextFilterMatchCase.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxTextFilterRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTextFilterRegex.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTextFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTextFilter.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' Both branches switch the same ten controls together, so the folder, redirect-folder, filter,
    ''' run, post-parse and overwrite controls are usable only while parsing all files is checked.
    ''' </summary>
    Private Sub CheckBoxParseAllFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxParseAllFiles.CheckedChanged
        FormHasChanged = True
        If Me.CheckBoxParseAllFiles.Checked = True Then
            Me.TextBoxParseAllFilesFolderName.Enabled = True
            Me.ButtonParseAllFilesSelectFolder.Enabled = True
            Me.ButtonParseAllFilesClearFolder.Enabled = True

            Me.TextBoxParseAllFilesRedirFolderName.Enabled = True
            Me.ButtonParseAllFilesSelectRedirFolder.Enabled = True
            Me.ButtonParseAllFilesClearRedirFolder.Enabled = True

            Me.TextBoxParseAllFilesFilter.Enabled = True
            Me.ButtonParseAllFilesInFolder.Enabled = True
            ' The post-parse list is enabled only here, and its selection changes mark the form
            ' dirty through ListBoxPostParseOptions_SelectedIndexChanged.
            Me.ListBoxPostParseOptions.Enabled = True

            Me.CheckBoxPostParseOverWrite.Enabled = True

        Else
            Me.TextBoxParseAllFilesFolderName.Enabled = False
            Me.ButtonParseAllFilesSelectFolder.Enabled = False
            Me.ButtonParseAllFilesClearFolder.Enabled = False

            Me.TextBoxParseAllFilesRedirFolderName.Enabled = False
            Me.ButtonParseAllFilesSelectRedirFolder.Enabled = False
            Me.ButtonParseAllFilesClearRedirFolder.Enabled = False

            Me.TextBoxParseAllFilesFilter.Enabled = False
            Me.ButtonParseAllFilesInFolder.Enabled = False
            Me.ListBoxPostParseOptions.Enabled = False

            Me.CheckBoxPostParseOverWrite.Enabled = False


        End If

    End Sub

    ''' <summary>
    ''' Folder name edits count as changes whether typed or filled in by the select and clear
    ''' buttons.
    ''' </summary>
    Private Sub TextBoxParseAllFilesFolderName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseAllFilesFolderName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxParseAllFilesRedirFolderName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseAllFilesRedirFolderName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxParseAllFilesFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseAllFilesFilter.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxPostParseOverWrite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPostParseOverWrite.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxProfilesInBatchFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxProfilesInBatchFile.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxInsertionPoints_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxInsertionPoints.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' A disabled group box also disables the controls inside it, so the range-of-recurrence
    ''' settings cannot be used while recurrence is off.
    ''' </summary>
    Private Sub CheckBoxRecurrenceOnOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRecurrenceOnOff.CheckedChanged
        FormHasChanged = True
        If Me.CheckBoxRecurrenceOnOff.Checked = True Then
            Me.GroupBoxRangeofRecurrence.Enabled = True
        Else
            Me.GroupBoxRangeofRecurrence.Enabled = False

        End If

        ' Re-syncs the end-after count box with its radio button each time recurrence is toggled,
        ' using the same rule as RadioButtonScheduleEndAfter_CheckedChanged.
        If Me.RadioButtonScheduleEndAfter.Checked = True Then
            Me.TextBoxScheduleEndAfter.Enabled = True
        Else
            Me.TextBoxScheduleEndAfter.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Within a group, checking one radio button unchecks another, and both raise CheckedChanged,
    ''' so one click sets the flag twice. This is harmless.
    ''' </summary>
    Private Sub RadioButtonHourly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonHourly.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDaily.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonWeekly.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMonthly.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonScheduleNoEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonScheduleNoEnd.CheckedChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' The count box is editable only while end-after is the chosen option. Choosing no end greys
    ''' it out but keeps its value.
    ''' </summary>
    Private Sub RadioButtonScheduleEndAfter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonScheduleEndAfter.CheckedChanged
        FormHasChanged = True
        If Me.RadioButtonScheduleEndAfter.Checked = True Then
            Me.TextBoxScheduleEndAfter.Enabled = True
        Else
            Me.TextBoxScheduleEndAfter.Enabled = False
        End If
    End Sub

    Private Sub TextBoxScheduleEndAfter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxScheduleEndAfter.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTextFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTextFileName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxtableFileStartFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxtableFileStartFrom.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTableFileIncrement_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTableFileIncrement.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' One of four save-data delimiter choices. Each of the four marks the form dirty in the same
    ''' way.
    ''' </summary>
    Private Sub RadioButtonSaveDataDelimiterTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSaveDataDelimiterTab.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonSaveDataDelimiterSpace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSaveDataDelimiterSpace.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonSaveDataDelimiterSemicolon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSaveDataDelimiterSemicolon.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonSaveDataDelimiterComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSaveDataDelimiterComma.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxDataFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDataFileName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxParseToFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseToFileName.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' One of four parse-to-file delimiter choices, handled in the same way as the save-data
    ''' delimiter buttons above.
    ''' </summary>
    Private Sub RadioButtonParseToFileDelimiterTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonParseToFileDelimiterTab.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonParseToFileDelimiterSpace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonParseToFileDelimiterSpace.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonParseToFileDelimiterSemicolon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonParseToFileDelimiterSemicolon.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub RadioButtonParseToFileDelimiterComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonParseToFileDelimiterComma.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxParseToFileTableDelimiterText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseToFileTableDelimiterText.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' Row-label settings below each mark the form dirty. Only the reset-value box is enabled or
    ''' disabled, by CheckBoxRowLabelsReset.
    ''' </summary>
    Private Sub TextBoxRowLabels_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRowLabels.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxRowLabelRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRowLabelRepeat.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxRowLabelsInitialValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRowLabelsInitialValue.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxRowLabelsResetValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRowLabelsResetValue.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' Column-label settings follow the same pattern as the row-label ones, with
    ''' CheckBoxColumnLabelsReset controlling the reset-value box.
    ''' </summary>
    Private Sub TextBoxColumnLabels_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumnLabels.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxColumnLabelRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColumnLabelRepeat.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxColumnLabelsInitialValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumnLabelsInitialValue.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxColumnLabelsResetValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumnLabelsResetValue.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxWorkbookName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWorkbookName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxWorksheetName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWorksheetName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxArrayTopLeft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxArrayTopLeft.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' The database name and table settings that follow mark the form dirty no matter which
    ''' database type is selected.
    ''' </summary>
    Private Sub TextBoxDatabaseName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDatabaseName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxTableName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTableName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxAlterTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAlterTable.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxDatabaseAppend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAppend.CheckedChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxCreateTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCreateTable.CheckedChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' This also fires when the server list is refilled and index 0 is selected in code.
    ''' </summary>
    Private Sub ComboBoxServerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxServerName.SelectedIndexChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxUserName.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub TextBoxSchemaName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSchemaName.TextChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' A password edit counts as a change like any other field, so the exit button will offer to
    ''' save.
    ''' </summary>
    Private Sub TextBoxPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPassword.TextChanged
        FormHasChanged = True
    End Sub

    Private Sub CheckBoxUseIntegratedAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseIntegratedAuthentication.CheckedChanged
        FormHasChanged = True
    End Sub

    ''' <summary>
    ''' Field initializers, including tmpFileReader, run before this body. Handlers fired while
    ''' InitializeComponent sets the initial control values therefore already find the reader
    ''' created, and those same handlers can leave FormHasChanged True once construction ends.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
