' Renders parsed results in the output text box and a structure tree, and handles the form's
' browse, clear and option controls for output files. DisplayResults is the entry point. It checks
' the size with GetNumberOfLines, writes rows joined by "||", and then calls PopulateTree.
' TreeViewOutputStructure_AfterSelect maps that tree's node levels back to table, row and column
' numbers. A TR of 2 means a flat array of rows, and any other value means an array of tables of
' rows. The display path raises numbered MyException errors, while the event handlers set the
' shared ErrNum and call ErrorRoutine instead of throwing.
Option Explicit On

Imports STPT_3_Assembly
Imports STPT_3_Assembly.ErrorChecking
Imports STPT_3_Assembly.My.Resources


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes RegExResult into RichTextBoxOutput, one row per line with fields joined by "||", then
    ''' rebuilds the tree. With TR = 2 each element is a row array. Otherwise each element is a
    ''' table whose rows follow a "Table # n" header line. Nothing is written unless display is
    ''' switched on and the count from GetNumberOfLines is within FileSizeLimitForDisplay.
    ''' </summary>
    Private Sub DisplayResults(ByVal RegExResult As Object, ByVal TR As Byte) ' Display results in text boxes

        Dim i, j As Integer

        Try ' this try catches errors and routes the program to the error handling module

            ' A missing result clears the line text box and the line-number box and returns before
            ' the output box or tree is touched.
            If IsNothing(RegExResult) Then

                Me.RichTextBoxLinesInFile.Text = Nothing
                Me.RichTextBoxLineNumbersOutput.Text = Nothing
                Exit Sub

            End If


            ' VB's And evaluates both operands, so GetNumberOfLines runs even when display is
            ' switched off.
            If DisplayResultsInParsedOutputWindow And GetNumberOfLines(RegExResult, TR) <= FileSizeLimitForDisplay Then

                Me.RichTextBoxOutput.Text = Nothing

                For i = 0 To UBound(RegExResult)

                    If TR = 2 Then

                        ' Only the final row is appended without vbCrLf, so the output does not
                        ' end with an empty line; both inner branches append the same joined text.
                        If i = UBound(RegExResult) Then

                            If IsNothing(RegExResult(i)) Then

                                Me.RichTextBoxOutput.AppendText(Join(RegExResult(i), "||") & "")

                            Else

                                Me.RichTextBoxOutput.AppendText(Join(RegExResult(i), "||"))

                            End If

                        Else

                            Me.RichTextBoxOutput.AppendText(Join(RegExResult(i), "||") & vbCrLf)

                        End If

                    Else ' multi-data

                        Me.RichTextBoxOutput.AppendText("Table # " & i + 1 & vbCrLf)

                        For j = 0 To UBound(RegExResult(i))

                            ' Only the last row of the last table omits the line break. Last rows
                            ' of earlier tables keep vbCrLf, so the next "Table #" header starts
                            ' on its own line.
                            If i = UBound(RegExResult) And j = UBound(RegExResult(i)) Then

                                If IsNothing(RegExResult(i)(j)) Then

                                    Me.RichTextBoxOutput.AppendText(Join(RegExResult(i)(j), "||") & "")       ' the last line has null characters at the end

                                Else

                                    Me.RichTextBoxOutput.AppendText(Join(RegExResult(i)(j), "||"))

                                End If

                            Else ' All lines other than the last in the whole table

                                Me.RichTextBoxOutput.AppendText(Join(RegExResult(i)(j), "||") & vbCrLf)

                            End If

                        Next

                    End If

                Next

                ' The tree is rebuilt only inside this branch, so when display is off or the
                ' result is too large the previous tree stays as it was.
                PopulateTree(RegExResult, TR)

            End If

        Catch Err As MyException

            ' A MyException from PopulateTree is passed on unchanged, so its number is not
            ' replaced by this method's 115.
            Throw Err

        Catch

            ' Any other failure reaches the caller as error 115.
            ErrNum = 115
            Throw New MyException(ErrNum)

        End Try

    End Sub

    ''' <summary>
    ''' Adds upper bounds, not counts. With TR = 2, a ten-row result gives 9. For tables, each
    ''' table's upper bound is added, so three tables of five rows give 4 + 4 + 4 = 12.
    ''' </summary>
    Private Function GetNumberOfLines(ByVal RegExResult As Object, ByVal TR As Byte) As Integer

        Dim i As Integer, NumberOfLines As Integer

        If TR = 2 Then

            NumberOfLines = UBound(RegExResult)

        Else

            For i = 0 To UBound(RegExResult)

                NumberOfLines += UBound(RegExResult(i))

            Next

        End If

        Return NumberOfLines

    End Function


    ''' <summary>
    ''' Rebuilds TreeViewOutputStructure from scratch. With TR = 2, each row is a root "Row n" with
    ''' its fields as children at level 1. Otherwise each table is a root "Table n" holding "Row n"
    ''' children. Each row holds one "Columns" node with the fields under it at level 3. A row that
    ''' is Nothing gets a single empty child.
    ''' </summary>
    Private Sub PopulateTree(ByRef RegExResult() As Object, ByVal TR As Byte)

        Dim i, j, k As Integer
        Dim TableNode, RowNode, ColumnsNode As TreeNode

        Try
            ' Clearing first keeps each root's index equal to i, which the Nodes(i) lookups below
            ' depend on.
            TreeViewOutputStructure.Nodes.Clear()
            ' BeginUpdate suppresses repainting until EndUpdate, so the tree is drawn once after
            ' all nodes are added rather than once per node.
            TreeViewOutputStructure.BeginUpdate()

            For i = 0 To UBound(RegExResult)

                If TR = 2 Then ' single data

                    TreeViewOutputStructure.Nodes.Add(New TreeNode("Row" & i + 1))
                    TableNode = TreeViewOutputStructure.Nodes(i)

                    If Not IsNothing(RegExResult(i)) Then

                        For j = 0 To UBound(RegExResult(i))
                            TableNode.Nodes.Add(New TreeNode(RegExResult(i)(j)))
                        Next

                    Else '< null
                        TableNode.Nodes.Add(New TreeNode(""))
                    End If

                Else ' multi-data

                    TreeViewOutputStructure.Nodes.Add(New TreeNode("Table" & i + 1))

                    For j = 0 To UBound(RegExResult(i))

                        ' The table node was added just above at root index i. Row j likewise
                        ' lands at child index j because rows are appended in order, which the
                        ' Nodes(j) lookup relies on.
                        TableNode = TreeViewOutputStructure.Nodes(i) ' parent table node to write to
                        TableNode.Nodes.Add(New TreeNode("Row" & j + 1))
                        RowNode = TableNode.Nodes(j)
                        ColumnsNode = New TreeNode("Columns") ' 2nd level node
                        RowNode.Nodes.Add(ColumnsNode)

                        If Not IsNothing(RegExResult(i)(j)) Then

                            For k = 0 To UBound(RegExResult(i)(j))
                                ColumnsNode.Nodes.Add(New TreeNode(RegExResult(i)(j)(k)))
                            Next

                        Else '< Null

                            ColumnsNode.Nodes.Add(New TreeNode(""))

                        End If
                    Next

                End If

            Next

            TreeViewOutputStructure.EndUpdate()

        Catch

            ' Any failure while building the tree is raised as error 116, which DisplayResults
            ' passes on unchanged.
            ErrNum = 116
            Throw New MyException(ErrNum)

        End Try


    End Sub

    ''' <summary>
    ''' Turns the selected node's level and zero-based index into one-based table, row and column
    ''' numbers, following the layout PopulateTree builds. For rank 3, level 0 is a table, 1 a row
    ''' and 3 a field; level 2, the "Columns" node, matches no case. For rank 2, level 0 is a row
    ''' and level 1 a field. Example: the third field of row 2 in table 1 gives column 3, row 2,
    ''' table 1.
    ''' </summary>
    Private Sub TreeViewOutputStructure_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewOutputStructure.AfterSelect

        Try

            Dim IsTableNode, IsRowNode, IsColumnNode As Boolean
            Dim CurrentTableNumber, CurrentRowNumber, CurrentColumnNumber As Short

            Select Case tmpFileReader.TableRank

                Case 3 '3D

                    Select Case TreeViewOutputStructure.SelectedNode.Level

                        Case 0

                            IsTableNode = True
                            CurrentTableNumber = CType(TreeViewOutputStructure.SelectedNode.Index + 1, Short)
                            Return

                        Case 1

                            IsRowNode = True
                            CurrentRowNumber = CType(TreeViewOutputStructure.SelectedNode.Index + 1, Short)
                            CurrentTableNumber = CType(TreeViewOutputStructure.SelectedNode.Parent.Index + 1, Short)
                            Return

                        Case 3

                            IsColumnNode = True
                            CurrentColumnNumber = CType(TreeViewOutputStructure.SelectedNode.Index + 1, Short)
                            ' Parent is the "Columns" grouping node, so Parent.Parent is the row
                            ' and one more Parent is the table.
                            CurrentRowNumber = CType(TreeViewOutputStructure.SelectedNode.Parent.Parent.Index + 1, Short)
                            CurrentTableNumber = CType(TreeViewOutputStructure.SelectedNode.Parent.Parent.Parent.Index + 1, Short)
                            Return

                    End Select

                Case 2 '2D

                    Select Case TreeViewOutputStructure.SelectedNode.Level

                        Case 0

                            IsRowNode = True
                            CurrentRowNumber = CType(TreeViewOutputStructure.SelectedNode.Index + 1, Short)
                            Return

                        Case 2, 1 ' Row node without table grouping in that level

                            IsColumnNode = True
                            CurrentColumnNumber = CType(TreeViewOutputStructure.SelectedNode.Index + 1, Short)
                            CurrentRowNumber = CType(TreeViewOutputStructure.SelectedNode.Parent.Index + 1, Short)
                            Return

                    End Select

            End Select

        Catch

            ' Runs as a UI event, so the error is reported through ErrorRoutine here instead of
            ' being thrown further.
            ErrNum = 117

            ErrorRoutine()

            Exit Sub

        End Try


    End Sub

    '***** TextBox buttonclick events *****


    Private Sub ButtonClearTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearTextFile.Click

        Try

            Me.TextBoxTextFileName.Clear()

        Catch

            ' Each handler sets its own ErrNum before calling ErrorRoutine, so the number
            ' identifies which control failed.
            ErrNum = 118
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub


    Private Sub ButtonClearDataFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearDataFileName.Click

        Try

            Me.TextBoxDataFileName.Clear()

        Catch

            ErrNum = 119
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub


    Private Sub ButtonBrowseTextFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseTextFileName.Click

        Try

            ' SaveFileDialog1 is shared by several browse buttons, so each one sets its own filter
            ' before showing it. The path is copied only on OK with a non-empty file name.
            Me.SaveFileDialog1.Filter = "All Files|*.*"

            If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And SaveFileDialog1.FileName.Length > 0 Then

                Me.TextBoxTextFileName.Text = Me.SaveFileDialog1.FileName

            End If

        Catch

            ErrNum = 120
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub ButtonBrowseDataFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseDataFileName.Click

        Try

            ' The .prd extension matches the filter used when parsed data is loaded again in
            ' ToolStripButtonLoadParsedData_Click.
            Me.SaveFileDialog1.Filter = "Parsed Data Files|*.prd"

            If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And Me.SaveFileDialog1.FileName.Length > 0 Then

                Me.TextBoxDataFileName.Text = Me.SaveFileDialog1.FileName

            End If

        Catch

            ErrNum = 121
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub TextBoxSaveDataDelimiterOther_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSaveDataDelimiterOther.TextChanged

        ' If string is nothing then enable radio buttons

        FormHasChanged = True

        ' FormHasChanged is set before the Try, so the edit is recorded even if updating the
        ' buttons fails. A non-empty custom delimiter greys out the four standard choices.
        Try

            If Me.TextBoxSaveDataDelimiterOther.Text <> "" Then

                Me.RadioButtonSaveDataDelimiterComma.Enabled = False ' grey out other standard characters
                Me.RadioButtonSaveDataDelimiterSemicolon.Enabled = False
                Me.RadioButtonSaveDataDelimiterSpace.Enabled = False
                Me.RadioButtonSaveDataDelimiterTab.Enabled = False

            Else

                Me.RadioButtonSaveDataDelimiterComma.Enabled = True
                Me.RadioButtonSaveDataDelimiterSemicolon.Enabled = True
                Me.RadioButtonSaveDataDelimiterSpace.Enabled = True
                Me.RadioButtonSaveDataDelimiterTab.Enabled = True

            End If

        Catch

            ErrNum = 122
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Index 0 is manual mode, in which the start-from and increment boxes are disabled; any other
    ''' selection enables them. FormHasChanged is set first, outside the Try.
    ''' </summary>
    Private Sub ListBoxMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxMode.SelectedIndexChanged
        FormHasChanged = True

        Try

            If Me.ListBoxMode.SelectedIndex = 0 Then ' manual

                Me.TextBoxtableFileStartFrom.Enabled = False
                Me.TextBoxTableFileIncrement.Enabled = False

            Else ' auto

                Me.TextBoxtableFileStartFrom.Enabled = True
                Me.TextBoxTableFileIncrement.Enabled = True

            End If

        Catch

            ErrNum = 123
            ErrorRoutine()

            Exit Sub

        End Try


    End Sub

    ' Toolstrip events

    Private Sub ToolStripButtonLoadParsedData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLoadParsedData.Click

        Dim PathNames() As String = Nothing

        Try

            OpenFileDialog1.Filter = "Database Files|*.prd"

            ' Cancelling the dialog returns at once, leaving the current output text and tree
            ' untouched.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And OpenFileDialog1.FileName.Length > 0 Then

                tmpFileReader.LoadParsedData(OpenFileDialog1.FileName)

                ' CreateDisplayArrays is called only in Table mode, and it runs before
                ' DisplayResults reads tmpFileReader.Result.
                If tmpFileReader.Mode = clsFileReader.ParseMode.Table Then

                    CreateDisplayArrays()

                End If

            Else

                Exit Sub

            End If

            ' TableRank serves as the TR argument, so rank 2 gives the flat row layout and any
            ' other rank the table layout. Line numbers are refreshed afterwards from the new
            ' output text.
            Me.DisplayResults(tmpFileReader.Result, tmpFileReader.TableRank)
            Me.UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLineNumbersOutput, 0)

        Catch errormessage As MyException

            ' ErrNum is not set here. The MyException paths in DisplayResults and PopulateTree
            ' assign 115 or 116 before throwing, and that value is kept for ErrorRoutine.
            ErrorRoutine()

            Exit Sub


        Catch

            ErrNum = 124

            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub ButtonBrowseWorkbookName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseExcelFileName.Click

        Try

            ' Both .xls and .xlsx are offered under a single filter entry.
            Me.SaveFileDialog1.Filter = "All Files|*.xls;*.xlsx"

            If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And Me.SaveFileDialog1.FileName.Length > 0 Then

                Me.TextBoxWorkbookName.Text = Me.SaveFileDialog1.FileName

            End If

        Catch

            ErrNum = 125
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub ButtonClearWorkbookName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearExcelFileName.Click

        Try

            Me.TextBoxWorkbookName.Clear()

        Catch

            ErrNum = 126
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub ButtonParseAllFilesSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParseAllFilesSelectFolder.Click

        Try

            ' FolderBrowserDialog1 is shared with the redirect-folder button, so it keeps the
            ' SelectedPath of the last pick made through either button.
            If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                Me.TextBoxParseAllFilesFolderName.Text = Me.FolderBrowserDialog1.SelectedPath

            End If

        Catch

            ErrNum = 127
            ErrorRoutine()

            Exit Sub

        End Try

    End Sub

    Private Sub ButtonParseAllFilesSelectRedirFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParseAllFilesSelectRedirFolder.Click
        Try

            If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                Me.TextBoxParseAllFilesRedirFolderName.Text = Me.FolderBrowserDialog1.SelectedPath

            End If

        Catch

            ErrNum = 180
            ErrorRoutine()
            Exit Sub

        End Try
    End Sub

    Private Sub ButtonBrowseDatabaseName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseDatabaseName.Click

        Try

            Me.SaveFileDialog1.Filter = "All Files|*.*"

            If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And Me.SaveFileDialog1.FileName.Length > 0 Then

                Me.TextBoxDatabaseName.Text = Me.SaveFileDialog1.FileName

            End If

        Catch

            ErrNum = 128
            ErrorRoutine()
            Exit Sub

        End Try

    End Sub

    Private Sub ButtonClearDatabaseName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearDatabaseName.Click

        Try

            Me.TextBoxDatabaseName.Clear()

        Catch

            ErrNum = 129
            ErrorRoutine()
            Exit Sub

        End Try

    End Sub

    Private Sub ButtonCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalendar.Click

        Try

            ' Form2 is the default My.Forms instance. Its picker is switched to a time-only spin
            ' control before each modal show, and ShowDialog blocks until Form2 closes.
            My.Forms.Form2.DateTimePicker1.Format = DateTimePickerFormat.Time
            My.Forms.Form2.DateTimePicker1.ShowUpDown = True
            My.Forms.Form2.ShowDialog()

        Catch

            ErrNum = 130
            ErrorRoutine()
            Exit Sub

        End Try

    End Sub


End Class
