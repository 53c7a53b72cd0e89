''' <summary>
''' A form whose only handler closes it when its close button is clicked.
''' </summary>
Public Class Form9

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Try
            Me.Close()
        Catch
        End Try
    End Sub

End Class
