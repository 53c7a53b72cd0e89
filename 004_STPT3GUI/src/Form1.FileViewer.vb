' Loads a text file into RichTextBoxFileViewer, keeps the line-number gutter boxes in step when
' the viewer or output box scrolls, and pages PrintFile to the printer. LoadMyFile reads the file
' line by line through a Scripting TextStream and appends it to the viewer in batches. The scroll
' handlers call UpdateLineNumbers, which sets the form-level TheFirstVisibleLine,
' LastLinesDisplayed and NumberOfLinesDisplayed; UpdateRelativeLineNumbers then reads them.
' m_nFirstCharOnPage carries the print position from one PrintPage event to the next. Failures
' become MyException with a numeric ErrNum code, or are passed to ErrorRoutine in some handlers.
Option Strict Off
Option Explicit On 
Imports STPT_3_Assembly
Imports STPT_3_Assembly.clsFileReader
Imports STPT_3_Assembly.ErrorChecking
Imports STPT_3_Assembly.ModuleCommon
Imports Interop.Scripting.StrongNamed

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Variables"

#End Region

#Region "Sub"
    ''' <summary>
    ''' InputArg 2 reopens the file named by tmpFileReader.FileName and does nothing if that name is
    ''' empty; any other value asks the user with an open dialog. WhichFileInViewerWindow is set
    ''' only on the dialog path, so after a reload through path 2 it stays Nothing.
    ''' </summary>
    Private Sub LoadMyFile(ByVal InputArg As Integer)
        Dim LineCounter As Long
        Dim SW As Long
        Try
            Dim LinesToRead As Single
            Dim TextLine As String
            Dim FileReport As File
            Dim FSO As FileSystemObject
            Dim TextStream As TextStream
            Dim ofd As New OpenFileDialog
            FSO = New FileSystemObject
            Dim sb As New System.Text.StringBuilder
            WhichFileInViewerWindow = Nothing

            If InputArg = 2 Then
                If Not tmpFileReader.FileName = "" Then
                    FileReport = FSO.GetFile(tmpFileReader.FileName)
                Else
                    Exit Sub
                End If
            Else
                ofd.DefaultExt = "*.txt"
                ofd.Filter = "Text Files|*.txt"

                ' The viewer is cleared only on the dialog path, and even when the dialog is
                ' cancelled; on path 2 the new text is appended after whatever the viewer already
                ' holds.
                RichTextBoxFileViewer.Text = ""
                ' And evaluates both sides, which works here because FileName is an empty string,
                ' not Nothing, after a cancel.
                If ofd.ShowDialog() = Windows.Forms.DialogResult.OK And ofd.FileName.Length > 0 Then

                    FileReport = FSO.GetFile(ofd.FileName)
                    WhichFileInViewerWindow = ofd.FileName
                Else
                    Exit Sub
                End If
            End If

            ' -2 is the Scripting TristateUseDefault format, so the file opens in the system
            ' default encoding.
            TextStream = FileReport.OpenAsTextStream(IOMode.ForReading, -2)
            RichTextBoxFileViewer.Refresh()

            LineCounter = 0
            Dim StartTime As Double = Microsoft.VisualBasic.DateAndTime.Timer
            While Not TextStream.AtEndOfStream

                TextLine = TextStream.ReadLine
                ' DoEvents on every line keeps the form responsive during long loads, but it also
                ' lets other event handlers run while the viewer is still filling.
                Application.DoEvents()
                LineCounter += 1
                If SW = 0 Then
                    LinesToRead = 1000
                Else
                    LinesToRead = 50000
                End If
                ' The last line is added without a line break, so the viewer does not end with an
                ' empty extra line.
                If TextStream.AtEndOfStream Then
                    sb.Append(TextLine)
                Else
                    sb.AppendLine(TextLine)
                End If

                If LineCounter > LinesToRead Then
                    RichTextBoxFileViewer.AppendText(sb.ToString())
                    sb = New System.Text.StringBuilder
                    LineCounter = 0
                    SW += 1
                End If
            End While
            Dim EndTime As Double = Microsoft.VisualBasic.DateAndTime.Timer
            ' This writes whatever is left after the final full batch. It is skipped when the file
            ' is empty or ended exactly on a flush.
            If sb.ToString.Length <> 0 Then RichTextBoxFileViewer.AppendText(sb.ToString())

            TextStream.Close()

            FileReport = Nothing
            FSO = Nothing

            Dim ElapsedTime As Double = EndTime - StartTime

        Catch myException As MyException
            ' MyException is rethrown as is, so a code set deeper down is not replaced by the
            ' generic 199.
            Throw myException
        Catch FileNotFoundException As System.IO.FileNotFoundException
            ErrNum = 7
            Throw New MyException(ErrNum)
        Catch FileLoadException As System.IO.FileLoadException
            ErrNum = 23
            Throw New MyException(ErrNum)
        Catch
            ErrNum = 199
            Throw New MyException(ErrNum)
        End Try
    End Sub

    Private Sub RichTextBoxFileViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBoxFileViewer.Click
        Try
            ' This records the caret index for code that reads CurrentLocation.
            CurrentLocation = RichTextBoxFileViewer.SelectionStart
        Catch
            ErrNum = 199
            ErrorRoutine()
        End Try
    End Sub

    Private Sub RichTextBoxFileViewer_HScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxFileViewer.HScroll
        Try
            UpdateLineNumbers(RichTextBoxFileViewer, RichTextBoxLineNumbers)
            UpdateRelativeLineNumbers(RichTextBoxRelativeLineNumbers)
        Catch
            ErrorRoutine()
        End Try
    End Sub

    Private Sub RichTextBoxFileViewer_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxFileViewer.VScroll
        Try
            UpdateLineNumbers(RichTextBoxFileViewer, RichTextBoxLineNumbers)
            UpdateRelativeLineNumbers(RichTextBoxRelativeLineNumbers)
        Catch
            ErrorRoutine()
        End Try
    End Sub

    Private Sub RichTextBoxOutput_HScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxOutput.HScroll
        Try

            ' The output gutters are refreshed only when parsed lines exist and the schedule view
            ' is off. Because And does not short-circuit, CheckBoxSchedule is read either way.
            If Not IsNothing(tmpFileReader.ParsedLinesInFile) And Not CheckBoxSchedule.Checked Then
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLineNumbersOutput)
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLinesInFile, 1)
            End If
        Catch
            ErrorRoutine()
        End Try
    End Sub

    Private Sub RichTextBoxOutput_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxOutput.VScroll
        Try
            If Not IsNothing(tmpFileReader.ParsedLinesInFile) And Not CheckBoxSchedule.Checked Then
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLineNumbersOutput)
                UpdateLineNumbers(RichTextBoxOutput, RichTextBoxLinesInFile, 1)
            End If
        Catch
            ErrorRoutine()
        End Try

    End Sub

    ''' <summary>
    ''' This writes one label per visible line of RTB into LN. RichTextBoxLineNumbers always gets
    ''' 1-based line numbers. In text mode or when tables are merged, other gutters get the line
    ''' number (SW 0) or the ParsedLinesInFile entry (SW 1); otherwise they get DisplayRN or
    ''' DisplayPLF at the zero-based line index.
    ''' </summary>
    Private Sub UpdateLineNumbers(ByVal RTB As Object, ByVal LN As Object, Optional ByVal SW As Byte = 0)
        Dim LineCtr As Integer
        ' There are 1001 slots, so a window showing more lines than that overflows into the catch
        ' and gives error 91.
        Dim NumbersList(1000) As String
        Try
            ' While LookNextLine is set, the SW 1 gutter is left unchanged.
            If SW = 1 And tmpFileReader.LookNextLine Then Exit Sub

            ' The +1 converts the zero-based line index to the 1-based numbering used below.
            TheFirstVisibleLine = API.FirstVisibleLine(RTB) + 1
            ' For example, a client height of 300 and a font height of 15 give 20 lines. If the
            ' first visible line is 41, the last is 60.
            NumberOfLinesDisplayed = CShort(RTB.ClientSize.Height / RTB.Font.Height)
            LastLinesDisplayed = TheFirstVisibleLine + NumberOfLinesDisplayed - 1
            Dim NumbLines As Integer = API.LineCount(RTB)

            ' This clamps to the real line count so that short text does not index past its last
            ' line.
            If LastLinesDisplayed >= NumbLines Then LastLinesDisplayed = NumbLines

            For LineCtr = TheFirstVisibleLine To LastLinesDisplayed
                If Not Object.Equals(LN, RichTextBoxLineNumbers) Then
                    If SW = 0 Then
                        If tmpFileReader.Mode = TextModeConst Or tmpFileReader.MergeTablesInOne Then
                            NumbersList(LineCtr - TheFirstVisibleLine) = CStr(LineCtr)
                        Else
                            NumbersList(LineCtr - TheFirstVisibleLine) = DisplayRN(LineCtr - 1)
                        End If
                    Else
                        If tmpFileReader.Mode = TextModeConst Or tmpFileReader.MergeTablesInOne Then
                            NumbersList(LineCtr - TheFirstVisibleLine) = CStr(tmpFileReader.ParsedLinesInFile(LineCtr - 1))
                        Else
                            NumbersList(LineCtr - TheFirstVisibleLine) = DisplayPLF(LineCtr - 1)
                        End If
                    End If
                Else
                    NumbersList(LineCtr - TheFirstVisibleLine) = CStr(LineCtr)
                End If
            Next LineCtr
            ' The array is trimmed to exactly one row per displayable line. Slots past the end of
            ' the text stay Nothing and join as empty strings, which keeps the gutter rows aligned
            ' with the text.
            ReDim Preserve NumbersList(NumberOfLinesDisplayed - 1)
            LN.Text = String.Join(vbNewLine, NumbersList)
        Catch
            ErrNum = 91
            Throw New MyException(ErrNum)
        End Try

    End Sub

    ''' <summary>
    ''' Reads TheFirstVisibleLine, LastLinesDisplayed and NumberOfLinesDisplayed as left by the last
    ''' UpdateLineNumbers call, so it must run after that call, as the scroll handlers do.
    ''' </summary>
    Private Sub UpdateRelativeLineNumbers(ByVal LN As Object)
        Dim LineCtr As Integer
        ' Only 101 slots exist, so more than 101 visible lines lands in the catch as error 92.
        Dim NumbersList(100) As String
        Try
            For LineCtr = TheFirstVisibleLine To LastLinesDisplayed
                NumbersList(LineCtr - TheFirstVisibleLine) = CStr(LineCtr - CurrentLineNumber)
            Next LineCtr
            ReDim Preserve NumbersList(NumberOfLinesDisplayed - 1)
            LN.Text = String.Join(vbNewLine, NumbersList)
        Catch
            ErrNum = 92
            Throw New MyException(ErrNum)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            'Calculate the number of characters that will fit on the page and the character on which
            'the next page will begin. For more information, see the RichTextBox.FormatRange method.
            m_nFirstCharOnPage = PrintFile.FormatRange(False, e, m_nFirstCharOnPage, PrintFile.TextLength)

            'Check for more pages.
            If m_nFirstCharOnPage < PrintFile.TextLength Then
                'If this is not the last page to print, set e.HasMorePages to true.
                e.HasMorePages = True
            Else
                'If this is the last page to print, set e.HasMorePages to false.
                e.HasMorePages = False

                'The entire page has been printed, so reset m_nFirstCharOnPage to zero for the
                'next print job.
                m_nFirstCharOnPage = 0

            End If
        Catch
            ErrNum = 93
            Throw New MyException(ErrNum)
        End Try

    End Sub

    ''' <summary>
    ''' This runs once after the last page has printed.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        Try
            'When the document has ended printing, release internal references to allow for
            'the release of resources.
            PrintFile.FormatRangeDone()
        Catch
            ErrNum = 94
            Throw New MyException(ErrNum)
        End Try

    End Sub


    ''' <summary>
    ''' Any file type can be chosen here. Only the path goes into TextBoxFileName and nothing is
    ''' loaded, yet the viewer is cleared even when the dialog is cancelled.
    ''' </summary>
    Private Sub ButtonFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFileName.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.DefaultExt = "*.*"
            ofd.Filter = "All Files|*.*"
            RichTextBoxFileViewer.Text = ""
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK And ofd.FileName.Length > 0 Then
                TextBoxFileName.Text = ofd.FileName
            End If

        Catch
            ErrNum = 95
            ' As an event handler, this reports code 95 through ErrorRoutine rather than throwing,
            ' because nothing above it could catch the exception.
            ErrorRoutine()
        End Try


    End Sub

#End Region


End Class
