' Searches the text of the open Form1's file viewer for the entered text and selects the match
' found. Both search buttons read and advance the shared CurrentLocation, so repeated clicks
' continue from just past the previous match. Once a search finds nothing, CurrentLocation becomes
' -1 and both handlers then do nothing until it is set again elsewhere. The match-case box is read
' into FindOptions on every click, and focus returns to Form1 so the selection is visible.
Imports STPT_3_Assembly.ModuleCommon

Public Class Form6

    Dim FindOptions As RichTextBoxFinds = RichTextBoxFinds.None

#Region "Button Handlers"

    ' Find next instance of the Text
    Private Sub ButtonFindText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFindText.Click
        ' If Form1 is not open, the later member access fails and the empty Catch ignores it.
        Dim FindForm1 As Form1 = Application.OpenForms("Form1")
        Try
            If CheckBoxMatchCase.Checked = True Then
                FindOptions = RichTextBoxFinds.MatchCase
            Else
                FindOptions = RichTextBoxFinds.None
            End If
            If CurrentLocation <> -1 Then
                CurrentLocation = FindForm1.RichTextBoxFileViewer.Find(TextBoxFindText.Text, CurrentLocation, FindOptions)
                ' Leaves before focusing Form1, with CurrentLocation kept at -1 so later clicks
                ' stop searching.
                If CurrentLocation = -1 Then Exit Sub
                FindForm1.RichTextBoxFileViewer.SelectionStart = CurrentLocation
                FindForm1.RichTextBoxFileViewer.SelectionLength = Len(TextBoxFindText.Text)
                ' Moves past the match so the next Find does not return it again; a match at 10 of
                ' "abc" continues from 13.
                CurrentLocation = CurrentLocation + Len(TextBoxFindText.Text)
            End If
            FindForm1.Focus()
        Catch
        End Try
    End Sub

    ' Cancel
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch
        End Try
    End Sub

    ' Find the nth instance of the Text
    Private Sub ButtonFindNth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFindNth.Click
        Dim FindForm1 As Form1 = Application.OpenForms("Form1")
        Try
            Dim Index As Integer
            ' Val gives 0 for empty or non-numeric text, so the loop then runs zero times.
            Dim Nth As Integer = Val(TextBoxFindNth.Text)
            Index = 0
            If CheckBoxMatchCase.Checked = True Then
                FindOptions = RichTextBoxFinds.MatchCase
            Else
                FindOptions = RichTextBoxFinds.None
            End If
            If CurrentLocation <> -1 Then  ' Continue where we left off if CurrentLocation <> -1
                ' Each pass selects one match, so the nth match after the current position ends up
                ' selected; with fewer matches, the last one found stays selected.
                For Index = 1 To Nth
                    If CurrentLocation <> -1 Then
                        CurrentLocation = FindForm1.RichTextBoxFileViewer.Find(TextBoxFindText.Text, CurrentLocation, FindOptions)
                        If CurrentLocation = -1 Then Exit For
                        FindForm1.RichTextBoxFileViewer.SelectionStart = CurrentLocation
                        FindForm1.RichTextBoxFileViewer.SelectionLength = Len(TextBoxFindText.Text)
                        CurrentLocation = CurrentLocation + Len(TextBoxFindText.Text)
                    End If
                Next
            End If
            FindForm1.Focus()
        Catch
        End Try
    End Sub

#End Region

End Class
