''' <summary>
''' Carries a status reply of ErrorCode, Msg, Id and Extra. The parameterless constructor starts as
''' failure "1" with "Internal error.", which ParseDbResult keeps when no row is read.
''' </summary>
Public Class DbResult
    Public ErrorCode As String
    Public Msg As String
    Public Id As String
    Public Extra As String = ""
    Sub New()
        ErrorCode = "1"
        Id = ""
        Msg = "Internal error."
    End Sub

    Public Sub New(ByVal _errorCode As String, ByVal _msg As String, ByVal _id As String)
        ErrorCode = _errorCode
        Msg = _msg
        Id = _id
    End Sub

    Public Sub SetError(ByVal ErrorCodeValue As String, ByVal MsgValue As String, ByVal IdValue As String)
        ErrorCode = ErrorCodeValue
        Msg = MsgValue
        Id = IdValue
    End Sub
End Class
