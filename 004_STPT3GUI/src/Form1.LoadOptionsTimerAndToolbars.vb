' Loads saved options and the registration status when the form opens, and handles the toolbar
' buttons, check boxes and dialogs of the parsing-parameters, execution-control and viewer tabs.
' On load the form runs AnchorControls and then ReadingOptions, which reads key=value lines from
' OptionsFile and an optional serialized font, before it is switched to its in-use state. Check
' box handlers set FormHasChanged and enable or disable groups of dependent controls, while the
' font and page-setup buttons share FontDialog1, PageSetupDialog1 and PrintDocument1. Event
' handlers set ErrNum and call ErrorRoutine, but helpers that other code calls throw MyException
' with their ErrNum so the caller reports it.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports System.Drawing
Imports System.Drawing.SystemIcons
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports STPT_3_Assembly
Imports STPT_3_Assembly.ErrorChecking
Imports Interop.Scripting.StrongNamed
Imports System.Object
Imports System.Net.Mail
Imports System.Management
Imports System.Data.SqlClient
Imports System
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '''''''''' TOOLSTOOLBAR '''''''''
    Private Sub ToolStripButtonRelativeLines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRelativeLines.Click
        Try
            ' GetFirstCharIndexOfCurrentLine finds the first character of the caret's line, and
            ' GetLineFromCharIndex turns it into a zero-based line index, so the +1 makes it
            ' one-based.
            CurrentLineNumber = RichTextBoxFileViewer.GetLineFromCharIndex(RichTextBoxFileViewer.GetFirstCharIndexOfCurrentLine()) + 1
            UpdateRelativeLineNumbers(RichTextBoxRelativeLineNumbers)
            Dim RelativeLine As Integer = CurrentLineNumber - TextFlagLineNumber
            ' Str puts a leading space before positive numbers, so 7 shows as " 7" while -3 shows
            ' as "-3".
            TextBoxShowRelativeLines.Text = Str(RelativeLine)
            TextBoxRelativeLines.Text = Str(RelativeLine)
        Catch ex As MyException
            ' A MyException already carries the ErrNum set where it was thrown, so only other
            ' exceptions are reported as 151.
            ErrorRoutine()
        Catch
            ErrNum = 151
            ErrorRoutine()
        End Try
    End Sub
    ''' <summary>
    ''' Applies saved settings to both the option controls and the matching form fields, so the two
    ''' agree after loading, and then restores the form font if one was saved.
    ''' </summary>
    Private Sub ReadingOptions()
        Dim tt As TextStream = Nothing
        Try
            Dim aa As New FileSystemObject
            Dim holdline As String
            Dim emp(0) As String
            ' With no options file, the current field values are copied into the controls below so
            ' they show the defaults.
            If System.IO.File.Exists(OptionsFile) Then
                tt = aa.OpenTextFile(OptionsFile, IOMode.ForReading, False, Tristate.TristateUseDefault)
                While (Not tt.AtEndOfStream)
                    holdline = tt.ReadLine()
                    If Not InStr(holdline, "FontSize=") Then
                        ' Each line is split on every "=", so "MaxFileSize=500" gives
                        ' ("MaxFileSize", "500"), and "A=b=c" gives three parts of which only "b"
                        ' is used as the value.
                        emp = Split(holdline, "=", -1, CompareMethod.Binary)
                    Else : emp(0) = "FontSize="
                    End If
                    ' Keys must match exactly, including case, and unknown keys are skipped. A
                    ' known key with no "=" has no emp(1), so reading it throws and ends in error
                    ' 152.
                    If emp(0) = "MaxFileSize" Then
                        TextBoxMaxFileSize.Text = emp(1)
                        FileSizeLimitForParsing = emp(1)
                    ElseIf emp(0) = "DisplayResultsInParsedOutputWindow" Then
                        ' CBool accepts "True" or "False" text or a number, and any other value
                        ' throws into the error 152 path.
                        CheckBoxDisplayResultsInParsedOutputWindow.Checked = CBool(emp(1))
                        DisplayResultsInParsedOutputWindow = CBool(emp(1))
                    ElseIf emp(0) = "DisplayResultsInOutputStructureWindow" Then
                        CheckBoxDisplayResultsInOutputStructureWindow.Checked = CBool(emp(1))
                        DisplayResultsInOutputStructureWindow = CBool(emp(1))
                    ElseIf emp(0) = "FileSizeLimitForDisplay" Then
                        TextBoxFileSizeLimitForDisplay.Text = emp(1)
                        FileSizeLimitForDisplay = emp(1)
                    ElseIf emp(0) = "ForegroundColor" Then
                        ' The value is a signed 32-bit ARGB integer, so -16777216 (hex FF000000)
                        ' is opaque black.
                        Me.ForeColor = Color.FromArgb(CInt(emp(1)))
                    ElseIf emp(0) = "BackgroundColor" Then
                        ' The same value is parsed again for the form and for each of the six tab
                        ' pages, so all of them end up with one background colour.
                        Me.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageParsingParameters.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageFileViewer.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageParsedOutput.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageOutputStructure.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageExecutionControl.BackColor = Color.FromArgb(CInt(emp(1)))
                        TabPageOutput.BackColor = Color.FromArgb(CInt(emp(1)))
                    End If
                End While
                tt.Close()
                aa = Nothing
            Else
                ' These assignments run the opposite way to the branch above: the fields keep
                ' their values and the controls are set from them.
                TextBoxMaxFileSize.Text = FileSizeLimitForParsing
                TextBoxFileSizeLimitForDisplay.Text = FileSizeLimitForDisplay
                CheckBoxDisplayResultsInParsedOutputWindow.Checked = DisplayResultsInParsedOutputWindow
                CheckBoxDisplayResultsInOutputStructureWindow.Checked = DisplayResultsInOutputStructureWindow
            End If
            ' PersonalFolder is joined to the file name with no separator added, so it must
            ' already end with one.
            If System.IO.File.Exists(PersonalFolder & "Font.bin") Then
                Using fs As New FileStream(PersonalFolder & "Font.bin", FileMode.Open)
                    Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    ' The file must hold a serialized Font; any other type fails the cast and ends
                    ' as error 152, with the file closed.
                    Dim Fnt As Font = CType(bf.Deserialize(fs), Font)
                    Me.Font = Fnt ' an instance of font class
                    fs.Close()
                End Using
            End If
        Catch ex As MyException
            ' A MyException goes up unchanged, so the caller's ErrorRoutine reports the number set
            ' where it was thrown.
            Throw ex
        Catch
            ' A line that cannot be read ends the reading; the options file is closed first.
            If Not IsNothing(tt) Then tt.Close()
            ErrNum = 152
            Throw New MyException(ErrNum)
        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The registration checks run outside the Try, so a failure here is not turned into error
        ' 153. The first check to succeed sets the status label, and if neither succeeds the label
        ' shows the error text and the key label is left alone.
        If tmpFileReader.checkRegKey("") Then
            lbl_status.Text = "Fully Registered"
            btn_enterRegKey.Enabled = False
            lbl_key.Text = tmpFileReader.getKey()
        ElseIf tmpFileReader.checkDemoKey("NoKeyEntered") Then
            lbl_status.Text = "Demo (" & tmpFileReader.getDemoTimeRemaining() & " days remaining)"
            lbl_key.Text = tmpFileReader.getKey()
        Else
            lbl_status.Text = "Error reading Registration Key"
        End If
        Try
            ' The order matters: if ReadingOptions throws, GUIBeingUsed and MassDisable are
            ' skipped and the error is reported instead.
            AnchorControls()
            ReadingOptions()
            GUIBeingUsed = True
            MassDisable()
            Me.Refresh()
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 153
            ErrorRoutine()
        End Try
    End Sub
    '''''''''' PARSINGPARAMETERSTAB '''''''''
    Private Sub CheckBoxTextFileAppend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTextFileAppend.CheckedChanged
        ' The flag is set before the Try, so the form counts as changed even when copying the
        ' setting fails.
        FormHasChanged = True
        Try
            ' Copies the check box state into tmpFileReader.TextFileAppend, the setting the file
            ' reader uses.
            If CheckBoxTextFileAppend.Checked Then
                tmpFileReader.TextFileAppend = True
            Else
                tmpFileReader.TextFileAppend = False
            End If
        Catch
            ErrNum = 154
            ErrorRoutine()
        End Try
    End Sub
    Private Sub CheckBoxParseToFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxParseToFile.CheckedChanged
        FormHasChanged = True
        Try
            ' The same six file-output controls are switched together, on when output goes to a
            ' file and off otherwise.
            If CheckBoxParseToFile.Checked Then
                TextBoxParseToFileName.Enabled = True
                GroupBoxParseToFileName.Enabled = True
                CheckBoxParseToFileTableDelimiter.Enabled = True
                ButtonSelectParseToFileName.Enabled = True
                ButtonClearParseToFileName.Enabled = True
                TextBoxParseToFileTableDelimiterText.Enabled = True
            Else
                TextBoxParseToFileName.Enabled = False
                GroupBoxParseToFileName.Enabled = False
                CheckBoxParseToFileTableDelimiter.Enabled = False
                ButtonSelectParseToFileName.Enabled = False
                ButtonClearParseToFileName.Enabled = False
                TextBoxParseToFileTableDelimiterText.Enabled = False
            End If
        Catch
            ErrNum = 155
            ErrorRoutine()
        End Try
    End Sub
    Private Sub TextBoxParseToFileDelimiterOther_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxParseToFileDelimiterOther.TextChanged
        FormHasChanged = True
        Try
            ' Any text, even one character such as "|", disables the four standard delimiter
            ' buttons, and clearing the box enables them again. Their checked state is left as it
            ' was.
            If TextBoxParseToFileDelimiterOther.Text <> "" Then
                RadioButtonParseToFileDelimiterComma.Enabled = False
                RadioButtonParseToFileDelimiterSemicolon.Enabled = False
                RadioButtonParseToFileDelimiterSpace.Enabled = False
                RadioButtonParseToFileDelimiterTab.Enabled = False
            Else
                RadioButtonParseToFileDelimiterComma.Enabled = True
                RadioButtonParseToFileDelimiterSemicolon.Enabled = True
                RadioButtonParseToFileDelimiterSpace.Enabled = True
                RadioButtonParseToFileDelimiterTab.Enabled = True
            End If
        Catch
            ErrNum = 156
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ButtonSelectParseToFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectParseToFileName.Click
        Try
            SaveFileDialog1.Filter = "All Files|*.*"
            ' And evaluates both sides, and the text box changes only when the dialog returns OK
            ' with a non-empty name. The filter is set again on every click.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And SaveFileDialog1.FileName.Length > 0 Then
                TextBoxParseToFileName.Text = SaveFileDialog1.FileName
            End If
        Catch
            ErrNum = 157
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ButtonClearParseToFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearParseToFileName.Click
        Try
            ' Only empties the text box, and no other setting is touched here.
            TextBoxParseToFileName.Clear()
        Catch
            ErrNum = 158
            ErrorRoutine()
        End Try
    End Sub

    Private Sub CheckBoxParseToFileTableDelimiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxParseToFileTableDelimiter.CheckedChanged
        FormHasChanged = True
        Try
            ' Toggles only the delimiter text box and leaves the other file-output controls as
            ' they are.
            If CheckBoxParseToFileTableDelimiter.Checked Then
                TextBoxParseToFileTableDelimiterText.Enabled = True
            Else
                TextBoxParseToFileTableDelimiterText.Enabled = False
            End If
        Catch
            ErrNum = 159
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ButtonWordDelimiter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonWordDelimiter.Click
        Try
            ' ShowDialog blocks until Form5 closes, while Form6 below opens without blocking. Both
            ' handlers report failures as error 199.
            Form5.ShowDialog()
        Catch
            ErrNum = 199
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFind.Click
        Try
            Form6.Show()
        Catch
            ErrNum = 199
            ErrorRoutine()
        End Try
    End Sub
    '''''''''' EXECUTIONCONTROLTAB '''''''''
    Private Sub CheckBoxRunBatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRunBatch.CheckedChanged
        FormHasChanged = True
        Try
            ' Seven batch controls follow the check box together: run, the two batch lists, and
            ' the four add and delete buttons.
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
        Catch
            ErrNum = 160
            ErrorRoutine()
        End Try
    End Sub
    Private Sub StartTimer()
        Try
            ' An interval of 1000 ms makes the timer tick once a second while it is enabled.
            Timer1.Interval = 1000
            Timer1.Enabled = True
        Catch
            ErrNum = 161
            ' StartTimer and StopTimer throw instead of calling ErrorRoutine, so the code that
            ' calls them reports the failure.
            Throw New MyException(ErrNum)
        End Try
    End Sub
    Private Sub StopTimer()
        Try
            Timer1.Enabled = False
        Catch
            ErrNum = 162
            Throw New MyException(ErrNum)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the result of a finished run once. ExecutedNumber counts runs, and OldExecutedNumber
    ''' records the last run whose result was shown.
    ''' </summary>
    Private Sub FormTimerProc()
        Try
            ' With ExecutedNumber 3 and OldExecutedNumber 2, the result is shown and the old count
            ' becomes 3, so later ticks do nothing until another run finishes.
            If ExecutedNumber > OldExecutedNumber Then
                ' If the reader reports an error or wrote its output to a file, the old count is
                ' not moved on, so this test passes again on every tick.
                If tmpFileReader.ErrorNumber = 0 And Not tmpFileReader.ParseToFile Then
                    If Not tmpFileReader.ParseAllFilesInDirectoryOption Then
                        DisplayResults(tmpFileReader.Result, tmpFileReader.TableRank)
                        ' When a schedule is checked, the output is shown but the line-number
                        ' columns are not updated.
                        If Not CheckBoxSchedule.Checked Then
                            UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLineNumbersOutput, 0)
                            UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLinesInFile, 1)
                        End If
                    End If
                    PrintExecutionTime(tmpFileReader.Runtime)
                    ' The count is updated last, so an exception in the display calls leaves it
                    ' unchanged, and the same result is tried again on the next tick.
                    OldExecutedNumber = ExecutedNumber
                End If
            End If
        Catch ex As MyException
            Throw ex
        Catch
            ErrNum = 163
            Throw New MyException(ErrNum)
        End Try
    End Sub

    Private Sub CheckBoxRowLabelsON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRowLabelsON.CheckedChanged
        FormHasChanged = True
        Try
            ' Turning row labels off disables all six row-label controls, including the
            ' use-variable check box that the column handler below would otherwise match.
            If CheckBoxRowLabelsON.Checked Then
                CheckBoxRowLabelUseVariable.Enabled = True
                CheckBoxRowLabelsReset.Enabled = True
                TextBoxRowLabelsInitialValue.Enabled = True
                TextBoxRowLabelsResetValue.Enabled = True
                CheckBoxRowLabelRepeat.Enabled = True
                TextBoxRowLabels.Enabled = True
            Else
                CheckBoxRowLabelUseVariable.Enabled = False
                CheckBoxRowLabelsReset.Enabled = False
                TextBoxRowLabelsInitialValue.Enabled = False
                TextBoxRowLabelsResetValue.Enabled = False
                CheckBoxRowLabelRepeat.Enabled = False
                TextBoxRowLabels.Enabled = False
            End If
        Catch
            ErrNum = 164
            ErrorRoutine()
        End Try
    End Sub

    Private Sub CheckBoxColumnLabelUseVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColumnLabelUseVariable.CheckedChanged
        FormHasChanged = True
        Try
            ' Only the four controls that configure the variable are toggled here, and the column
            ' label check box itself stays enabled.
            If CheckBoxColumnLabelUseVariable.Checked Then
                CheckBoxColumnLabelsReset.Enabled = True
                TextBoxColumnLabelsInitialValue.Enabled = True
                TextBoxColumnLabelsResetValue.Enabled = True
                CheckBoxColumnLabelRepeat.Enabled = True
            Else
                CheckBoxColumnLabelsReset.Enabled = False
                TextBoxColumnLabelsInitialValue.Enabled = False
                TextBoxColumnLabelsResetValue.Enabled = False
                CheckBoxColumnLabelRepeat.Enabled = False
            End If
        Catch
            ErrNum = 165
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonOutputRunProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputRunProfile.Click
        Try
            ' Finally enables the execute buttons again on success, on MyException and on any
            ' other failure, so an error does not leave them disabled.
            DisableExecuteButtons()
            RunProfile()
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ' Failures other than MyException during a run are reported as error 1, as in the
            ' structure toolbar handler below.
            ErrNum = 1
            ErrorRoutine()
        Finally
            EnableExecuteButtons()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputStructureRunProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputStructureRunProfile.Click
        Try
            DisableExecuteButtons()
            RunProfile()
        Catch ex As MyException
            ErrorRoutine()
        Catch
            ErrNum = 1
            ErrorRoutine()
        Finally
            EnableExecuteButtons()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputPrint.Click
        Try
            PrintFile = New RichTextBoxEx
            ' PrintFile ends up referring to RichTextBoxOutput itself, and the newly created box
            ' on the line above is replaced.
            PrintFile = RichTextBoxOutput
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Mono's preview leaves its own controller on the document; this is the default.
                PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
                ' Print runs only after the print dialog returns OK, and a cancel prints nothing.
                PrintDocument1.Print()
            End If
        Catch
            ErrNum = 166
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputPrintPreview.Click
        Try
            PrintFile = New RichTextBoxEx
            PrintFile = RichTextBoxOutput
            ' Mono's preview puts its controller on the document only in place of a plain one.
            PrintDocument1.PrintController = New StandardPrintController
            ' The document is printed only if the preview dialog itself returns OK.
            If PrintPreviewDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Catch
            ErrNum = 167
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonOutputFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputFont.Click
        Try
            ' Cancel leaves the font and colour as they are. FontDialog1 is shared by every viewer,
            ' so it opens with the last font picked for any of them.
            If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The dialog's colour and font are both applied, so the output box takes the colour
            ' along with the font.
            RichTextBoxOutput.ForeColor = FontDialog1.Color
            RichTextBoxOutput.Font = FontDialog1.Font
        Catch
            ErrNum = 168
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputStructureFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputStructureFont.Click
        Try
            If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The tree view takes the colour and font from the same shared dialog as the output
            ' box.
            TreeViewOutputStructure.ForeColor = FontDialog1.Color
            TreeViewOutputStructure.Font = FontDialog1.Font
        Catch
            ErrNum = 169
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPageSetup.Click
        Try
            With PageSetupDialog1
                ' The dialog starts from the document's current default page settings, and OK
                ' copies the edited settings back, so a cancel changes nothing.
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            Try
                If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                End If
            Catch ex As System.Exception
                ' Exceptions from the dialog are shown as a message box here and do not reach
                ' ErrorRoutine as error 170.
                MessageBox.Show(ex.Message)
            End Try
        Catch
            ErrNum = 170
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputPageSetup.Click
        Try
            With PageSetupDialog1
                ' Does the same as the tools-toolbar page setup, but an outer failure is reported
                ' as 171.
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            Try
                If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                End If
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        Catch
            ErrNum = 171
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonChangeFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChangeFont.Click
        Try
            ' The file viewer and both line-number boxes get the same font and colour, so all
            ' three keep matching type.
            If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            RichTextBoxFileViewer.ForeColor = FontDialog1.Color
            RichTextBoxFileViewer.Font = FontDialog1.Font
            RichTextBoxLineNumbers.ForeColor = FontDialog1.Color
            RichTextBoxLineNumbers.Font = FontDialog1.Font
            RichTextBoxRelativeLineNumbers.ForeColor = FontDialog1.Color
            RichTextBoxRelativeLineNumbers.Font = FontDialog1.Font
        Catch
            ErrNum = 172
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputDefaultFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputDefaultFont.Click
        Try
            ' Resets to DefaultViewerFont with black text without opening a dialog.
            RichTextBoxOutput.Font = DefaultViewerFont
            RichTextBoxOutput.ForeColor = Color.Black
        Catch
            ErrNum = 173
            ErrorRoutine()
        End Try
    End Sub
    Private Sub ToolStripButtonOutputStructureDefaultFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOutputStructureDefaultFont.Click
        Try
            ' The structure tree is reset the same way, using DefaultViewerFont and black text.
            TreeViewOutputStructure.Font = DefaultViewerFont
            TreeViewOutputStructure.ForeColor = Color.Black
        Catch
            ErrNum = 174
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonDefaultFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDefaultFont.Click
        Try
            ' All three file-viewer boxes are reset together, matching what the change-font
            ' handler sets.
            RichTextBoxFileViewer.Font = DefaultViewerFont
            RichTextBoxFileViewer.ForeColor = Color.Black
            RichTextBoxLineNumbers.Font = DefaultViewerFont
            RichTextBoxLineNumbers.ForeColor = Color.Black
            RichTextBoxRelativeLineNumbers.Font = DefaultViewerFont
            RichTextBoxRelativeLineNumbers.ForeColor = Color.Black
        Catch
            ErrNum = 175
            ErrorRoutine()
        End Try
    End Sub

End Class
