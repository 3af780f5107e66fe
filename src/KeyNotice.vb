''' <summary>
''' Lists the DMR rows of the current CUSTOMER_ID and lets the user add, edit or delete them. When
''' an item is picked, the form shows that row's date, details and active flag. CmdAdd and CmdEdit
''' switch the form into an entry mode and relabel CmdDelete as "Save" or "Update", and
''' CmdDelete_Click picks its action from that caption. LngCode carries the SN of the last clicked
''' item into update and delete, and every change rebuilds the list through LoadData.
''' </summary>
Public Class KeyNotice
    ''' <summary>
    ''' LoadData does not reset this value, so after a delete it still holds the removed SN until
    ''' another item is clicked.
    ''' </summary>
    Dim LngCode As Integer
    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
        ' The button caption is the mode state: "Add" enters entry mode, and any other caption
        ' ("Cancel") leaves it.
        If CmdAdd.Text = "Add" Then
            CmdAdd.Text = "Cancel"
            CmdEdit.Enabled = False
            CmdDelete.Text = "Save"
            CmdDelete.Enabled = True
            ListBox1.Enabled = False
            TxtDetails.Enabled = True
            TxtDetails.Text = ""
            TxtDetails.Focus()

            ChActive.Enabled = True
            ChActive.Checked = False
            Dim objBS As BSUtility = New BSUtility
            ' Today's date, converted by GetADToBS, fills TxtDate, and Save stores this text as
            ' tDate.
            TxtDate.Text = objBS.GetADToBS(Date.Now)

        Else
            CmdAdd.Text = "Add"
            CmdDelete.Text = "Delete"
            ' Cancelling does not re-enable CmdEdit, which stays disabled until a list item is
            ' clicked again.
            CmdDelete.Enabled = False
            ListBox1.Enabled = True
            TxtDetails.Enabled = False

            ChActive.Enabled = False

        End If
    End Sub

    Private Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click
        If CmdEdit.Text = "Edit" Then
            CmdEdit.Text = "Cancel"
            CmdAdd.Enabled = False
            ' Update later keys on LngCode, which comes from the list click that enabled this
            ' button.
            CmdDelete.Text = "Update"
            ListBox1.Enabled = False
            TxtDetails.Enabled = True
            ChActive.Enabled = True
            TxtDetails.Focus()
        Else
            CmdEdit.Text = "Edit"
            CmdAdd.Enabled = True
            CmdDelete.Text = "Delete"
            CmdDelete.Enabled = False
            ListBox1.Enabled = True
            TxtDetails.Enabled = False

            ChActive.Enabled = False
        End If
    End Sub

    Private Sub ListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' For an item that is "0007 " followed by a date, Split takes "0007" and Val gives 7. Text
        ' without a leading number gives 0.
        LngCode = Val(Split(ListBox1.Text, " ")(0))
        ' Shows the text after the first space, which is the date part. ShowDetails overwrites it
        ' when the row is found.
        TxtDate.Text = Mid(ListBox1.Text, InStr(ListBox1.Text, " ") + 1)
        ShowDetails(LngCode)
        ' For an Integer, Nothing compares as 0, so SN 0 or unparsable text disables edit and
        ' delete.
        If LngCode <> Nothing Then
            CmdEdit.Enabled = True
            CmdDelete.Enabled = True
        Else
            CmdEdit.Enabled = False
            CmdDelete.Enabled = False
        End If
    End Sub
    Sub ShowDetails(ByVal LCode As Long)
        Dim ObjDao As New Dao
        Dim strSQL As String
        ' If no row matches, the loop body never runs and the fields keep their previous values.
        strSQL = "Select * from DMR Where sn=" & LCode & " and Customer_ID=" & CUSTOMER_ID
        Dim DtData As DataTable = ObjDao.ExecuteDataTable(strSQL)
        For Each dtrow As DataRow In DtData.Rows
            TxtDate.Text = dtrow("tDate").ToString()
            TxtDetails.Text = dtrow("Details").ToString()
            ' Active is stored as 1 or 0. Any value other than 1 leaves the box unchecked.
            ChActive.Checked = IIf(dtrow("Active") = 1, True, False)


        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
    Private Sub KeyNotice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objBS As BSUtility = New BSUtility
        TxtDate.Text = objBS.GetADToBS(Date.Now)
        LoadData()
    End Sub
    Sub LoadData()
        Dim ObjDao As New Dao
        Dim strSQL As String
        ' Sorting Active ascending lists inactive (0) rows before active ones, each group with the
        ' newest tDate first.
        strSQL = "Select * from DMR Where Customer_ID=" & CUSTOMER_ID & " order by Active,tDate Desc"
        Dim DtData As DataTable = ObjDao.ExecuteDataTable(strSQL)
        ListBox1.Items.Clear()
        For Each dtrow As DataRow In DtData.Rows
            Dim SN As Integer
            Dim TDate As String
            SN = dtrow("SN").ToString()
            TDate = dtrow("tDate").ToString()
            ' SN is padded to four digits and followed by a space, so ListBox1_Click reads it back
            ' before the space and the date after it. For example, SN 7 gives "0007 " followed by
            ' the date.
            ListBox1.Items.Add(Format(SN, "0000") & " " & TDate)
        Next
    End Sub
    Private Sub CmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDelete.Click
        Dim ObjDao As New Dao

        Dim Msg As String
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult

        ' This blank-details check also runs before a delete.
        If TxtDetails.Text = "" Then
            MsgBox("Enter daily market rate.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            If CmdDelete.Text = "Save" Then
                ' The maximum SN is taken over the whole table, not just this customer. For
                ' example, a maximum of 41 gives the new row SN 42.
                Dim SN As Integer = ParseInt(ObjDao.GetSingleResult("SELECT MAX(SN) FROM DMR")) + 1
                Dim FlgActive As Integer
                FlgActive = IIf(ChActive.Checked = True, 1, 0)
                ' Single quotes are doubled so the text stays inside the SQL string literals.
                ' Numeric values are joined in directly.
                Dim StrSave As String = "Insert into DMR(SN,tDate,Details,Active,Customer_ID) values(" & SN & ",'" & TxtDate.Text.Replace("'", "''") & "','" & TxtDetails.Text.Replace("'", "''") & "'," & FlgActive & "," & CUSTOMER_ID & ")"
                ObjDao.ExecuteDataset(StrSave)
                LoadData()
                CmdAdd.Text = "Add"
                CmdDelete.Text = "Delete"
                CmdDelete.Enabled = False
                ListBox1.Enabled = True
                TxtDetails.Enabled = False

                ChActive.Enabled = False
            ElseIf CmdDelete.Text = "Update" Then
                Dim FlgActive As Integer
                FlgActive = IIf(ChActive.Checked = True, 1, 0)
                ' The WHERE clause matches on SN alone, without Customer_ID.
                Dim StrUpdate As String = "Update DMR set tDate='" & TxtDate.Text.Replace("'", "''") & "',Details='" & TxtDetails.Text.Replace("'", "''") & "',Active=" & FlgActive & " Where SN=" & LngCode
                ObjDao.ExecuteDataset(StrUpdate)
                LoadData()
                CmdEdit.Text = "Edit"
                CmdDelete.Text = "Delete"
                CmdEdit.Enabled = False
                CmdAdd.Enabled = True
                CmdDelete.Enabled = False
                ListBox1.Enabled = True
                TxtDetails.Enabled = False

                ChActive.Enabled = False
            Else
                ' The statement is built first but only runs after the user answers Yes.
                Dim strSQL As String = "Delete from DMR Where SN=" & LngCode
                Msg = "Are you sure to delete record?"    ' Define message.
                style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question  ' Define buttons.
                response = MsgBox(Msg, style)

                If response = MsgBoxResult.Yes Then
                    ObjDao.ExecuteDataset(strSQL)
                    LoadData()
                    CmdDelete.Enabled = False
                    CmdEdit.Enabled = False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try


    End Sub

    Private Sub TxtDetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDetails.KeyPress
        ' Each typed character is replaced by whatever GetValidKeys returns for it.
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtDetails_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDetails.TextChanged

    End Sub

    Private Sub TxtDate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtDate.MaskInputRejected

    End Sub
End Class
