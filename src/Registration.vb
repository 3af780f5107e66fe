''' <summary>
''' A Windows form for maintaining SMS groups and their members. Groups are rows of MemberCAT for
''' the current CUSTOMER_ID and are listed in ListBox1 as "NNN Name". Members are rows of Member,
''' linked to a group through Mid, and are listed in LstMember. Each Add or Edit button toggles its
''' panel into an entry mode by checking its own caption, and it relabels the matching Delete button
''' to Save or Update, so one Delete handler performs the insert, update or delete that the caption
''' names. The group SN is always re-parsed from the leading number of ListBox1.Text, while the
''' member SN is kept in LngMCode, and after each write the list is refilled by LoadData or
''' ShowDetails.
''' </summary>
Public Class Registration
    ''' <summary>
    ''' SN of the group last clicked in ListBox1, set in ListBox1_Click and used only there to
    ''' decide whether group Edit and Delete are enabled; 0 means the selected text held no leading
    ''' number.
    ''' </summary>
    Private LngcCode As Long
    ''' <summary>
    ''' SN of the member last clicked in LstMember; the member Update and Delete branches refuse to
    ''' run while it is 0.
    ''' </summary>
    Private LngMCode As Long

    ''' <summary>
    ''' Entering add mode relabels CmdDelete to "Save" so CmdDelete_Click inserts, and it locks
    ''' ListBox1 so the selection cannot change while a new name is typed; Cancel restores the
    ''' "Add"/"Delete" captions.
    ''' </summary>
    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
        If CmdAdd.Text = "Add" Then
            CmdAdd.Text = "Cancel"
            CmdEdit.Enabled = False
            CmdDelete.Text = "Save"
            CmdDelete.Enabled = True
            ListBox1.Enabled = False
            TxtCategory.Enabled = True
            TxtCategory.Text = ""
            TxtCategory.Focus()
        Else
            CmdAdd.Text = "Add"
            CmdDelete.Text = "Delete"
            ListBox1.Enabled = True
            TxtCategory.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Edit mode keeps the name that ListBox1_Click copied into TxtCategory and relabels CmdDelete
    ''' to "Update", which CmdDelete_Click checks to run the UPDATE branch.
    ''' </summary>
    Private Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click
        If CmdEdit.Text = "Edit" Then
            CmdAdd.Enabled = False
            CmdEdit.Text = "Cancel"
            CmdDelete.Text = "Update"
            CmdDelete.Enabled = True
            ListBox1.Enabled = False
            TxtCategory.Enabled = True
            TxtCategory.Focus()
        Else
            CmdEdit.Text = "Edit"
            CmdDelete.Text = "Delete"
            CmdAdd.Enabled = True
            CmdDelete.Enabled = False
            ListBox1.Enabled = True
            TxtCategory.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Lists the customer's groups by SN, formatting each as a zero-padded SN, a space, and the
    ''' name, e.g. SN 7 named "Staff" becomes "007 Staff"; the other handlers recover the SN by
    ''' splitting this text at the first space.
    ''' </summary>
    Sub LoadData()
        Dim dao As New Dao
        Dim tbl As DataTable
        Dim sql As String
        sql = "Select * from MemberCAT Where Customer_ID=" & CUSTOMER_ID & " order by sn"
        tbl = dao.ExecuteDataTable(sql)
        ListBox1.Items.Clear()
        For Each row As DataRow In tbl.Rows
            Dim SN As Integer
            Dim Name As String
            ' The string value is converted to Integer by VB's implicit conversion before Format
            ' pads it to at least three digits.
            SN = row("SN").ToString
            Name = row("Name").ToString
            ListBox1.Items.Add(Format(SN, "000") & " " & Name)
        Next
    End Sub

    ''' <summary>
    ''' Dispatches on CmdDelete's caption: "Save" inserts, "Update" renames the selected group, and
    ''' any other caption deletes it; the empty-name check runs first for all three paths.
    ''' </summary>
    Private Sub CmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDelete.Click
        Dim dao As New Dao
        Dim strsql As String
        If TxtCategory.Text = "" Then
            MsgBox("Enter SMS group name.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            If CmdDelete.Text = "Save" Then
                Dim SN As Integer
                ' The new SN is the highest SN in the whole MemberCAT table plus one, e.g. a
                ' highest value of 12 gives 13.
                SN = ParseInt(dao.GetSingleResult("SELECT MAX(SN) FROM MemberCAT")) + 1
                ' Single quotes in the name are doubled so the text stays inside the SQL string
                ' literal.
                strsql = "Insert into MemberCat(SN,Name,Customer_ID) values(" & SN & ",'" & Replace(TxtCategory.Text, "'", "''") & "'," & CUSTOMER_ID & ")"
                dao.ExecuteDataset(strsql)
                LoadData()
                CmdAdd.Text = "Add"
                CmdDelete.Text = "Delete"
                CmdDelete.Enabled = False
                ListBox1.Enabled = True
                TxtCategory.Enabled = False
            ElseIf CmdDelete.Text = "Update" Then
                ' The SN comes from the leading token of the selected item: "007 Staff" splits to
                ' "007", and Val turns that into 7.
                strsql = "Update MemberCat set Name='" & Replace(TxtCategory.Text, "'", "''") & "' Where SN=" & Val(Split(ListBox1.Text, " ")(0))
                dao.ExecuteDataset(strsql)
                LoadData()
                CmdEdit.Text = "Edit"
                CmdDelete.Text = "Delete"
                CmdEdit.Enabled = False
                CmdAdd.Enabled = True
                CmdDelete.Enabled = False
                ListBox1.Enabled = True
                TxtCategory.Enabled = False
            Else
                ' The statement is built before the prompt, but it runs only when the user answers
                ' Yes.
                strsql = "Delete from MemberCat Where SN=" & Val(Split(ListBox1.Text, " ")(0))
                If MsgBox("Are you sure to delete record?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    dao.ExecuteDataset(strsql)
                    LoadData()
                    CmdDelete.Enabled = False
                    CmdEdit.Enabled = False
                End If
            End If
        Catch ex As Exception
            ' The button resets follow each database call, so when a call throws, the form stays
            ' in its current entry mode.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Copies everything after the first space into TxtCategory ("007 Staff Room" gives "Staff
    ''' Room"), then shows that group's members filtered by the current search text.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        LngcCode = Val(Split(ListBox1.Text, " ")(0))
        TxtCategory.Text = Mid(ListBox1.Text, InStr(ListBox1.Text, " ") + 1)
        ShowDetails(Val(Split(ListBox1.Text, " ")(0)), TxtSearch.Text)
        ' With no selection, Split("") yields one empty string and Val gives 0, so group Edit and
        ' Delete stay disabled.
        If LngcCode <> 0 Then
            CmdEdit.Enabled = True
            CmdDelete.Enabled = True
        Else
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
        End If
        ' Member Edit and Delete stay off until a member in the refreshed list is clicked.
        CmdMEdit.Enabled = False
        CmdMDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' LCode 0 lists members of every group belonging to CUSTOMER_ID; any other value restricts to
    ''' Mid = LCode, and StrText is matched as a substring of Mobile, Address or MName.
    ''' </summary>
    Sub ShowDetails(ByVal LCode As Long, ByVal StrText As String)
        Dim dao As New Dao
        Dim tbl As DataTable
        Dim sql As String
        ' Doubling quotes keeps the search text inside each LIKE pattern; an empty search gives
        ' the pattern '%%'.
        StrText = Replace(StrText, "'", "''")
        If LCode = 0 Then
            sql = "Select * from Member Where mid in (Select SN from MemberCAT Where Customer_ID=" & CUSTOMER_ID & ") and (Mobile like '%" & StrText & "%' or Address like '%" & _
            StrText & "%' or MName like '%" & StrText & "%') order by sn Asc"
        Else
            sql = "Select * from Member Where mid=" & LCode & " and (Mobile like '%" & StrText & _
            "%' or Address like '%" & StrText & "%' or MName like '%" & StrText & "%') order by sn Asc"
        End If
        tbl = dao.ExecuteDataTable(sql)
        LstMember.Items.Clear()
        For Each row As DataRow In tbl.Rows
            Dim Sno As String
            Dim MName As String
            Dim MAddress As String
            Dim MMobile As String
            Sno = row("SN").ToString
            MName = row("MName").ToString
            MAddress = row("Address").ToString
            MMobile = row("Mobile").ToString
            ' The columns are added in the order SN, name, address, mobile, and LstMember_Click
            ' reads sub-items 1 to 3 by exactly these positions.
            Dim itm As ListViewItem = LstMember.Items.Add(Sno)
            itm.SubItems.Add(MName)
            itm.SubItems.Add(MAddress)
            itm.SubItems.Add(MMobile)
        Next
    End Sub
    ''' <summary>
    ''' Only groups load at startup; the member list stays empty until a group is clicked or search
    ''' text is typed.
    ''' </summary>
    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        ' Each keystroke re-runs the query for the selected group, or for all of the customer's
        ' groups when none is selected (Val gives 0).
        ShowDetails(Val(Split(ListBox1.Text, " ")(0)), TxtSearch.Text)
    End Sub

    ''' <summary>
    ''' The captions include "&amp;" access-key markers, and the comparisons here and in
    ''' CmdMDelete_Click must match them exactly, e.g. "&amp;Save".
    ''' </summary>
    Private Sub CmdMAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMAdd.Click
        If CmdMAdd.Text = "&Add" Then
            TxtMName.Text = ""
            TxtMAddress.Text = ""
            TxtMMobile.Text = ""
            CmdMAdd.Text = "&Cancel"
            CmdMEdit.Enabled = False
            CmdMDelete.Text = "&Save"
            CmdMDelete.Enabled = True
            TxtMName.Enabled = True
            TxtMAddress.Enabled = True
            TxtMMobile.Enabled = True
            LstMember.Enabled = False
            TxtMName.Focus()
        Else
            CmdMAdd.Text = "&Add"
            CmdMDelete.Text = "&Delete"
            CmdMDelete.Enabled = False
            TxtMName.Enabled = False
            TxtMAddress.Enabled = False
            TxtMMobile.Enabled = False
            LstMember.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Edit mode keeps the field values that LstMember_Click loaded, and the Update branch writes
    ''' them back to the row in LngMCode.
    ''' </summary>
    Private Sub CmdMEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMEdit.Click
        If CmdMEdit.Text = "&Edit" Then
            CmdMEdit.Text = "&Cancel"
            CmdMDelete.Text = "&Update"
            CmdMDelete.Enabled = True
            CmdMAdd.Enabled = False
            LstMember.Enabled = False
            TxtMName.Enabled = True
            TxtMAddress.Enabled = True
            TxtMMobile.Enabled = True
            LstMember.Enabled = False
            TxtMName.Focus()
        Else
            CmdMEdit.Text = "&Edit"
            CmdMDelete.Text = "&Delete"
            CmdMAdd.Enabled = True
            TxtMName.Enabled = False
            TxtMAddress.Enabled = False
            TxtMMobile.Enabled = False
            LstMember.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The group and field checks run before every branch, so even a delete needs a selected group,
    ''' all three fields filled, and a 10-character mobile.
    ''' </summary>
    Private Sub CmdMDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMDelete.Click
        Dim dao As New Dao
        Dim strsql As String
        Dim LngGCode As Long
        LngGCode = Val(Split(ListBox1.Text, " ")(0))
        If LngGCode = 0 Then
            MsgBox("Select SMS Group from the list.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf TxtMName.Text = "" Then
            MsgBox("Enter Name.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf TxtMAddress.Text = "" Then
            MsgBox("Enter Address.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf TxtMMobile.Text = "" Then
            MsgBox("Enter Mobile in 10 digits.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf Len(TxtMMobile.Text) <> 10 Then
            MsgBox("Enter Mobile in 10 digits.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            If CmdMDelete.Text = "&Save" Then
                Dim Sno As Integer
                ' Member SNs follow the same table-wide MAX plus one rule as groups.
                Sno = ParseInt(dao.GetSingleResult("SELECT MAX(SN) FROM Member")) + 1
                ' Mid is set to the selected group's SN, which links the new member to that group
                ' for ShowDetails.
                strsql = "Insert into Member(SN,Mid,MName,Address,Mobile) values(" & Sno & "," & LngGCode & ",'" & Replace(TxtMName.Text, "'", "''") & "','" & _
                Replace(TxtMAddress.Text, "'", "''") & "','" & Replace(TxtMMobile.Text, "'", "''") & "')"
                dao.ExecuteDataset(strsql)
                ShowDetails(Val(Split(ListBox1.Text, " ")(0)), TxtSearch.Text)
                CmdMAdd.Text = "&Add"
                CmdMDelete.Text = "&Delete"
                CmdMDelete.Enabled = False
                TxtMName.Enabled = False
                TxtMAddress.Enabled = False
                TxtMMobile.Enabled = False
                LstMember.Enabled = True
            ElseIf CmdMDelete.Text = "&Update" Then
                ' A zero code means no member has been clicked since the list was last shown.
                If LngMCode = 0 Then
                    MsgBox("Select Item to to update.", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    strsql = "Update Member set MName='" & Replace(TxtMName.Text, "'", "''") & "',Address='" & Replace(TxtMAddress.Text, "'", "''") & "',Mobile='" & Replace(TxtMMobile.Text, "'", "''") & "' Where SN=" & LngMCode
                    dao.ExecuteDataset(strsql)
                    ShowDetails(Val(Split(ListBox1.Text, " ")(0)), TxtSearch.Text)
                    CmdMEdit.Text = "&Edit"
                    CmdMDelete.Text = "&Delete"
                    CmdMAdd.Enabled = True
                    CmdMAdd.Text = "&Add"
                    TxtMName.Enabled = False
                    TxtMAddress.Enabled = False
                    TxtMMobile.Enabled = False
                    LstMember.Enabled = True
                End If
            Else
                If LngMCode = 0 Then
                    MsgBox("Select Item to to delete.", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    strsql = "Delete from Member Where SN=" & LngMCode
                    dao.ExecuteDataset(strsql)
                    ShowDetails(Val(Split(ListBox1.Text, " ")(0)), TxtSearch.Text)
                    CmdMDelete.Enabled = False
                    CmdMAdd.Enabled = True
                    CmdMEdit.Enabled = False
                    LstMember.Enabled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reads the first selected item, taking its SN from the item text and the name, address and
    ''' mobile from sub-items 1 to 3 as ShowDetails laid them out.
    ''' </summary>
    Private Sub LstMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstMember.Click
        Dim itm As ListViewItem = LstMember.SelectedItems(0)
        LngMCode = Val(itm.Text)
        TxtMName.Text = itm.SubItems.Item(1).Text
        TxtMAddress.Text = itm.SubItems.Item(2).Text
        TxtMMobile.Text = itm.SubItems.Item(3).Text
        If LngMCode <> 0 Then
            CmdMEdit.Enabled = True
            CmdMDelete.Enabled = True
        Else
            CmdMEdit.Enabled = False
            CmdMDelete.Enabled = False
        End If
        itm = Nothing
    End Sub

    Private Sub LstMember_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstMember.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The typed character is replaced by what NumericValues returns for it given the current text.
    ''' </summary>
    Private Sub TxtMMobile_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMMobile.KeyPress
        e.KeyChar = NumericValues(TxtMMobile.Text, e.KeyChar, False)
    End Sub
    Private Sub TxtMMobile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMMobile.TextChanged

    End Sub

    ''' <summary>
    ''' The typed character is replaced by whatever GetValidKeys returns for it.
    ''' </summary>
    Private Sub TxtMName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMName.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMName.TextChanged

    End Sub

    Private Sub TxtCategory_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles TxtCategory.Layout

    End Sub

    Private Sub TxtCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCategory.TextChanged

    End Sub

    ''' <summary>
    ''' Same character replacement as the name field, through GetValidKeys.
    ''' </summary>
    Private Sub TxtMAddress_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMAddress.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMAddress.TextChanged

    End Sub
End Class
