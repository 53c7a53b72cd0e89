Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that prints its text page by page. FormatRange lays the text out in the box's
''' font inside the page margins and draws it with the page's Graphics.
''' </summary>
Public Class RichTextBoxEx
    Inherits RichTextBox

    ''' <summary>
    ''' Lays out the text from charFrom up to charTo in e.MarginBounds, whole lines only, and draws
    ''' it unless measureOnly is set. Returns the index of the first character that did not fit.
    ''' </summary>
    Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
        Dim PageText As String = Text.Substring(charFrom, charTo - charFrom)
        Dim CharsFitted, LinesFilled As Integer
        ' The page is laid out in points: Mono's printer graphics place text in points whatever
        ' the page unit, so in points the text stays inside the margins there too. MarginBounds
        ' is in hundredths of an inch. LineLimit lays out only the whole lines that fit; NoClip,
        ' as Mono clips text drawn in points on a preview page short of its rectangle.
        Dim PageUnit As GraphicsUnit = e.Graphics.PageUnit
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim Margins As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
        Using Format As New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.NoClip)
            e.Graphics.MeasureString(PageText, Font, Margins.Size, Format, CharsFitted, LinesFilled)
            If Not measureOnly Then e.Graphics.DrawString(PageText.Substring(0, CharsFitted), Font, Brushes.Black, Margins, Format)
        End Using
        e.Graphics.PageUnit = PageUnit
        Return charFrom + CharsFitted
    End Function

    ''' <summary>
    ''' FormatRange keeps nothing between pages, so there is nothing to release.
    ''' </summary>
    Public Sub FormatRangeDone()
    End Sub
End Class
