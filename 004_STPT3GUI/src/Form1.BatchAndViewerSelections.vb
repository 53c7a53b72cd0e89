Imports STPT_3_Assembly
Imports STPT_3_Assembly.ErrorChecking
Imports STPT_3_Assembly.ModuleCommon
Imports STPT_3_Assembly.FileViewLocations
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " BATCH TAB CODE "

    Private Sub ButtonClearStartTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearStartTimes.Click
        Try
            TextBoxStartTimes.Clear()
        Catch
            ' The handler's own number goes into the shared ErrNum before ErrorRoutine runs, so
            ' the error report names the handler that failed.
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonClearStartTimes_Click
            ErrorRoutine()
        End Try

    End Sub

    Private Sub ButtonPutAllProfilesInBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPutAllProfilesInBatch.Click
        Try
            ' In Visual Basic a String compared with "" is also equal when it is Nothing, so both
            ' a fresh reader and one cleared by ButtonDeleteAllProfilesFromBatch_Click take this
            ' branch.
            If tmpFileReader.ProfilesInBatchFile = "" Then
                tmpFileReader.ProfilesInBatchFile = Join(TextBoxProfilesInDatabase.Lines, vbCrLf)
            Else
                ' The CRLF goes in only between the old and the new part, so the list never starts
                ' with an empty line.
                tmpFileReader.ProfilesInBatchFile = tmpFileReader.ProfilesInBatchFile & vbCrLf & ReturnSingleLineRTB(TextBoxProfilesInDatabase.Text)
            End If
            ' A separator is added only when the box already holds points, so each "0,0" below
            ' lands on its own line.
            If TextBoxInsertionPoints.Text <> "" Then TextBoxInsertionPoints.AppendText(vbCrLf)
            ' Each profile in the reader's ListProfiles gets one default "0,0" insertion point.
            ' The last one gets no trailing CRLF. Example: three profiles append "0,0" CRLF "0,0"
            ' CRLF "0,0".
            For i As Integer = 0 To UBound(tmpFileReader.ListProfiles)
                If i <> UBound(tmpFileReader.ListProfiles) Then
                    TextBoxInsertionPoints.AppendText("0,0" & vbCrLf)
                Else
                    TextBoxInsertionPoints.AppendText("0,0")
                End If
                ' `= Nothing` on a String is true for both Nothing and "", so the first point is
                ' stored bare and each later one is joined with a CRLF.
                If tmpFileReader.InsertionPoints = Nothing Then tmpFileReader.InsertionPoints = "0,0" Else tmpFileReader.InsertionPoints = tmpFileReader.InsertionPoints & vbCrLf & "0,0"
            Next
            ' The batch box is refilled from the reader's text, not appended to, so it shows
            ' exactly what the reader holds.
            TextBoxProfilesInBatchFile.Text = tmpFileReader.ProfilesInBatchFile

        Catch myEx As MyException
            ' A MyException comes from a helper such as ReturnSingleLineRTB, which set ErrNum
            ' before throwing, so the number is left as it is here.
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonPutAllProfilesInBatch_Click
            ErrorRoutine()
        End Try
    End Sub

    ''' <summary>
    ''' Turns text joined with the literal " &amp; vbCrLf &amp; " back into real CRLF line breaks.
    ''' It reverses the join that ReturnSingleLineRTB does.
    ''' </summary>
    Private Function ReturnVBCRInvisible(ByVal InputText As String) As String
        Dim SplitString() As String
        Try
            ' Example: "P1 & vbCrLf & P2" splits into "P1" and "P2", and these are joined as "P1",
            ' CRLF, "P2". Text without the literal comes back unchanged.
            SplitString = Split(InputText, " & vbCrLf & ")
            ReturnVBCRInvisible = Join(SplitString, vbCrLf)
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ReturnVBCRInvisible
            Throw New MyException(ErrNum)
        End Try
    End Function

    Private Sub ButtonDeleteAllProfilesFromBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteAllProfilesFromBatch.Click
        Try
            ' Both boxes and both reader fields are cleared together, so the profile list and its
            ' insertion points stay paired line for line. Setting the reader's list to Nothing
            ' also makes ButtonRunBatch_Click skip the run.
            TextBoxProfilesInBatchFile.Clear()
            TextBoxInsertionPoints.Clear()
            tmpFileReader.ProfilesInBatchFile = Nothing
            tmpFileReader.InsertionPoints = Nothing
        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonDeleteAllProfilesFromBatch_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub TextBoxProfilesInDatabase_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxProfilesInDatabase.MouseClick
        Try
            Dim WhichLine As Integer
            Dim ListProfiles() As String
            ' MouseClick comes after the caret has moved, so this is the zero-based line that was
            ' clicked plus one. The minus one below turns it back into an index.
            WhichLine = (TextBoxProfilesInDatabase.GetLineFromCharIndex(TextBoxProfilesInDatabase.GetFirstCharIndexOfCurrentLine)) + 1
            ListProfiles = tmpFileReader.ListProfiles
            ' The clicked line is used directly as an index into ListProfiles, so the box must
            ' list the profiles in the same order. A click below the last profile raises an index
            ' error, which the Catch reports.
            SelectedProfile = ListProfiles(WhichLine - 1)
        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.TextBoxProfilesInDatabase_MouseClick
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ButtonPutProfileInBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPutProfileInBatch.Click
        Try
            ' With no profile clicked yet, nothing is added.
            If SelectedProfile = "" Then Exit Sub

            ' A CRLF is prefixed only when the box already has text, so no empty first line
            ' appears.
            If TextBoxProfilesInBatchFile.Text <> "" Then
                TextBoxProfilesInBatchFile.AppendText(vbCrLf & SelectedProfile)
            Else
                TextBoxProfilesInBatchFile.AppendText(SelectedProfile)
            End If
            ' Every added profile gets a matching "0,0" line, so line n of the insertion points
            ' belongs to line n of the batch list.
            If TextBoxInsertionPoints.Text <> "" Then
                TextBoxInsertionPoints.AppendText(vbCrLf & "0,0")
            Else
                TextBoxInsertionPoints.AppendText("0,0")
            End If
            ' The reader's copies are rebuilt from the box text rather than appended to. This
            ' makes them LF-separated, which ButtonDeleteProfileFromBatch_Click relies on when it
            ' splits on Chr(10).
            tmpFileReader.ProfilesInBatchFile = ReturnSingleLineRTB(TextBoxProfilesInBatchFile.Text)
            tmpFileReader.InsertionPoints = ReturnSingleLineRTB(TextBoxInsertionPoints.Text)
        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonPutProfileInBatch_Click
            ErrorRoutine()
        End Try
    End Sub


    Private Sub ButtonDeleteProfileFromBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteProfileFromBatch.Click
        Dim z As Integer
        Dim SplitProfilesInBatchFile() As String
        Dim ii As Integer
        Dim SplitInsertionPoints() As String
        Dim tmpProfilesInBatchFile() As String
        Dim tmpInsertionPoints() As String
        Try
            ' -1 marks that no batch line has been clicked. TextBoxProfilesInBatchFile_MouseClick
            ' sets the index.
            If SelectedProfileToDelete = -1 Then Exit Sub
            SplitProfilesInBatchFile = Split(tmpFileReader.ProfilesInBatchFile, Chr(10))
            If IsNothing(SplitProfilesInBatchFile) Then Exit Sub
            ' The insertion points are split the same way and read with the same index z below, so
            ' they must have at least as many lines as the profile list.
            SplitInsertionPoints = Split(tmpFileReader.InsertionPoints, Chr(10))
            tmpProfilesInBatchFile = Nothing
            tmpInsertionPoints = Nothing
            ' Copies every line except the selected one, growing both arrays one slot at a time.
            ' Example: profiles A, B, C with index 1 selected give A, C, and their points keep
            ' their pairing. An index past the end removes nothing.
            For z = 0 To UBound(SplitProfilesInBatchFile)
                If z <> SelectedProfileToDelete Then
                    ReDim Preserve tmpProfilesInBatchFile(ii)
                    ReDim Preserve tmpInsertionPoints(ii)
                    tmpProfilesInBatchFile(ii) = SplitProfilesInBatchFile(z)
                    tmpInsertionPoints(ii) = SplitInsertionPoints(z)
                    ' ii counts the lines kept so far and is the next free slot in both arrays.
                    ii = ii + 1
                End If
            Next
            ' If every line was skipped, the arrays are still Nothing, and this case is handled
            ' below.
            SplitProfilesInBatchFile = tmpProfilesInBatchFile
            SplitInsertionPoints = tmpInsertionPoints

            TextBoxProfilesInBatchFile.Clear()
            TextBoxInsertionPoints.Clear()

            ' With the last profile deleted, the reader's batch list is emptied too.
            If IsNothing(SplitProfilesInBatchFile) Then
                tmpFileReader.ProfilesInBatchFile = Nothing
                tmpFileReader.InsertionPoints = Nothing
                Exit Sub
            End If

            ' Lines are rejoined with LF and no trailing break, so the box and the reader text
            ' keep one line per profile.
            For z = 0 To UBound(SplitProfilesInBatchFile)
                If z <> UBound(SplitProfilesInBatchFile) Then
                    TextBoxProfilesInBatchFile.AppendText(SplitProfilesInBatchFile(z) & Chr(10))
                Else
                    TextBoxProfilesInBatchFile.AppendText(SplitProfilesInBatchFile(z))
                End If
            Next
            For z = 0 To UBound(SplitInsertionPoints)
                If z <> UBound(SplitInsertionPoints) Then
                    TextBoxInsertionPoints.AppendText(SplitInsertionPoints(z) & Chr(10))
                Else
                    TextBoxInsertionPoints.AppendText(SplitInsertionPoints(z))
                End If
            Next
            ' Reader copies are refreshed from the rebuilt boxes, with LF ends as in
            ' ButtonPutProfileInBatch_Click.
            tmpFileReader.ProfilesInBatchFile = ReturnSingleLineRTB(TextBoxProfilesInBatchFile.Text)
            tmpFileReader.InsertionPoints = ReturnSingleLineRTB(TextBoxInsertionPoints.Text)
        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonDeleteProfileFromBatch_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub TextBoxProfilesInBatchFile_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxProfilesInBatchFile.MouseClick
        Dim WhichLine As Integer
        Dim ListProfiles() As String
        Try
            ' The zero-based line of the click is computed here, as in
            ' TextBoxProfilesInDatabase_MouseClick.
            WhichLine = (TextBoxProfilesInBatchFile.GetLineFromCharIndex(TextBoxProfilesInBatchFile.GetFirstCharIndexOfCurrentLine)) + 1
            ListProfiles = Nothing
            ListProfiles = Split(TextBoxProfilesInBatchFile.Text, vbCrLf)
            ' Only the line index is stored. ButtonDeleteProfileFromBatch_Click uses it to index
            ' the reader's LF-split lists.
            SelectedProfileToDelete = WhichLine - 1
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.TextBoxProfilesInBatchFile_MouseClick
            ErrorRoutine()
        End Try
    End Sub

    Private Function ReturnSingleLineRTB(ByVal InputText As String) As String
        Dim SplitString() As String
        Try
            ' A RichTextBox's text has LF line ends on Windows but keeps CRLF under Mono; it is
            ' read with LF ends on both.
            SplitString = Split(Replace(InputText, vbCrLf, vbLf), vbCrLf)
            ' Example: "A" CRLF "B" becomes "A" LF "B". With no CRLF left, Split returns one
            ' piece, so the result is that LF-ended text.
            ReturnSingleLineRTB = Join(SplitString, " & vbCrLf & ")
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ReturnSingleLineRTB
            Throw New MyException(ErrNum)
        End Try
    End Function

    Private Sub ButtonRunBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRunBatch.Click
        Try
            ' The button stays disabled for the run. The enable after End Try runs on success and
            ' after a caught error alike.
            ButtonRunBatch.Enabled = False
            ' All four output views are emptied first, so results from an earlier run never mix
            ' with this one.
            RichTextBoxLineNumbersOutput.Clear()
            RichTextBoxLinesInFile.Clear()
            RichTextBoxOutput.Clear()
            TreeViewOutputStructure.Nodes.Clear()
            ' A batch list cleared to Nothing skips the run completely, including the runtime
            ' print.
            If Not IsNothing(tmpFileReader.ProfilesInBatchFile) Then
                ' Form values are read before RunAllFilesInBatch, so the run sees the current
                ' settings.
                GetDataFromForms()
                tmpFileReader.RunAllFilesInBatch()
                'test to see if the file is being parsed to file
                If Not tmpFileReader.ParseToFile Then
                    ' Results are shown only when they are not written to a file. The runtime
                    ' below is printed in both cases.
                    DisplayResults(tmpFileReader.Result, tmpFileReader.TableRank)
                End If
                PrintExecutionTime(tmpFileReader.Runtime)
            End If
        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonRunBatch_Click
            ErrorRoutine()
        End Try
        ButtonRunBatch.Enabled = True
    End Sub

#Region "Other Tab Code"
    Private Sub CheckBoxRowLabelUseVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRowLabelUseVariable.CheckedChanged
        ' This is set before the Try, so the form counts as changed even if the enabling below
        ' fails.
        FormHasChanged = True
        Try
            ' The four row-label controls follow the checkbox, so they can be edited only while a
            ' variable label is in use.
            If CheckBoxRowLabelUseVariable.Checked Then
                CheckBoxRowLabelsReset.Enabled = True
                TextBoxRowLabelsInitialValue.Enabled = True
                TextBoxRowLabelsResetValue.Enabled = True
                CheckBoxRowLabelRepeat.Enabled = True
            Else
                CheckBoxRowLabelsReset.Enabled = False
                TextBoxRowLabelsInitialValue.Enabled = False
                TextBoxRowLabelsResetValue.Enabled = False
                CheckBoxRowLabelRepeat.Enabled = False
            End If
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.CheckBoxRowLabelUseVariable_CheckedChanged
            ErrorRoutine()
        End Try

    End Sub

    Private Sub CheckBoxColumnLabelsON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColumnLabelsON.CheckedChanged
        Try
            ' The column-label controls are enabled exactly while column labels are switched on.
            If CheckBoxColumnLabelsON.Checked Then
                CheckBoxColumnLabelUseVariable.Enabled = True
                TextBoxColumnLabels.Enabled = True
                CheckBoxColumnLabelRepeat.Enabled = True
            Else
                CheckBoxColumnLabelUseVariable.Enabled = False
                TextBoxColumnLabels.Enabled = False
                CheckBoxColumnLabelRepeat.Enabled = False
            End If

        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.CheckBoxColumnLabelsON_CheckedChanged
            ErrorRoutine()
        End Try
    End Sub


    Private Sub CheckBoxAbsoluteLineNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAbsoluteLineNumbers.CheckedChanged
        FormHasChanged = True
        Try
            ' Absolute line numbers disable the flag group, the relative-line, line-count,
            ' next-line, end-of-data and data-point inputs. Unchecking turns all of them on again.
            If CheckBoxAbsoluteLineNumbers.Checked Then
                GroupBoxFlags.Enabled = False
                TextBoxRelativeLines.Enabled = False
                TextBoxGetNLines.Enabled = False
                CheckBoxLookNextLine.Enabled = False
                TextBoxEndOfData.Enabled = False
                TextBoxGetNDataPoints.Enabled = False

            Else
                GroupBoxFlags.Enabled = True
                TextBoxRelativeLines.Enabled = True
                TextBoxGetNLines.Enabled = True
                CheckBoxLookNextLine.Enabled = True
                TextBoxEndOfData.Enabled = True
                TextBoxGetNDataPoints.Enabled = True
            End If
        Catch

            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.CheckBoxAbsoluteLineNumbers_CheckedChanged
            ErrorRoutine()
        End Try
    End Sub
#End Region

#Region " TOP FORM CONTROL "

#Region " FILE VIEWER "

    Private Sub ButtonViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewFile.Click
        Try
            ' An empty file name (Text = Nothing is true for "") loads nothing.
            If TextBoxFileName.Text = Nothing Then Exit Sub
            RichTextBoxFileViewer.Text = ""
            RichTextBoxRelativeLineNumbers.Text = ""
            GetDataFromForms()
            LoadMyFile(FileViewLocations.TopFormFileViewer)
            RichTextBoxFileViewer.Refresh()
            ' Both line-number boxes take the viewer's font, so their rows have the same height as
            ' the file's lines.
            RichTextBoxLineNumbers.Font = RichTextBoxFileViewer.Font
            RichTextBoxRelativeLineNumbers.Font = RichTextBoxLineNumbers.Font
            RichTextBoxLineNumbers.Text = ""
            ' The numbers are rebuilt for the new text, starting from 0.
            UpdateLineNumbers(RichTextBoxFileViewer, RichTextBoxLineNumbers, 0)
            WhichFileInViewerWindow = tmpFileReader.FileName
            If WhichFileInViewerWindow <> "" Then
                Dim FileInformation As New System.IO.FileInfo(WhichFileInViewerWindow)
                ' Rounds the file size to the nearest KiB. Example: 1536 bytes give 1.5 + 0.5 = 2,
                ' so "2" is shown. 1535 bytes give just under 2, so Int yields 1.
                TextBoxFileSize.Text = CStr(Int(FileInformation.Length / 1024 + 0.5))
            End If
            ViewerSpecific()
            ' Switches OutputStructure to its second page and puts the caret at the start of the
            ' file.
            OutputStructure.SelectedIndex = 1
            RichTextBoxFileViewer.SelectionStart = 0

        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ButtonViewFile_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenFile.Click
        Try
            RichTextBoxFileViewer.Text = ""
            RichTextBoxRelativeLineNumbers.Text = ""
            ' Same steps as ButtonViewFile_Click, but for the FileViewer location and without
            ' reading the form first.
            LoadMyFile(FileViewLocations.FileViewer)
            RichTextBoxFileViewer.Refresh()
            RichTextBoxLineNumbers.Font = RichTextBoxFileViewer.Font
            RichTextBoxRelativeLineNumbers.Font = RichTextBoxLineNumbers.Font
            RichTextBoxLineNumbers.Text = ""
            UpdateLineNumbers(RichTextBoxFileViewer, RichTextBoxLineNumbers, 0)
            ' This handler does not set WhichFileInViewerWindow, so the size shown is for whatever
            ' file name it already holds.
            If WhichFileInViewerWindow <> "" Then
                Dim FileInformation As New System.IO.FileInfo(WhichFileInViewerWindow)
                TextBoxFileSize.Text = CStr(Int(FileInformation.Length / 1024 + 0.5))
            End If
            ViewerSpecific()

        Catch myEx As MyException
            ErrorRoutine()
        Catch
            ' This handler stores the number 199 instead of a named error number.
            ErrNum = 199 'Not Yet Designed
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ViewerSpecific()

        ' Goto and Find are turned on once a file has been loaded into the viewer.
        ToolStripButtonGoto.Enabled = True
        ToolStripButtonFind.Enabled = True

    End Sub

    Private Sub ToolStripButtonTextFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonTextFlag.Click

        Try
            Dim tmp As Integer
            Dim tmp2 As Integer
            Dim tmpFont As Font
            ' A selection over text in several fonts has no SelectionFont; the viewer's font is used.
            tmpFont = If(RichTextBoxFileViewer.SelectionFont, RichTextBoxFileViewer.Font)
            Dim tmpFontStyle As FontStyle
            ' Only one text flag is highlighted at a time. The previous range is reselected, set
            ' back to black regular, and then the user's selection is restored.
            If TextFlagSelection <> "" Then
                tmp = RichTextBoxFileViewer.SelectionStart
                tmp2 = RichTextBoxFileViewer.SelectionLength
                RichTextBoxFileViewer.SelectionStart = TextFlagSelectionStart
                RichTextBoxFileViewer.SelectionLength = TextFlagSelectionlength
                RichTextBoxFileViewer.SelectionColor = Color.Black
                tmpFontStyle = FontStyle.Regular
                ' The font family and size come from the current selection (or the viewer), read
                ' before reselecting, so the old range takes that font.
                RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
                RichTextBoxFileViewer.SelectionStart = tmp
                RichTextBoxFileViewer.SelectionLength = tmp2
            End If
            ' The new range is stored so the next click can clear its highlight. An empty
            ' selection stores an empty flag, so that next click skips the reset.
            TextFlagSelectionStart = RichTextBoxFileViewer.SelectionStart
            TextFlagSelectionlength = RichTextBoxFileViewer.SelectionLength
            TextFlagSelection = RichTextBoxFileViewer.SelectedText
            RichTextBoxFileViewer.SelectionColor = Color.DarkGreen
            tmpFontStyle = FontStyle.Underline
            ' Dark green underline marks the text flag, and each flag kind has its own colour.
            RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
            TextBoxTextFlag.Text = TextFlagSelection     'OPTIONS TAB

            ' Stored as a one-based line number: the caret's zero-based line plus one.
            TextFlagLineNumber = (RichTextBoxFileViewer.GetLineFromCharIndex(RichTextBoxFileViewer.GetFirstCharIndexOfCurrentLine)) + 1
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ToolStripButtonTextFlag_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonStartFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonStartFlag.Click
        Try
            Dim tmp As Integer
            Dim tmp2 As Integer
            Dim tmpFont As Font
            ' A selection over text in several fonts has no SelectionFont; the viewer's font is used.
            tmpFont = If(RichTextBoxFileViewer.SelectionFont, RichTextBoxFileViewer.Font)
            Dim tmpFontStyle As FontStyle
            ' The same reset-then-mark steps as the text flag, applied to the start flag and its
            ' own stored range.
            If StartFlagSelection <> "" Then
                tmp = RichTextBoxFileViewer.SelectionStart
                tmp2 = RichTextBoxFileViewer.SelectionLength
                RichTextBoxFileViewer.SelectionStart = StartFlagSelectionStart
                RichTextBoxFileViewer.SelectionLength = StartFlagSelectionlength
                RichTextBoxFileViewer.SelectionColor = Color.Black
                tmpFontStyle = FontStyle.Regular
                RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
                RichTextBoxFileViewer.SelectionStart = tmp
                RichTextBoxFileViewer.SelectionLength = tmp2
            End If
            StartFlagSelectionStart = RichTextBoxFileViewer.SelectionStart
            StartFlagSelectionlength = RichTextBoxFileViewer.SelectionLength
            StartFlagSelection = RichTextBoxFileViewer.SelectedText
            ' Orange underline marks the start flag. The options text box below is replaced, not
            ' appended to.
            RichTextBoxFileViewer.SelectionColor = Color.Orange
            tmpFontStyle = FontStyle.Underline
            RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
            TextBoxStartFlag.Text = StartFlagSelection      'OPTIONS TAB

        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ToolStripButtonStartFlag_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonEndFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEndFlag.Click
        Try
            Dim tmp As Integer
            Dim tmp2 As Integer
            Dim tmpFont As Font
            ' A selection over text in several fonts has no SelectionFont; the viewer's font is used.
            tmpFont = If(RichTextBoxFileViewer.SelectionFont, RichTextBoxFileViewer.Font)
            Dim tmpFontStyle As FontStyle
            ' The same reset-then-mark steps, applied to the end flag's stored range.
            If EndFlagSelection <> "" Then
                tmp = RichTextBoxFileViewer.SelectionStart
                tmp2 = RichTextBoxFileViewer.SelectionLength
                RichTextBoxFileViewer.SelectionStart = EndFlagSelectionStart
                RichTextBoxFileViewer.SelectionLength = EndFlagSelectionlength
                RichTextBoxFileViewer.SelectionColor = Color.Black
                tmpFontStyle = FontStyle.Regular
                RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
                RichTextBoxFileViewer.SelectionStart = tmp
                RichTextBoxFileViewer.SelectionLength = tmp2
            End If
            EndFlagSelectionStart = RichTextBoxFileViewer.SelectionStart
            EndFlagSelectionlength = RichTextBoxFileViewer.SelectionLength
            EndFlagSelection = RichTextBoxFileViewer.SelectedText
            ' Red underline marks the end flag. TextBoxEndFlag holds only the latest selection.
            RichTextBoxFileViewer.SelectionColor = Color.Red
            tmpFontStyle = FontStyle.Underline
            RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
            TextBoxEndFlag.Text = EndFlagSelection      'OPTIONS TAB
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ToolStripButtonEndFlag_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonDelimiters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDelimiters.Click
        Try
            Dim tmp As Integer
            Dim tmp2 As Integer
            Dim tmpFont As Font
            ' A selection over text in several fonts has no SelectionFont; the viewer's font is used.
            tmpFont = If(RichTextBoxFileViewer.SelectionFont, RichTextBoxFileViewer.Font)
            Dim tmpFontStyle As FontStyle
            ' The same reset-then-mark steps, so only the latest delimiter stays highlighted in
            ' the viewer.
            If DelimiterSelection <> "" Then
                tmp = RichTextBoxFileViewer.SelectionStart
                tmp2 = RichTextBoxFileViewer.SelectionLength
                RichTextBoxFileViewer.SelectionStart = DelimiterSelectionStart
                RichTextBoxFileViewer.SelectionLength = DelimiterSelectionlength
                RichTextBoxFileViewer.SelectionColor = Color.Black
                tmpFontStyle = FontStyle.Regular
                RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
                RichTextBoxFileViewer.SelectionStart = tmp
                RichTextBoxFileViewer.SelectionLength = tmp2
            End If
            DelimiterSelectionStart = RichTextBoxFileViewer.SelectionStart
            DelimiterSelectionlength = RichTextBoxFileViewer.SelectionLength
            DelimiterSelection = RichTextBoxFileViewer.SelectedText
            RichTextBoxFileViewer.SelectionColor = Color.Blue
            tmpFontStyle = FontStyle.Underline
            RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
            ' Delimiters are appended with a CRLF, so each click adds a line and earlier
            ' delimiters stay in the options box even after their highlight is cleared.
            TextBoxWordDelimiter.AppendText(DelimiterSelection & vbCrLf)        'OPTIONS TAB
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ToolStripButtonDelimiters_Click
            ErrorRoutine()
        End Try
    End Sub

    Private Sub ToolStripButtonEndOfData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEndOfData.Click
        Try
            Dim tmp As Integer
            Dim tmp2 As Integer
            Dim tmpFont As Font
            ' A selection over text in several fonts has no SelectionFont; the viewer's font is used.
            tmpFont = If(RichTextBoxFileViewer.SelectionFont, RichTextBoxFileViewer.Font)
            Dim tmpFontStyle As FontStyle
            ' The same reset-then-mark steps, applied to the end-of-data range.
            If EndofDataSelection <> "" Then
                tmp = RichTextBoxFileViewer.SelectionStart
                tmp2 = RichTextBoxFileViewer.SelectionLength
                RichTextBoxFileViewer.SelectionStart = EndofDataSelectionStart
                RichTextBoxFileViewer.SelectionLength = EndofDataSelectionlength
                RichTextBoxFileViewer.SelectionColor = Color.Black
                tmpFontStyle = FontStyle.Regular
                RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
                RichTextBoxFileViewer.SelectionStart = tmp
                RichTextBoxFileViewer.SelectionLength = tmp2
            End If
            EndofDataSelectionStart = RichTextBoxFileViewer.SelectionStart
            EndofDataSelectionlength = RichTextBoxFileViewer.SelectionLength
            EndofDataSelection = RichTextBoxFileViewer.SelectedText
            RichTextBoxFileViewer.SelectionColor = Color.RosyBrown
            tmpFontStyle = FontStyle.Underline
            RichTextBoxFileViewer.SelectionFont = New Font(tmpFont.FontFamily, tmpFont.Size, tmpFontStyle)
            ' As with delimiters, each click adds one line to TextBoxEndOfData, while only the
            ' latest range keeps its rosy-brown underline.
            TextBoxEndOfData.AppendText(EndofDataSelection & vbCrLf)        'OPTIONS TAB
        Catch
            ErrNum = ErrorChecking.STPT_3_GUI_ErrorNumber.ToolStripButtonEndOfData_Click
            ErrorRoutine()
        End Try
    End Sub
#End Region

#End Region

#End Region

End Class
