''' <summary>
''' The Calendar dialog of the schedule: the time picked is added to the start times as a new line.
''' </summary>
Public Class Form2

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim CalendarForm1 As Form1 = Application.OpenForms("Form1")
        Try
            If CalendarForm1.TextBoxStartTimes.Text <> "" Then CalendarForm1.TextBoxStartTimes.AppendText(vbCrLf)
            CalendarForm1.TextBoxStartTimes.AppendText(DateTimePicker1.Value.ToString())
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch
        End Try
    End Sub

End Class
