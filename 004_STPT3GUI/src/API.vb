''' <summary>
''' Line positions in a RichTextBox, worked out from RichTextBox members.
''' </summary>
Public Module API
    ''' <summary>
    ''' The zero-based number of the top line shown.
    ''' </summary>
    Public Function FirstVisibleLine(ByVal Box As RichTextBox) As Integer
        Return Box.GetLineFromCharIndex(Box.GetCharIndexFromPosition(New Point(0, 0)))
    End Function

    ''' <summary>
    ''' The number of lines, counting an empty last line.
    ''' </summary>
    Public Function LineCount(ByVal Box As RichTextBox) As Integer
        Return Box.GetLineFromCharIndex(Box.TextLength) + 1
    End Function
End Module
