''' <summary>
''' Logs a user in from the typed name and password: both must be non-empty, a USERS row must match
''' them, and a row whose Disable is 1 is refused. The first matching row's Customer_ID, User_Name
''' and Password are copied into the shared CUSTOMER_ID, StrUserName and StrUserPassword, which
''' ChangePassword reads. StrUName gets GetUserName's result for a non-zero customer, otherwise the
''' user name. Main is then shown; Cancel ends the program.
''' </summary>
Public Class Security
    Private Sub CmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLogin.Click
        Try
            If TxtUser.Text = "" Or TxtPassword.Text = "" Then
                MsgBox("Enter User Name and Password.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim Dao As New Dao
            Dim StrSql As String = "Select * from USERS Where User_Name=? and Password=?"
            Dim DataTable As DataTable = Dao.ExecuteDataTable(StrSql, TxtUser.Text, TxtPassword.Text)
            If DataTable.Rows.Count = 0 Then
                MsgBox("Invalid User Name or Password.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim Dr As DataRow = DataTable.Rows(0)
            Dim Disable As Integer = Dr("Disable").ToString()
            If Disable = 1 Then
                MsgBox("User account is disabled.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            CUSTOMER_ID = Dr("Customer_ID").ToString()
            StrUserName = Dr("User_Name").ToString()
            StrUserPassword = Dr("Password").ToString()
            If CUSTOMER_ID <> 0 Then
                StrUName = GetUserName(CUSTOMER_ID)
            Else
                StrUName = StrUserName
            End If
            Main.Show()
        Catch ex As Exception
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        End
    End Sub
End Class
