''' <summary>
''' Form that passes the typed key to enterKey, restarts the application when the check succeeds,
''' and otherwise reports an invalid key; closing without an accepted key marks the dialog as
''' cancelled.
''' </summary>
Public Class regKeyInput
    Private clsFileReaderObj As New STPT_3_Assembly.clsFileReader
    Private validRegFlag As Boolean = False

    Private Sub btn_submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_submit.Click
        If clsFileReaderObj.enterKey(tb_regKey.Text) Then
            ' Set before Restart, which closes this form; the closing handler then leaves
            ' DialogResult untouched.
            validRegFlag = True
            MessageBox.Show("Thank you for registering!")
            Application.Restart()
        Else
            MessageBox.Show("Invalid Registration Key")
        End If
    End Sub

    Private Sub regKeyInput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If validRegFlag = False Then
            ' Any close without an accepted key, including the window's close box, yields Cancel
            ' for code that showed this form as a dialog.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
