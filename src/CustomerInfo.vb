''' <summary>
''' Keeps the CUSTOMER table in step with a form: a list view shows the customers that match the
''' search box, clicking a row copies it into the edit fields, and one button runs an insert, update
''' or delete. CmdAdd and CmdEdit switch between their own caption and "Cancel", and they set
''' CmdDelete's caption to "Save" or "Update". CmdDelete_Click reads that caption to choose which
''' statement to run. LngMCode holds the ID of the clicked row and is the key for updates and
''' deletes. After each write, ShowDetails reruns the current search so the list matches the table.
''' </summary>
Public Class CustomerInfo
    Dim LngcCode As Long
    ''' <summary>
    ''' ID of the row last clicked in LstMember, set by LstMember_Click and used as the WHERE key by
    ''' the update and delete statements.
    ''' </summary>
    Dim LngMCode As Long

    Private Sub CmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
        ' The button caption serves as the mode flag, so the captions set here must match the
        ' strings CmdDelete_Click compares against.
        If CmdAdd.Text = "Add" Then
            CmdAdd.Text = "Cancel"
            CmdEdit.Enabled = False
            CmdDelete.Text = "Save"
            CmdDelete.Enabled = True
            LstMember.Enabled = False
            Dim dataAccess As New Dao
            ' Previews the next ID as MAX(ID)+1 padded to three digits, so MAX(ID)=41 shows "042".
            ' The insert statement does not send this value.
            LblCustomerID.Text = Format(ParseInt(dataAccess.GetSingleResult("SELECT MAX(ID) FROM Customer")) + 1, "000")
        Else
            ' Cancelling restores the "Delete" caption and re-enables the list so a row can be
            ' chosen again.
            CmdAdd.Text = "Add"
            CmdDelete.Text = "Delete"
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
            LstMember.Enabled = True
        End If
    End Sub

    Private Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click
        ' The list is locked while editing, so LngMCode keeps the ID that the update will target.
        If CmdEdit.Text = "Edit" Then
            CmdAdd.Enabled = False
            CmdEdit.Text = "Cancel"
            CmdDelete.Text = "Update"
            CmdDelete.Enabled = True
            LstMember.Enabled = False
        Else
            CmdEdit.Text = "Edit"
            CmdDelete.Text = "Delete"
            CmdAdd.Enabled = True
            CmdDelete.Enabled = False
            LstMember.Enabled = True
        End If
    End Sub

    Public Sub ShowDetails(ByVal StrText As String)
        Dim dataAccess As New Dao
        ' Doubles single quotes so the text stays inside the quoted LIKE patterns. For example,
        ' O'Neil becomes O''Neil.
        Dim safeText As String = Replace(StrText, "'", "''")
        ' Matches the text as a substring of Name, Address, Mobile or Phone, sorted by ID. Empty
        ' text puts '%%' in each pattern.
        Dim sqlString As String = "Select * from CUSTOMER Where Name like '%" & safeText & "%' or Address like '%" & _
        safeText & "%' or Mobile like '%" & safeText & "%' or Phone like '%" & safeText & "%' order by ID Asc"
        Dim customerList As DataTable = dataAccess.ExecuteDataTable(sqlString)

        LstMember.Items.Clear()
        For Each row As DataRow In customerList.Rows
            Dim sn, Name, Address, Phone, Mobile, persms, disabled As String
            sn = row.Item("ID").ToString
            Name = row.Item("Name").ToString
            Address = row.Item("Address").ToString
            Phone = row.Item("Phone").ToString
            Mobile = row.Item("Mobile").ToString
            persms = row.Item("PersmsRs").ToString

            ' A Disable value of 1 is shown as "Disabled" and anything else as "Enabled".
            ' LstMember_Click turns this text back into the checkbox state.
            If row.Item("Disable").ToString = 1 Then
                disabled = "Disabled"
            Else
                disabled = "Enabled"
            End If

            ' The column order is ID, Name, Address, Phone, Mobile, PersmsRs, status.
            ' LstMember_Click reads SubItems 1 to 6 by position, so both places must change
            ' together.
            Dim ListValue As ListViewItem = LstMember.Items.Add(sn)
            ListValue.SubItems.Add(Name)
            ListValue.SubItems.Add(Address)
            ListValue.SubItems.Add(Phone)
            ListValue.SubItems.Add(Mobile)
            ListValue.SubItems.Add(persms)
            ListValue.SubItems.Add(disabled)
        Next
    End Sub

    Private Sub CmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDelete.Click
        Dim strSQL As String
        Dim StrName, StrAddress, StrPhone, StrMobile, StrSearch As String
        Dim DblPersms As Double
        Dim bytDisabled As Byte
        Dim dataAccess As New Dao
        Try
            StrName = Replace(TxtMName.Text, "'", "''")
            StrAddress = Replace(TxtMAddress.Text, "'", "''")
            StrPhone = Replace(TxtPhone.Text, "'", "''")
            StrMobile = Replace(TxtMMobile.Text, "'", "''")
            StrSearch = TxtSearch.Text
            ' Val reads the leading number and gives 0 for text that is not numeric. Str always
            ' writes a period as the decimal separator, so 2.5 becomes " 2.5" in the SQL.
            DblPersms = Val(Txtpersms.Text)
            If ChDisable.Checked = True Then
                bytDisabled = 1
            Else
                bytDisabled = 0
            End If

            ' The caption decides the action: "Save" inserts, "Update" updates the row LngMCode,
            ' and any other caption deletes that row.
            If CmdDelete.Text = "Save" Then
                strSQL = "Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values('" & StrName & "','" & StrAddress & "','" & StrPhone & "','" & StrMobile & "'," & Str(DblPersms) & "," & bytDisabled & ")"

                dataAccess.ExecuteDataset(strSQL)
                ' Refreshes the list with the search text captured above, then returns the buttons
                ' to browse mode.
                ShowDetails(StrSearch)
                CmdAdd.Text = "Add"
                CmdDelete.Text = "Delete"
                CmdDelete.Enabled = False
                LstMember.Enabled = True

            ElseIf CmdDelete.Text = "Update" Then
                strSQL = "Update CUSTOMER set Name='" & StrName & "',Address='" & StrAddress & "',Phone='" & StrPhone & "',Mobile='" & StrMobile & "',PerSMSRs=" & Str(DblPersms) & _
                ",Disable=" & bytDisabled & " Where ID=" & LngMCode

                dataAccess.ExecuteDataset(strSQL)
                ShowDetails(StrSearch)
                CmdEdit.Text = "Edit"
                CmdDelete.Text = "Delete"
                CmdEdit.Enabled = False
                CmdAdd.Enabled = True
                CmdDelete.Enabled = False
                LstMember.Enabled = True
            Else
                ' The delete goes ahead only when FoundRecord returns False for this ID, and only
                ' after the user confirms.
                If FoundRecord(LngMCode) = False Then
                    If (MsgBox("Are you sure to delete record?", vbQuestion + vbYesNo) = vbYes) Then
                        strSQL = "Delete from CUSTOMER Where ID=" & LngMCode
                        dataAccess.ExecuteDataset(strSQL)
                        ShowDetails(StrSearch)
                        CmdDelete.Enabled = False
                        CmdEdit.Enabled = False
                    End If
                Else
                    MsgBox("Record found in SMS_OUT.", MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
            ' If a statement throws, the code that resets the buttons is skipped. The mode and
            ' captions stay as they were, so the user can try again or cancel.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CustomerInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dataAccess As New Dao
        ' Uses the same next-ID preview as Add, then fills the list with the current search text.
        LblCustomerID.Text = Format(ParseInt(dataAccess.GetSingleResult("SELECT MAX(ID) FROM Customer")) + 1, "000")

        ShowDetails(TxtSearch.Text)
    End Sub

    Private Sub LstMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstMember.Click
        Dim ListValue As ListViewItem
        Dim StrDisable As String
        ' Reads the first selected item and copies its subitems into the edit fields in the column
        ' order set by ShowDetails.
        ListValue = LstMember.SelectedItems(0)
        LngMCode = Val(ListValue.Text)
        TxtMName.Text = ListValue.SubItems(1).Text
        TxtMAddress.Text = ListValue.SubItems(2).Text
        TxtPhone.Text = ListValue.SubItems(3).Text
        TxtMMobile.Text = ListValue.SubItems(4).Text
        Txtpersms.Text = ListValue.SubItems(5).Text
        StrDisable = ListValue.SubItems(6).Text
        If StrDisable = "Disabled" Then
            ChDisable.Checked = True
        Else
            ChDisable.Checked = False
        End If
        ' An ID of 0, for example when Val finds no number in the first column, keeps Edit and
        ' Delete disabled.
        If LngMCode <> 0 Then
            CmdEdit.Enabled = True
            CmdDelete.Enabled = True
        Else
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
        End If
        ListValue = Nothing
    End Sub

    Private Sub LstMember_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstMember.SelectedIndexChanged

    End Sub

    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        ' Reloads the list from the database on every change to the search text.
        ShowDetails(TxtSearch.Text)
    End Sub

    Private Sub TxtMName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMName.KeyPress
        ' The character returned by GetValidKeys replaces the typed key. The address and phone
        ' fields use the same filter.
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMName.TextChanged

    End Sub

    Private Sub TxtMAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMAddress.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMAddress.TextChanged

    End Sub

    Private Sub TxtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPhone.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPhone.TextChanged

    End Sub

    Private Sub TxtMMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMMobile.KeyPress
        ' The mobile field calls NumericValues with False and the per-SMS field calls it with
        ' True. In both cases the returned character replaces the typed one.
        e.KeyChar = NumericValues(TxtMMobile.Text, e.KeyChar, False)
    End Sub

    Private Sub TxtMMobile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMMobile.TextChanged

    End Sub

    Private Sub Txtpersms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txtpersms.KeyPress
        e.KeyChar = NumericValues(Txtpersms.Text, e.KeyChar, True)
    End Sub

    Private Sub Txtpersms_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtpersms.TextChanged

    End Sub
End Class
