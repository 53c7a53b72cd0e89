Imports System.Drawing
Imports System.Windows.Forms
Imports STPT_3_Assembly
Imports STPT_3_GUI
Imports Xunit

''' <summary>
''' Each test drives Form1 through GuiSteps, so handlers run as the matching click would run them. A
''' dialog the test gives no answer for is cancelled and listed in the returned list, which is why
''' Assert.Empty on that list checks that nothing popped up.
''' </summary>
Public Class GuiViewerTests

    ''' <summary>
    ''' A main form with a new database, whose profile names a text of numbered lines, shown in the
    ''' viewer with View File.
    ''' </summary>
    Private Shared Function ViewNumberedLines(ByVal Count As Integer) As Form1
        Dim Folder As String = NewFolder()
        Dim Text As String = WriteLines(Folder, "lines.txt", Enumerable.Range(1, Count).Select(Function(N) "line " & N & " Value " & N).ToArray())
        Dim Main As Form1 = OpenMainForm()
        ' New Database opens a save dialog; the answer types viewer.stp into its name box and
        ' presses Save, so the profile database stays in the test's own folder.
        Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(IO.Path.Combine(Folder, "viewer.stp"), "Save"))
        Main.TextBoxFileName.Text = Text
        Assert.Empty(Raise(Main, "ButtonViewFile_Click"))
        Return Main
    End Function

    <Fact>
    Public Sub ViewingAFileShowsItWithLineNumbersThatFollowScrolling()
        Dim Main As Form1 = ViewNumberedLines(200)
        ' Viewing a file leaves OutputStructure on index 1, and the assertion pins that choice.
        Assert.Equal(1, Main.OutputStructure.SelectedIndex)
        Assert.Equal(200, Main.RichTextBoxFileViewer.Lines.Length)
        Assert.Equal("line 200 Value 200", Main.RichTextBoxFileViewer.Lines(199))
        Assert.Equal("1", Main.RichTextBoxLineNumbers.Lines(0))
        Main.RichTextBoxFileViewer.SelectionStart = Main.RichTextBoxFileViewer.GetFirstCharIndexFromLine(150)
        Main.RichTextBoxFileViewer.ScrollToCaret()
        Application.DoEvents()
        Dim TopNumber As Integer = CInt(Main.RichTextBoxLineNumbers.Lines(0))
        Assert.True(TopNumber > 100, "top line " & TopNumber)
        ' TopNumber counts from one, so TopNumber - 1 is that line's index in the viewer; a Y
        ' within half a font height of zero means the number box lines up with the viewer rather
        ' than lagging a line behind.
        Dim TopOffset As Integer = Main.RichTextBoxFileViewer.GetPositionFromCharIndex(Main.RichTextBoxFileViewer.GetFirstCharIndexFromLine(TopNumber - 1)).Y
        Assert.InRange(TopOffset, -Main.RichTextBoxFileViewer.Font.Height \ 2, Main.RichTextBoxFileViewer.Font.Height \ 2)

        Dim Other As String = WriteLines(NewFolder(), "other.txt", "first", "second")
        ' Open File shows an open dialog answered with other.txt, and the viewer's two lines
        ' replace the 200 shown before.
        Raise(Main, "ToolStripButtonOpenFile_Click", ChooseFile(Other, "Open"))
        Assert.Equal({"first", "second"}, Main.RichTextBoxFileViewer.Lines)
        Main.Close()
    End Sub

    <Fact>
    Public Sub SelectionsInTheViewerBecomeFlagsDelimitersAndRelativeLines()
        Dim Main As Form1 = ViewNumberedLines(10)
        Dim Viewer As RichTextBoxEx = Main.RichTextBoxFileViewer
        Dim SelectOnLine = Sub(Line As Integer, Word As String)
                               Viewer.SelectionStart = Viewer.GetFirstCharIndexFromLine(Line - 1) + Viewer.Lines(Line - 1).IndexOf(Word)
                               Viewer.SelectionLength = Word.Length
                           End Sub
        SelectOnLine(3, "line 3")
        Raise(Main, "ToolStripButtonTextFlag_Click")
        Assert.Equal("line 3", Main.TextBoxTextFlag.Text)
        SelectOnLine(2, "line 2")
        Raise(Main, "ToolStripButtonStartFlag_Click")
        Assert.Equal("line 2", Main.TextBoxStartFlag.Text)
        SelectOnLine(9, "line 9")
        Raise(Main, "ToolStripButtonEndFlag_Click")
        Assert.Equal("line 9", Main.TextBoxEndFlag.Text)
        SelectOnLine(8, "Value 8")
        Raise(Main, "ToolStripButtonEndOfData_Click")
        Assert.Equal("Value 8", Main.TextBoxEndOfData.Lines(0))
        SelectOnLine(4, " ")
        Raise(Main, "ToolStripButtonDelimiters_Click")
        Assert.Equal(" ", Main.TextBoxWordDelimiter.Lines(0))
        Viewer.SelectionStart = Viewer.GetFirstCharIndexFromLine(5)
        Viewer.SelectionLength = 0
        Raise(Main, "ToolStripButtonRelativeLines_Click")
        Assert.Equal(3, CInt(Main.TextBoxRelativeLines.Text))
        Main.Close()
    End Sub

    <Fact>
    Public Sub FindAndGoToLinePlaceTheSelection()
        Dim Main As Form1 = ViewNumberedLines(30)
        Dim Viewer As RichTextBoxEx = Main.RichTextBoxFileViewer
        Dim Finder As New Form6
        Finder.Show()
        ' CurrentLocation is reset so the search starts from the top of the viewer.
        CurrentLocation = 0
        Finder.TextBoxFindText.Text = "value 1"
        Raise(Finder, "ButtonFindText_Click")
        ' Lower-case "value 1" still selects "Value 1" on line index 0 while Match Case is off.
        Assert.Equal("Value 1", Viewer.SelectedText)
        Assert.Equal(0, Viewer.GetLineFromCharIndex(Viewer.SelectionStart))
        Finder.TextBoxFindNth.Text = "2"
        ' Counting on from the first match, the next hits are "Value 10" at index 9 and "Value 11"
        ' at index 10, so the second is index 10.
        Raise(Finder, "ButtonFindNth_Click")
        Assert.Equal(10, Viewer.GetLineFromCharIndex(Viewer.SelectionStart))
        Finder.CheckBoxMatchCase.Checked = True
        ' With Match Case on, "value 1" matches nothing, and the selection stays on index 10.
        Raise(Finder, "ButtonFindText_Click")
        Assert.Equal(10, Viewer.GetLineFromCharIndex(Viewer.SelectionStart))
        Finder.TextBoxFindText.Text = "Value 1"
        CurrentLocation = 0
        Raise(Finder, "ButtonFindText_Click")
        Assert.Equal("Value 1", Viewer.SelectedText)

        Dim GoTo_ As New Form7
        GoTo_.Show()
        GoTo_.TextBoxGotoLine.Text = "25"
        Raise(GoTo_, "ButtonGoto_Click")
        ' Go To takes a 1-based line, so 25 lands on index 24; 31 lies past the 30 lines and
        ' leaves the selection where it was.
        Assert.Equal(24, Viewer.GetLineFromCharIndex(Viewer.SelectionStart))
        GoTo_.TextBoxGotoLine.Text = "31"
        Raise(GoTo_, "ButtonGoto_Click")
        Assert.Equal(24, Viewer.GetLineFromCharIndex(Viewer.SelectionStart))
        Finder.Close()
        GoTo_.Close()
        Main.Close()
    End Sub

    <Fact>
    Public Sub FontsOfTheViewerAndTheOutputsChangeAndGoBackToTheDefault()
        Dim Main As Form1 = OpenMainForm()
        Dim Picked As New Font("DejaVu Serif", 14)
        ' Presetting FontDialog1.Font means pressing OK in each of the three font dialogs returns
        ' DejaVu Serif 14.
        Main.FontDialog1.Font = Picked
        Raise(Main, "ToolStripButtonChangeFont_Click", Click("OK"))
        Raise(Main, "ToolStripButtonOutputFont_Click", Click("OK"))
        Raise(Main, "ToolStripButtonOutputStructureFont_Click", Click("OK"))
        For Each Shown As Control In {Main.RichTextBoxFileViewer, Main.RichTextBoxLineNumbers, Main.RichTextBoxOutput, Main.TreeViewOutputStructure}
            ' The line number box follows the viewer's font, so all four controls are checked; the
            ' precision argument compares to one decimal place.
            Assert.Equal(14, Shown.Font.SizeInPoints, 1)
        Next
        Raise(Main, "ToolStripButtonDefaultFont_Click")
        Raise(Main, "ToolStripButtonOutputDefaultFont_Click")
        Raise(Main, "ToolStripButtonOutputStructureDefaultFont_Click")
        For Each Shown As Control In {Main.RichTextBoxFileViewer, Main.RichTextBoxLineNumbers, Main.RichTextBoxOutput, Main.TreeViewOutputStructure}
            ' Each default-font button brings its controls back to 10 points.
            Assert.Equal(10, Shown.Font.SizeInPoints, 1)
        Next
        Main.Close()
    End Sub
End Class
