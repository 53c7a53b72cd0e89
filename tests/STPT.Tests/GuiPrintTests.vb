Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports STPT_3_GUI
Imports Xunit

''' <summary>
''' Printing needs an installed printer under Mono, even for a preview: the README's PDF printer.
''' </summary>
Public Class GuiPrintTests

    ''' <summary>
    ''' 300 lines of text run over several printed pages.
    ''' </summary>
    Private Const LineCount As Integer = 300

    Private Shared Function ViewLongText() As Form1
        Dim Folder As String = NewFolder()
        Dim Main As Form1 = OpenMainForm()
        Raise(Main, "ToolStripButtonNewDatabase_Click", ChooseFile(IO.Path.Combine(Folder, "print.stp"), "Save"))
        Main.TextBoxFileName.Text = WriteLines(Folder, "long.txt", Enumerable.Range(1, LineCount).Select(Function(N) "Line " & N & " of a text that runs over several pages").ToArray())
        ' Viewing the file fills RichTextBoxFileViewer, whose text the page slices are cut from
        ' later.
        Raise(Main, "ButtonViewFile_Click")
        Return Main
    End Function

    ''' <summary>
    ''' Prints the form's PrintDocument through a preview controller; returns the page images.
    ''' </summary>
    Private Shared Function PreviewPages(ByVal Main As Form1) As Image()
        ' The preview controller collects each page as an image instead of sending it to the
        ' printer.
        Dim Preview As New PreviewPrintController
        Main.PrintDocument1.PrintController = Preview
        Main.PrintDocument1.Print()
        Return Preview.GetPreviewPageInfo().Select(Function(Page) Page.Image).ToArray()
    End Function

    ''' <summary>
    ''' The number of bands of rows with ink on a page: one per line of text drawn.
    ''' </summary>
    Private Shared Function LinesDrawn(ByVal Page As Image) As Integer
        ' The page is drawn onto a white sheet so that areas it leaves unpainted read as white
        ' rather than as the new bitmap's empty pixels.
        Dim Sheet As New Bitmap(Page.Width, Page.Height)
        Using Drawing As Graphics = Graphics.FromImage(Sheet)
            Drawing.Clear(Color.White)
            Drawing.DrawImage(Page, 0, 0)
        End Using
        Dim Bands As Integer = 0
        Dim InBand As Boolean = False
        ' A band starts at each pixel row holding a dark pixel directly after a row without one.
        ' For example, inked rows 10–20 and 30–40 give 2.
        For Y As Integer = 0 To Sheet.Height - 1
            Dim Inked As Boolean = False
            For X As Integer = 0 To Sheet.Width - 1
                If Sheet.GetPixel(X, Y).GetBrightness() < 0.5 Then Inked = True : Exit For
            Next
            If Inked And Not InBand Then Bands += 1
            InBand = Inked
        Next
        Return Bands
    End Function

    <Fact>
    Public Sub PrintPreviewDrawsEveryLineOfALongTextOnceOverSeveralPages()
        Dim Main As Form1 = ViewLongText()
        Dim Starts As New List(Of Integer) From {0}
        ' When this handler runs, the form's own handler has already advanced m_nFirstCharOnPage.
        ' Starts therefore becomes 0, the start of page 2, and so on, ending with the 0 the field
        ' is reset to after the last page.
        AddHandler Main.PrintDocument1.PrintPage, Sub(Sender, E) Starts.Add(CInt(GetField(Main, "m_nFirstCharOnPage")))
        Assert.Equal("Close", Raise(Main, "ToolStripButtonPrintPreview_Click", Click("Close")).Single().Split("|"c).Last(Function(T) T <> ""))
        Dim PreviewedPages As Integer = Starts.Count - 1
        Assert.True(PreviewedPages > 1, "pages " & PreviewedPages)
        ' The last entry being 0 shows the form resets its page start after the preview, so the
        ' next print begins at the top.
        Assert.Equal(0, Starts.Last())

        Starts = New List(Of Integer) From {0}
        Dim Pages As Image() = PreviewPages(Main)
        Assert.Equal(PreviewedPages, Pages.Length)
        Dim Text As String = Main.RichTextBoxFileViewer.Text
        ' The final 0 is replaced by the text length, so that Starts(Page) to Starts(Page + 1)
        ' cuts out exactly one page's text.
        Starts(Starts.Count - 1) = Text.Length
        For Page As Integer = 0 To Pages.Length - 1
            ' Trailing LFs are trimmed so that splitting counts only the lines actually drawn on
            ' the page.
            Dim OnPage As String = Text.Substring(Starts(Page), Starts(Page + 1) - Starts(Page)).TrimEnd(ControlChars.Lf)
            Assert.StartsWith("Line ", OnPage)
            Assert.Equal(OnPage.Split(ControlChars.Lf).Length, LinesDrawn(Pages(Page)))
        Next
        Main.Close()
    End Sub

    <Fact>
    Public Sub PageSetupMarginsAndOrientationChangeThePages()
        Dim Main As Form1 = ViewLongText()
        Raise(Main, "ToolStripButtonPrintPreview_Click", Click("Close"))
        Dim Portrait As Integer = PreviewPages(Main).Length
        Raise(Main, "ToolStripButtonPageSetup_Click", Sub(Dialog)
                                                            ' The page setup dialog's controls are found by
                                                            ' name, landscape is chosen and the top margin is
                                                            ' set to 50.
                                                            Dialog.Controls.Find("radio_landscape", True).Cast(Of RadioButton)().Single().Checked = True
                                                            Dialog.Controls.Find("textbox_top", True).Single().Text = "50"
                                                            Click("OK")(Dialog)
                                                        End Sub)
        Assert.True(Main.PrintDocument1.DefaultPageSettings.Landscape)
        ' Margins are in hundredths of an inch. The 50 typed arrives as 197 within 1, which
        ' matches 50 / 25.4 × 100 ≈ 196.9.
        Assert.Equal(197, Main.PrintDocument1.DefaultPageSettings.Margins.Top, 1.0)
        Dim Landscape As Integer = PreviewPages(Main).Length
        ' Landscape fits fewer lines per page, so the same text needs more pages.
        Assert.True(Landscape > Portrait, Landscape & " landscape pages against " & Portrait)
        Main.Close()
    End Sub

    <Fact>
    Public Sub PrintAndPrintPreviewEachReachTheirOwnEndInEitherOrder()
        Dim Main As Form1 = ViewLongText()
        Main.RichTextBoxOutput.Text = "parsed" & vbLf & "output"
        Dim Previewed As New List(Of Boolean)
        ' EndPrint records whether each finished job was a preview. The alternating result shows
        ' each job ended under its own controller, whichever came before it.
        AddHandler Main.PrintDocument1.EndPrint, Sub(Sender, E) Previewed.Add(Main.PrintDocument1.PrintController.IsPreview)
        Raise(Main, "ToolStripButtonPrintPreview_Click", Click("Close"))
        Raise(Main, "ToolStripButtonPrint_Click", Click("OK"))
        Raise(Main, "ToolStripButtonPrintPreview_Click", Click("Close"))
        Raise(Main, "ToolStripButtonOutputPrint_Click", Click("OK"))
        Raise(Main, "ToolStripButtonOutputPrintPreview_Click", Click("Close"))
        Assert.Equal({True, False, True, False, True}, Previewed)
        Main.Close()
    End Sub
End Class
