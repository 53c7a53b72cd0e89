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
        Using Format As New StringFormat(StringFormatFlags.LineLimit)
            e.Graphics.MeasureString(PageText, Font, e.MarginBounds.Size, Format, CharsFitted, LinesFilled)
            If Not measureOnly Then e.Graphics.DrawString(PageText.Substring(0, CharsFitted), Font, Brushes.Black, e.MarginBounds, Format)
        End Using
        Return charFrom + CharsFitted
    End Function

    ''' <summary>
    ''' FormatRange keeps nothing between pages, so there is nothing to release.
    ''' </summary>
    Public Sub FormatRangeDone()
    End Sub
End Class
