''' <summary>
''' Lets the user view, test and save the database connection settings kept per customer in
''' Database_Setting. On load the form fills its fields from the stored row for CUSTOMER_ID. Saving
''' replaces that row by a delete followed by an insert, then calls LoadSetting; when StrSoftType is
''' not "School" it also mirrors the connection fields into a NetSMS table on the NextDAO
''' connection, creating the table first if IsTableFound reports it missing. The exam field is shown
''' only for the "School" type, a rule applied both on load and on selection change.
''' </summary>
Public Class DatabaseSetting
    ''' <summary>
    ''' Any failure in the query or field filling is shown in a message box, and the fields keep
    ''' whatever values they already held.
    ''' </summary>
    Private Sub DatabaseSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim mydao As New Dao
            Dim sql As String = "Select * from Database_Setting Where Customer_ID=" & CUSTOMER_ID & ""
            Dim tbl As DataTable = mydao.ExecuteDataTable(sql)
            If tbl.Rows.Count > 0 Then
                ' If several rows match, each one overwrites the fields, so the last row returned
                ' is what the form shows; with no rows nothing is filled.
                For Each row As DataRow In tbl.Rows()
                    LblSN.Text = row.Item("ID").ToString
                    TxtStype.Text = row.Item("Database_Type").ToString
                    TxtServer.Text = row.Item("Server_Name").ToString
                    TxtDatabase.Text = row.Item("Database_Name").ToString
                    TxtUser.Text = row.Item("User_Name").ToString
                    TxtPassword.Text = row.Item("Password").ToString
                    TxtFooter.Text = row.Item("Send_By").ToString
                    TxtExam.Text = row.Item("Exam").ToString

                    ' Applies the same exam visibility rule as TxtStype_SelectedIndexChanged so
                    ' the exam field matches the type just loaded.
                    If TxtStype.Text = "School" Then
                        LblExam.Visible = True
                        TxtExam.Visible = True
                    Else
                        LblExam.Visible = False
                        TxtExam.Visible = False
                    End If
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Try
            Dim mydao As New Dao
            ' The delete is only built here; it runs after every field has passed the checks
            ' below, so an incomplete form never removes the stored row.
            Dim sqlDel As String = "Delete from Database_Setting WHERE Customer_ID=" & CUSTOMER_ID & ""
            ' Checks run in order and stop at the first empty field; the exam field is not checked
            ' at all.
            If TxtStype.Text = "" Then
                MsgBox("Select Software type from the list.", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf TxtServer.Text = "" Then
                MsgBox("Type Server name.", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf TxtDatabase.Text = "" Then
                MsgBox("Type Database name.", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf TxtUser.Text = "" Then
                MsgBox("Enter Server Login UserName.", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf TxtPassword.Text = "" Then
                MsgBox("Enter Database Password.", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf TxtFooter.Text = "" Then
                MsgBox("Insert Footer of message.", MsgBoxStyle.Critical)
                Exit Sub
            Else

                ' Doubling single quotes keeps each value a single SQL string literal, so a value
                ' like ab'c is sent as 'ab''c'.
                Dim DatabaseType As String = Replace(TxtStype.Text, "'", "''")
                Dim SName As String = Replace(TxtServer.Text, "'", "''")
                Dim Dbase As String = Replace(TxtDatabase.Text, "'", "''")
                Dim duser As String = Replace(TxtUser.Text, "'", "''")
                Dim pwd As String = Replace(TxtPassword.Text, "'", "''")
                Dim sfoot As String = Replace(TxtFooter.Text, "'", "''")
                ' Val reads only a leading number, so "12abc" gives 12 and empty or non-numeric
                ' text gives 0.
                Dim SExam As Integer = Val(TxtExam.Text)
                ' Any earlier rows for this customer are removed before the insert; if the insert
                ' then fails, the delete has already run and the catch only shows the message.
                mydao.ExecuteDataset(sqlDel)
                Dim sql As String = "Insert into DATABASE_SETTING(SERVER_NAME,DATABASE_NAME,USER_NAME,PASSWORD,CUSTOMER_ID,SEND_BY,DATABASE_TYPE,Exam) values('" & SName & "','" & Dbase & "','" & duser & "','" & pwd & "'," & CUSTOMER_ID & ",'" & sfoot & "','" & DatabaseType & "'," & SExam & ")"
                mydao.ExecuteDataset(sql)
                MsgBox("Record saved.", MsgBoxStyle.Information)
                LoadSetting()
                ' The branch is decided by StrSoftType after LoadSetting, not directly by
                ' TxtStype.Text.
                If StrSoftType <> "School" Then
                    Dim ndao As New NextDAO
                    If IsTableFound("NetSMS") = False Then
                        ' NetSMS has no Send_By or Exam columns, so only the connection fields and
                        ' the type are mirrored.
                        Dim str As String = "Create Table NetSMS(Server_Name varchar(60),Database_Name Varchar(30),User_Name Varchar(30),Password Varchar(30),Customer_ID Int,Database_Type varchar(30))"
                        ndao.ExecuteDataset(str)
                        Dim sql1 As String = "Insert into NetSMS(SERVER_NAME,DATABASE_NAME,USER_NAME,PASSWORD,CUSTOMER_ID,DATABASE_TYPE) values('" & SName & "','" & Dbase & "','" & duser & "','" & pwd & "'," & CUSTOMER_ID & ",'" & DatabaseType & "')"
                        ndao.ExecuteDataset(sql1)
                    Else
                        ' Same delete-then-insert replacement as for Database_Setting, done on the
                        ' NextDAO connection.
                        ndao.ExecuteDataset("Delete from NetSMS Where Customer_ID=" & CUSTOMER_ID)
                        Dim sql2 As String = "Insert into NetSMS(SERVER_NAME,DATABASE_NAME,USER_NAME,PASSWORD,CUSTOMER_ID,DATABASE_TYPE) values('" & SName & "','" & Dbase & "','" & duser & "','" & pwd & "'," & CUSTOMER_ID & ",'" & DatabaseType & "')"
                        ndao.ExecuteDataset(sql2)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    ''' <summary>
    ''' Looks the name up in Information_Schema.Tables through NextDAO and returns True at the first
    ''' matching row, False when none; the match is by name only, across all schemas.
    ''' </summary>
    Public Function IsTableFound(ByVal TblName As String) As Boolean
        Dim ndao As New NextDAO
        Dim str As String = "Select * from Information_Schema.Tables Where Table_Name='" & Replace(TblName, "'", "''") & "'"
        For Each row As DataRow In ndao.ExecuteDataTable(str).Rows()
            Return True
        Next
        Return False
    End Function
    Private Sub TxtDType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnect.Click
        Try
            ' The shared Str* values are assigned before the test, so they hold the typed values
            ' even when the test fails.
            StrDatabaseType = TxtStype.Text
            StrDatabase = TxtDatabase.Text
            StrServer = TxtServer.Text
            StrUser = TxtUser.Text
            StrPassword = TxtPassword.Text
            Dim ndao As New NextDAO
            Dim constr As String = "Provider=SQLOLEDB.1;Persist Security Info=False;User ID=" & StrUser & ";pwd=" & StrPassword & ";Initial Catalog=" & StrDatabase & ";Data Source=" & StrServer
            ndao.TestConnection(TxtStype.Text, constr)
            MsgBox("Test connection succeeded.", MsgBoxStyle.Information)
        Catch ex As Exception
            ' Every exception, whether from bad credentials or an unreachable server, gives this
            ' same message, and the exception text is not shown.
            MsgBox("Selected database not connected.", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TxtServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtServer.SelectedIndexChanged

    End Sub

    Private Sub TxtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPassword.TextChanged

    End Sub

    Private Sub TxtDatabaseFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TxtStype_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtStype.Click

    End Sub

    Private Sub TxtStype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtStype.SelectedIndexChanged
        ' The exam field is visible only for the exact text "School"; under the default binary
        ' comparison "school" hides it.
        If TxtStype.Text = "School" Then
            LblExam.Visible = True
            TxtExam.Visible = True
        Else
            LblExam.Visible = False
            TxtExam.Visible = False
        End If
    End Sub
End Class
