' Answers the modal dialogs (InputBox, MsgBox, file and font dialogs) that a command shows.
Friend Class Prompts
    Implements IDisposable

    ' Each answer is "Button" or "Button:text to type first", taken in order.
    Private ReadOnly Answers As Queue(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Private ReadOnly Answered As New HashSet(Of Form)
    ' The prompt of each dialog that was shown, in order.
    Public ReadOnly Shown As New List(Of String)

    Public Sub New(ParamArray answers() As String)
        Me.Answers = New Queue(Of String)(answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If TypeOf f Is IniFilesManager.Form1 OrElse Not f.Visible OrElse Not Answered.Add(f) Then Return
        ' Mono's MessageBox draws its text, kept in msgbox_text; an InputBox shows its prompt in a Label.
        Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim label = f.Controls.OfType(Of Label)().FirstOrDefault()
        Shown.Add(If(text IsNot Nothing, text.GetValue(f), If(label Is Nothing, f.Text, label.Text)))
        If Answers.Count = 0 Then
            f.Close()
            Return
        End If
        Dim answer = Answers.Dequeue().Split({":"c}, 2)
        ' Answered once this Tick has returned: a timer does not tick again inside its own Tick.
        f.BeginInvoke(New Action(
            Sub()
                If answer.Length = 2 Then
                    f.Controls.OfType(Of Control)().First(Function(c) TypeOf c Is TextBox OrElse
                        (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = answer(1)
                End If
                Dim button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = answer(0))
                If button Is Nothing Then f.Close() Else button.PerformClick()
            End Sub))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
