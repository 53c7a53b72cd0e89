''' <summary>
''' Line positions in a RichTextBox, worked out from RichTextBox members.
''' </summary>
Public Module API
    ''' <summary>
    ''' The zero-based number of the top line shown: the line that fills most of the top row, as
    ''' the box may be scrolled part of a line.
    ''' </summary>
    Public Function FirstVisibleLine(ByVal Box As RichTextBox) As Integer
        Return Box.GetLineFromCharIndex(Box.GetCharIndexFromPosition(New Point(0, Box.Font.Height \ 2)))
    End Function

    ''' <summary>
    ''' The number of lines, counting an empty last line.
    ''' </summary>
    Public Function LineCount(ByVal Box As RichTextBox) As Integer
        Return Box.GetLineFromCharIndex(Box.TextLength) + 1
    End Function
End Module
