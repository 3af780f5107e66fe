' Maintains the KeyPerson rows for the current CUSTOMER_ID through a list view, three text boxes
' and a notice checkbox. The Add and Edit buttons switch the form between browsing and entry,
' relabelling the third button as Save or Update, and that button's handler picks insert, update
' or delete from its caption. Clicking a list row copies its columns into the inputs and keeps its
' SN in LngCode, which Update and Delete use as the target key. After each write, and on load or
' any search keystroke, ShowList rebuilds the list from the database.
Imports System.Data.OleDb

Public Class KeyPerson
    ''' <summary>
    ''' SN of the row last clicked in the list; 0 until a row is clicked, and kept until another
    ''' click replaces it.
    ''' </summary>
    Dim LngCode As Long = 0
    Private Sub CmdMAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMAdd.Click
        ' The caption doubles as the mode flag: "&Add" means browsing, "&Cancel" means a new
        ' record is being entered. Disabling the list stops a row click from refilling the inputs
        ' or changing LngCode mid-entry.
        If CmdMAdd.Text = "&Add" Then
            TxtMName.Text = ""
            TxtMAddress.Text = ""
            TxtMMobile.Text = ""
            CmdMAdd.Text = "&Cancel"
            CmdMEdit.Enabled = False
            CmdMDelete.Text = "&Save"
            TxtMName.Enabled = True
            CmdMDelete.Enabled = True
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

    Private Sub CmdMEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMEdit.Click
        ' Unlike Add, Edit keeps the field values loaded by the last row click, so they are
        ' changed in place.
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

    Private Sub CmdMDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMDelete.Click
        ' All three fields are checked before any branch, including delete; the mobile must be
        ' exactly 10 characters, so "98765" is rejected.
        If TxtMName.Text = "" Then
            MsgBox("Enter Name.", MsgBoxStyle.Critical)
        ElseIf TxtMAddress.Text = "" Then
            MsgBox("Enter Address.", MsgBoxStyle.Critical)
        ElseIf TxtMMobile.Text = "" Then
            MsgBox("Enter Mobile in 10 digits.", MsgBoxStyle.Critical)
        ElseIf Len(TxtMMobile.Text) <> 10 Then
            MsgBox("Enter Mobile in 10 digits.", MsgBoxStyle.Critical)
        Else
            Try
                Dim ObjDao As New Dao
                Dim Query As String
                Dim notify As Long = 0
                ' SendNotice is written as a number, 1 when the box is ticked and 0 otherwise.
                If CheckBox1.Checked Then
                    notify = 1
                Else
                    notify = 0
                End If

                ' Dispatches on the caption set by Add or Edit; any other caption, normally
                ' "&Delete", falls through to the delete path.
                If CmdMDelete.Text = "&Save" Then
                    Dim SN As Integer
                    ' The next SN is the table-wide maximum plus one, not limited to this
                    ' customer, e.g. a current maximum of 41 gives 42.
                    SN = ParseInt(ObjDao.GetSingleResult("SELECT MAX(SN) FROM KeyPerson")) + 1
                    ' Single quotes are doubled so a name like O'Neil stays inside its SQL
                    ' literal; SN, CUSTOMER_ID and notify are numbers and go in unquoted.
                    Query = "Insert into KeyPerson(SN,Name,Address,Mobile,Customer_ID,SendNotice) values(" & SN & ",'" & Replace(TxtMName.Text, "'", "''") & "','" & Replace(TxtMAddress.Text, "'", "''") & "','" & Replace(TxtMMobile.Text, "'", "''") & "'," & CUSTOMER_ID & "," & notify & ")"
                    ObjDao.ExecuteDataset(Query)
                    ShowList(TxtSearch.Text)
                    CmdMAdd.Text = "&Add"
                    CmdMDelete.Text = "&Delete"
                    CmdMDelete.Enabled = False
                    TxtMName.Enabled = False
                    TxtMAddress.Enabled = False
                    TxtMMobile.Enabled = False
                    LstMember.Enabled = True
                    CmdMDelete.Enabled = False
                ElseIf CmdMDelete.Text = "&Update" Then
                    ' The row is picked by LngCode from the last list click; Customer_ID is left
                    ' unchanged.
                    Query = "Update KeyPerson set Name='" & Replace(TxtMName.Text, "'", "''") & "',Address='" & Replace(TxtMAddress.Text, "'", "''") & "',Mobile='" & Replace(TxtMMobile.Text, "'", "''") & "',SendNotice=" & notify & " Where SN=" & LngCode
                    ObjDao.ExecuteDataset(Query)
                    ShowList(TxtSearch.Text)
                    CmdMEdit.Text = "&Edit"
                    CmdMDelete.Text = "&Delete"
                    CmdMAdd.Enabled = True
                    TxtMName.Enabled = False
                    TxtMAddress.Enabled = False
                    TxtMMobile.Enabled = False
                    LstMember.Enabled = True
                    CmdMDelete.Enabled = False
                    CmdMEdit.Enabled = False
                Else
                    ' Answering No leaves the record, the fields and the buttons as they are.
                    If MsgBox("Are you to delete the record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Query = "Delete from KeyPerson Where SN=" & LngCode
                        ObjDao.ExecuteDataset(Query)
                        ShowList(TxtSearch.Text)
                        CmdMDelete.Enabled = False
                        CmdMEdit.Enabled = False
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub LstMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstMember.Click
        Dim Lvi As ListViewItem
        ' Column 0 holds SN and subitems 1 to 4 hold name, address, mobile and SendNotice, in the
        ' order ShowList adds them.
        Lvi = LstMember.SelectedItems(0)
        LngCode = Val(Lvi.Text)
        TxtMName.Text = Lvi.SubItems(1).Text
        TxtMAddress.Text = Lvi.SubItems(2).Text
        TxtMMobile.Text = Lvi.SubItems(3).Text
        Dim notify As String = Lvi.SubItems(4).Text

        ' Val("1") is 1, so only that value ticks the box; "0" or an empty cell clears it.
        If Val(notify) = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        CmdMDelete.Enabled = True
        CmdMEdit.Enabled = True
        Lvi = Nothing
    End Sub

    ''' <summary>
    ''' Empty search text lists every row for the customer; otherwise a row matches when its name,
    ''' address or mobile contains the text, e.g. "98" matches any mobile containing 98. Results are
    ''' ordered by SN.
    ''' </summary>
    Sub ShowList(ByVal StrText As String)
        Try
            Dim ObjDao As New Dao
            Dim Query As String
            If StrText = "" Then
                Query = "Select * from KeyPerson Where Customer_ID=" & CUSTOMER_ID & " order by sn"
            Else
                Dim SafeText As String = Replace(StrText, "'", "''")
                Query = "Select * from KeyPerson Where Customer_ID=" & CUSTOMER_ID & " and (Name like '%" & SafeText & "%' or Address like '%" & SafeText & "%' or Mobile like '%" & SafeText & "%') order by sn"
            End If
            Dim DT As DataTable
            DT = ObjDao.ExecuteDataTable(Query)
            Dim Lvi As ListViewItem, sn As String, pname As String, address As String, mobile As String, notify As String
            ' Clearing first means the list shows only the rows of the current query.
            LstMember.Items.Clear()
            For Each Dr As DataRow In DT.Rows
                sn = Dr("SN").ToString
                pname = Dr("Name").ToString
                address = Dr("Address").ToString
                mobile = Dr("Mobile").ToString
                notify = Dr("SendNotice").ToString
                ' The subitem order here must match the indices read in LstMember_Click.
                Lvi = LstMember.Items.Add(sn)
                Lvi.SubItems.Add(pname)
                Lvi.SubItems.Add(address)
                Lvi.SubItems.Add(mobile)
                Lvi.SubItems.Add(notify)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub KeyPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowList(TxtSearch.Text)
    End Sub

    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        ' Each keystroke reruns the query, so the list follows the search box as it is typed.
        Call ShowList(TxtSearch.Text)
    End Sub

    Private Sub LstMember_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstMember.SelectedIndexChanged

    End Sub

    Private Sub TxtMMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMMobile.KeyPress
        ' Assigning KeyChar replaces the typed character with whatever the helper returns, letting
        ' it change or block keystrokes in the mobile box.
        e.KeyChar = NumericValues(TxtMMobile.Text, e.KeyChar, True)
    End Sub

    Private Sub TxtMMobile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMMobile.TextChanged

    End Sub

    Private Sub TxtMName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMName.KeyPress
        ' Name and address keystrokes pass through the same replacement step, using GetValidKeys.
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMName.TextChanged

    End Sub

    Private Sub TxtMAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMAddress.KeyPress
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtMAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMAddress.TextChanged

    End Sub
End Class
