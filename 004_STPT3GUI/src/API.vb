''' <summary>
''' Line positions in a RichTextBox, worked out from RichTextBox members.
''' </summary>
Public Module API
    ''' <summary>
    ''' The zero-based number of the top line shown: the first line whose middle lies inside the
    ''' box, as the box may be scrolled part of a line. Line positions are used because Mono finds
    ''' no character at a point while the box's tab page is not shown.
    ''' </summary>
    Public Function FirstVisibleLine(ByVal Box As RichTextBox) As Integer
        Dim Low As Integer = 0
        Dim High As Integer = LineCount(Box) - 1
        While Low < High
            Dim Middle As Integer = (Low + High) \ 2
            If Box.GetPositionFromCharIndex(Box.GetFirstCharIndexFromLine(Middle)).Y + Box.Font.Height \ 2 < 0 Then
                Low = Middle + 1
            Else
                High = Middle
            End If
        End While
        Return Low
    End Function

    ''' <summary>
    ''' The number of lines, counting an empty last line.
    ''' </summary>
    Public Function LineCount(ByVal Box As RichTextBox) As Integer
        Return Box.GetLineFromCharIndex(Box.TextLength) + 1
    End Function
End Module
