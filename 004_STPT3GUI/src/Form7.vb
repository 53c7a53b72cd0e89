''' <summary>
''' Moves the caret in Form1's file viewer to the start of a one-based line number typed by the
''' user, or closes the form.
''' </summary>
Public Class Form7

#Region "Button Methods"

    ' Goto line
    Private Sub ButtonGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGoto.Click
        Dim GotoForm1 As Form1 = Application.OpenForms("Form1")
        Try
            ' Only numbers from 1 up to the viewer's line count pass, and Val of empty text is 0.
            If TextBoxGotoLine.Text <> "" And Val(TextBoxGotoLine.Text) > 0 And _
                Val(TextBoxGotoLine.Text) <= API.LineCount(GotoForm1.RichTextBoxFileViewer) Then
                ' Go to this line number
                Dim Start As Long = GotoForm1.RichTextBoxFileViewer.GetFirstCharIndexFromLine(Val(TextBoxGotoLine.Text) - 1)
                ' GetFirstCharIndexFromLine counts from zero, so entering 1 gives the first line's
                ' start; length 0 places the caret without selecting.
                GotoForm1.RichTextBoxFileViewer.SelectionStart = Start
                GotoForm1.RichTextBoxFileViewer.SelectionLength = 0
            End If
            GotoForm1.Focus()
        Catch
        End Try
    End Sub

    ' Close the form
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Try
            Me.Close()
        Catch
        End Try
    End Sub

#End Region

End Class
