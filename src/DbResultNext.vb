''' <summary>
''' Carries a database call's outcome as string code, message, id and extra text, plus a separate
''' name/value pair type; the empty constructor starts as failure, code "1" with "Internal error.",
''' and SetError overwrites code, message and id.
''' </summary>
Public Class DbResultNext
    Public ErrorCode As String
    Public Msg As String
    Public Id As String
    Public Extra As String = ""
    Public Sub New()
        ErrorCode = "1"
        Id = ""
        Msg = "Internal error."
    End Sub

    Public Sub New(ByVal _errorCode As String, ByVal _msg As String, ByVal _id As String)
        Me.ErrorCode = _errorCode
        Me.Msg = _msg
        Me.Id = _id
    End Sub

    Public Sub SetError(ByVal ErrorCodeValue As String, ByVal MsgValue As String, ByVal IdValue As String)
        ErrorCode = ErrorCodeValue
        Msg = MsgValue
        Id = IdValue
    End Sub

End Class

Public Class FieldValueNext
    Public Name As String
    Public Value As String
End Class
