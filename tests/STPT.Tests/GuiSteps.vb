Imports STPT_3_Assembly
Imports System.Reflection
Imports System.Windows.Forms
Imports STPT_3_GUI

''' <summary>
''' Drives the main form as a user does, under Xvfb: its handlers run by name, as the click or
''' change that raises them, and modal dialogs are answered as they open.
''' </summary>
Public Module GuiSteps

    ''' <summary>
    ''' The main form as the program opens it, with the options kept in OptionsFolder, by default a
    ''' new folder of the test's own.
    ''' </summary>
    Public Function OpenMainForm(Optional ByVal OptionsFolder As String = Nothing) As Form1
        PersonalFolder = If(OptionsFolder, NewFolder()) & IO.Path.DirectorySeparatorChar
        OptionsFile = PersonalFolder & "STPTOptions.txt"
        Dim Main As New Form1
        Xunit.Assert.Empty(AnswerDialogs(AddressOf Main.Show))
        Return Main
    End Function

    ''' <summary>
    ''' Runs one of the form's event handlers by name, as the click or change that raises it, and
    ''' answers the dialogs it opens with Answers (see AnswerDialogs).
    ''' </summary>
    Public Function Raise(ByVal Form As Form, ByVal Handler As String, ByVal ParamArray Answers() As Action(Of Form)) As List(Of String)
        Dim Args As EventArgs = EventArgs.Empty
        If Form.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).GetParameters()(1).ParameterType Is GetType(MouseEventArgs) Then
            Args = New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        End If
        Return AnswerDialogs(Sub() Invoke(Form, Handler, Form, Args), Answers)
    End Function

    ''' <summary>
    ''' Answers the modal dialogs that open while Action runs, in turn, with Answers; returns the
    ''' texts each dialog showed, its title and controls joined by "|". A dialog beyond the answers
    ''' is cancelled and listed with "unexpected: " in front.
    ''' </summary>
    Public Function AnswerDialogs(ByVal Action As Action, ByVal ParamArray Answers() As Action(Of Form)) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Watcher As New Timer With {.Interval = 100}
        AddHandler Watcher.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Dialog.Modal AndAlso Dialog.Visible Then
                        Dim Texts As String = String.Join("|", {Dialog.Text}.Concat(AllControls(Dialog).Select(Function(C) C.Text)))
                        If Shown.Count < Answers.Length Then
                            Shown.Add(Texts)
                            Answers(Shown.Count - 1)(Dialog)
                        Else
                            Shown.Add("unexpected: " & Texts)
                            Dialog.DialogResult = DialogResult.Cancel
                        End If
                    End If
                Next
            End Sub
        Watcher.Start()
        Try
            Action()
        Finally
            Watcher.Stop()
        End Try
        Application.DoEvents()
        Return Shown
    End Function

    ''' <summary>
    ''' Clicks the dialog's button with this caption.
    ''' </summary>
    Public Function Click(ByVal Caption As String) As Action(Of Form)
        Return Sub(Dialog) CType(AllControls(Dialog).First(Function(C) TypeOf C Is Button AndAlso C.Text = Caption), Button).PerformClick()
    End Function

    ''' <summary>
    ''' Types the path into a file dialog's file name box and clicks its button with this caption.
    ''' </summary>
    Public Function ChooseFile(ByVal FilePath As String, ByVal Caption As String) As Action(Of Form)
        Return Sub(Dialog)
                   AllControls(Dialog).OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = FilePath
                   Click(Caption)(Dialog)
               End Sub
    End Function

    Private Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(C) {C}.Concat(AllControls(C)))
    End Function
End Module
