''' <summary>
''' Changes the logged-in user's password. It first checks the old password by looking for a USERS
''' row that matches the shared StrUserName and CUSTOMER_ID and the typed text. It then refuses an
''' empty new password, or one that differs from its confirmation, each with a message and no
''' change. Only after all three checks pass does it update the row and the shared StrUserPassword,
''' then close the form. Any exception shows its number and description.
''' </summary>
Public Class ChangePassword
    Private Sub CmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdChange.Click
        Try
            Dim Dao As New Dao
            Dim StrSql As String = "Select * from USERS Where User_Name=? and Customer_ID=? and Password=?"
            If Dao.ExecuteDataTable(StrSql, StrUserName, CUSTOMER_ID, TxtOldPassword.Text).Rows.Count = 0 Then
                MsgBox("Old Password is not correct.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If TxtNewPassword.Text = "" Then
                MsgBox("Enter New Password.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If TxtNewPassword.Text <> TxtConfirmPassword.Text Then
                MsgBox("New Password and Confirm Password do not match.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            StrSql = "Update USERS set Password=? Where User_Name=? and Customer_ID=?"
            Dao.ExecuteDataTable(StrSql, TxtNewPassword.Text, StrUserName, CUSTOMER_ID)
            StrUserPassword = TxtNewPassword.Text
            MsgBox("Password changed successfully.", MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub
End Class
