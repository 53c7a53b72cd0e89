''' <summary>
''' The Extended ASCII dialog: the character with the code picked (0 to 255) goes into the word
''' delimiters as a new line.
''' </summary>
Public Class Form5

    Private Sub NumericUpDownCode_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownCode.ValueChanged
        LabelCharacter.Text = ChrW(CInt(NumericUpDownCode.Value))
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim DelimiterForm1 As Form1 = Application.OpenForms("Form1")
        Try
            If DelimiterForm1.TextBoxWordDelimiter.Text <> "" Then DelimiterForm1.TextBoxWordDelimiter.AppendText(vbCrLf)
            DelimiterForm1.TextBoxWordDelimiter.AppendText(ChrW(CInt(NumericUpDownCode.Value)))
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch
        End Try
    End Sub

End Class
