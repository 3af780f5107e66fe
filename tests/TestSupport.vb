''' <summary>
''' Helpers shared by the tests.
''' </summary>
Public Module TestSupport
    ''' <summary>
    ''' Runs action on this thread and answers each message box it opens with answer, as a user would,
    ''' through a timer that the box's own message loop runs. Returns the boxes' texts in order.
    ''' </summary>
    Public Function AnswerDialogs(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Answerer As New Timer With {.Interval = 50}
        AddHandler Answerer.Tick,
            Sub()
                For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Box.GetType.Name = "MessageBoxForm" AndAlso Box.DialogResult = DialogResult.None Then
                        Texts.Add(Box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                        Box.DialogResult = answer
                    End If
                Next
            End Sub
        Answerer.Start()
        Try
            action()
        Finally
            Answerer.Dispose()
        End Try
        Return Texts
    End Function
End Module
