''' <summary>Helpers shared by the tests.</summary>
Public Module TestSupport
    ''' <summary>
    ''' Runs action and answers each message box that opens meanwhile, as a user would: it presses the
    ''' button captioned with the next of answers, or the default button once they are used up.
    ''' Returns the texts of the message boxes in the order they opened.
    ''' </summary>
    Public Function AnswerDialogs(ByVal action As Action, ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick,
            Sub()
                Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains("MessageBox"))
                If box Is Nothing Then Exit Sub
                texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                Dim answer As String = If(texts.Count <= answers.Length, answers(texts.Count - 1), Nothing)
                Dim btn As IButtonControl = If(answer Is Nothing, box.AcceptButton, box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer))
                If btn Is Nothing Then box.Close() Else btn.PerformClick()
            End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Dispose()
        End Try
        Return texts
    End Function
End Module
