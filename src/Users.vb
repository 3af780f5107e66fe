Imports System.Data.SqlClient
Public Class Users
    ''' <summary>
    ''' Holds the ID of the user last clicked in ListBox1, or zero when the click landed on no
    ''' entry. The Update and Delete branches of CmdDelete_Click build their WHERE clause from it,
    ''' so a list click must set it before either branch runs.
    ''' </summary>
    Private LngUID As Long
    Private Sub Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users are loaded first, then the customer IDs offered in TxtCustomerID.
        LoadData()
        LoadID()
    End Sub
    ''' <summary>
    ''' Refills ListBox1 with every USERS row in ID order. Each entry is the ID padded to three
    ''' digits, a space, then the name, so ID 7 named admin shows as "007 admin". ListBox1_Click
    ''' depends on this layout to read the ID back from the text before the first space.
    ''' </summary>
    Sub LoadData()
        Dim Dao As New Dao
        Try
            Dim StrSql As String = "Select * from USERS order by ID"
            Dim DataTable As DataTable = Dao.ExecuteDataTable(StrSql)
            ' Clearing happens only after the query returns, so if the query throws, the old
            ' entries stay in the list.
            ListBox1.Items.Clear()

            For Each Dr As DataRow In DataTable.Rows
                ' The ID is turned into text and then into an Integer so that Format can pad it.
                ' An ID above 999 prints with all of its digits.
                Dim Id As Integer = Dr("ID").ToString()
                Dim User_Name As String = Dr("User_Name").ToString()
                ListBox1.Items.Add(Format(Id, "000") & " " & User_Name)
            Next
        Catch ex As Exception
            ' Err carries the caught exception, so a failure shows its number and message, and the
            ' form stays open.
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the drop list of TxtCustomerID with every CUSTOMER ID, padded to three digits. This is
    ''' the same format ShowDetails writes into the box, and Val later reads "007" back as 7.
    ''' </summary>
    Sub LoadID()
        Try
            Dim Dao As New Dao
            Dim StrSql As String = "Select ID from CUSTOMER order by ID"
            Dim DataTable As DataTable = Dao.ExecuteDataTable(StrSql)
            TxtCustomerID.Items.Clear()
            For Each Dr As DataRow In DataTable.Rows
                Dim Id As Integer = Dr("ID").ToString()
                TxtCustomerID.Items.Add(Format(Id, "000"))
            Next
        Catch ex As Exception
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' Takes the text before the first space, so "007 admin" gives "007" and then 7. With no
        ' entry selected the text is empty, Val returns 0, and only Add stays enabled.
        LngUID = Val(Split(ListBox1.Text, " ")(0))
        ShowDetails(LngUID)
        If LngUID <> 0 Then
            CmdAdd.Enabled = True
            CmdEdit.Enabled = True
            CmdDelete.Enabled = True
        Else
            CmdAdd.Enabled = True
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the USERS row with the given ID into the input fields. If no row matches, the loop
    ''' never runs and the fields keep what they already showed.
    ''' </summary>
    Sub ShowDetails(ByVal LngCode As Long)
        Dim Dao As New Dao
        Dim StrSql As String = "Select * from USERS Where ID=" & LngCode
        Dim DataTable As DataTable = Dao.ExecuteDataTable(StrSql)
        For Each Dr As DataRow In DataTable.Rows
            Dim Id As Integer = Dr("ID").ToString()
            Dim User_Name As String = Dr("User_Name").ToString()
            Dim Mobile As String = Dr("Mobile").ToString()
            Dim Password As String = Dr("Password").ToString()
            Dim Customer_ID As Integer = Dr("Customer_ID").ToString()
            Dim Disable As Integer = Dr("Disable").ToString()
            TxtUser.Text = User_Name
            TxtMobile.Text = Mobile
            TxtPassword.Text = Password
            TxtCustomerID.Text = Format(Customer_ID, "000")
            ' Any Disable value other than 1 leaves the box unchecked.
            If Disable = 1 Then
                ChDisable.Checked = True
            Else
                ChDisable.Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Toggles between Add and Cancel. Add mode relabels CmdDelete as Save, so its next click
    ''' inserts a user, and locks the list so LngUID cannot change. Cancel restores Delete and
    ''' leaves Edit and Delete off until the list is clicked again.
    ''' </summary>
    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
        If CmdAdd.Text = "Add" Then
            CmdAdd.Text = "Cancel"
            CmdDelete.Text = "Save"
            CmdEdit.Enabled = False
            CmdDelete.Enabled = True
            ListBox1.Enabled = False
            TxtUser.Focus()
        Else
            CmdAdd.Text = "Add"
            CmdEdit.Enabled = False
            CmdDelete.Text = "Delete"
            CmdDelete.Enabled = False
            ListBox1.Enabled = True
        End If
    End Sub

    Private Sub TxtUser_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUser.GotFocus

    End Sub

    Private Sub TxtUser_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUser.KeyPress
        ' The character returned by GetValidKeys replaces the typed one. TxtPassword uses the same
        ' rule.
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUser.TextChanged

    End Sub

    Private Sub TxtPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPassword.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtCustomerID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCustomerID.KeyPress
        ' NumericValues receives the current text as well as the key, and its result replaces the
        ' typed key.
        e.KeyChar = NumericValues(TxtCustomerID.Text, e.KeyChar, False)
    End Sub

    ''' <summary>
    ''' The caption of CmdDelete selects the action: Save inserts, Update rewrites the row for
    ''' LngUID, and Delete removes it after confirmation. CmdAdd_Click and CmdEdit_Click set these
    ''' captions, so the strings in all three handlers must match.
    ''' </summary>
    Private Sub CmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDelete.Click
        Try
            If CmdDelete.Text = "Save" Then
                If TxtUser.Text = "" Then
                    MsgBox("Enter User Name.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' Only the character count is checked, so any text exactly 10 characters long
                ' passes.
                If Len(TxtMobile.Text) <> 10 Then
                    MsgBox("Enter mobile number in 10 digit.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If TxtPassword.Text = "" Then
                    MsgBox("Enter User Password.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' Val reads leading digits, so "007" gives 7, while empty or non-numeric text
                ' gives 0 and is refused.
                If Val(TxtCustomerID.Text) = 0 Then
                    MsgBox("Select Customer ID from the list.", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' Single quotes are doubled so each value stays inside its quoted SQL literal.
                ' CustID and DisableA are appended without quotes.
                Dim UserName As String = Replace(TxtUser.Text, "'", "''")
                Dim Mobile As String = Replace(TxtMobile.Text, "'", "''")
                Dim Password As String = Replace(TxtPassword.Text, "'", "''")
                Dim CustID As Double = Val(TxtCustomerID.Text)
                Dim DisableA As Byte
                If ChDisable.Checked = True Then
                    DisableA = 1
                Else
                    DisableA = 0
                End If
                ' ID is not in the column list, so the database supplies its value.
                Dim StrSql As String = "Insert into Users(User_Name,Mobile,Password,Customer_ID,Disable) values('" & UserName & "','" & Mobile & "','" & Password & "'," & CustID & "," & DisableA & ")"
                Dim Dao As New Dao
                Dao.ExecuteDataset(StrSql)
                ' After the insert, the list is reloaded and the buttons return to idle. Edit and
                ' Delete stay off until a list click sets LngUID.
                LoadData()
                CmdAdd.Text = "Add"
                CmdDelete.Text = "Delete"
                CmdEdit.Enabled = False
                CmdDelete.Enabled = False
                CmdAdd.Enabled = True
                ListBox1.Enabled = True

            ElseIf CmdDelete.Text = "Update" Then
                If TxtUser.Text = "" Then
                    MsgBox("Enter User Name.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If Len(TxtMobile.Text) <> 10 Then
                    MsgBox("Enter mobile number in 10 digit.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If TxtPassword.Text = "" Then
                    MsgBox("Enter User Password.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If Val(TxtCustomerID.Text) = 0 Then
                    MsgBox("Select Customer ID from the list.", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                Dim Disable As Byte
                If ChDisable.Checked = True Then
                    Disable = 1
                Else
                    Disable = 0
                End If

                Dim UserName As String = Replace(TxtUser.Text, "'", "''")
                Dim Mobile As String = Replace(TxtMobile.Text, "'", "''")
                Dim Password As String = Replace(TxtPassword.Text, "'", "''")
                Dim Customer_ID As Long = Val(TxtCustomerID.Text)
                ' The WHERE clause uses the LngUID from the last list click. The list was locked
                ' when Edit was pressed, so that value cannot have changed.
                Dim StrSql As String = "Update USERS set User_Name='" & UserName & "',Mobile='" & Mobile & "',Password='" & Password & "',Customer_ID=" & Customer_ID & ",Disable=" & Disable & " Where ID=" & LngUID
                Dim Dao As New Dao
                Dao.ExecuteDataset(StrSql)
                LoadData()
                ' Resetting the caption of CmdEdit ends edit mode, in the same way as its Cancel
                ' branch.
                CmdEdit.Text = "Edit"
                CmdDelete.Text = "Delete"
                CmdEdit.Enabled = False
                CmdDelete.Enabled = False
                CmdAdd.Enabled = True
                ListBox1.Enabled = True

            ElseIf CmdDelete.Text = "Delete" Then
                ' The delete runs only on a Yes answer. Afterwards LngUID and the enabled buttons
                ' keep their current values.
                If MsgBox("Are you sure to delete user account?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim StrSql As String = "Delete from Users Where ID=" & LngUID
                    Dim Dao As New Dao
                    Dao.ExecuteDataset(StrSql)
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors CmdAdd_Click for editing. Entering edit mode relabels CmdDelete as Update and locks
    ''' the list and Add. Cancel resets both captions and leaves Edit and Delete off until the next
    ''' list click.
    ''' </summary>
    Private Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click
        If CmdEdit.Text = "Edit" Then
            CmdEdit.Text = "Cancel"
            CmdDelete.Text = "Update"
            CmdAdd.Enabled = False
            CmdDelete.Enabled = True
            ListBox1.Enabled = False
        Else
            CmdEdit.Text = "Edit"
            CmdDelete.Text = "Delete"
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
            CmdAdd.Enabled = True
            ListBox1.Enabled = True
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
End Class
