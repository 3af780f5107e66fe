''' <summary>
''' Shows a customer's recharge ledger and records new recharges. Loading fills the customer
''' dropdown with zero-padded IDs; picking one runs LoadTransaction, which totals the unbilled sent
''' SMS credits, prices them with GetSMSRate and derives the balance, then ShowDetails lists the
''' ledger rows. GetCustomer fills the contact box and CurMobile. CmdAdd toggles the entry fields,
''' and CmdSave writes a ledger row, stamps the counted SMS rows with its ID, re-enables the
''' customer's users, reloads the totals and may queue a confirmation SMS. CmdSave reads CurMobile,
''' so a customer must be selected before saving.
''' </summary>
Public Class Transaction
    ''' <summary>
    ''' Mobile of the last customer matched by GetCustomer; it stays Nothing until then, which Len
    ''' treats as length 0.
    ''' </summary>
    Private CurMobile As String
    Private Sub Transaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            TxtDate.Text = Format(Now(), "yyyy/MM/dd") 'CurrentDate
            LoadID()
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Sub LoadID()
        Try
            Dim Adp As New Dao
            Dim SQl As String = "Select ID from CUSTOMER order by ID"
            Dim Rs As DataTable = Adp.ExecuteDataTable(SQl)
            Dim Cus_ID As Integer
            TxtCustomerID.Items.Clear()
            For Each dataRow As DataRow In Rs.Rows
                ' The assignment converts the text to Integer, so a non-numeric ID throws and
                ' leaves the list only partly filled; Format(7, "000") then shows "007".
                Cus_ID = dataRow("ID").ToString
                TxtCustomerID.Items.Add(Format(Cus_ID, "000")) 'Add the data in the dropdown menu.
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub TxtCustomerID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCustomerID.Click
    End Sub
    ''' <summary>
    ''' Returns "" when no customer matches, and the last row when several do. On no match CurMobile
    ''' keeps the previous customer's number.
    ''' </summary>
    Function GetCustomer(LngCID As Long)
        GetCustomer = ""
        Dim Adp As New Dao
        Dim SQl As String = "Select Name,Address,Mobile from Customer Where ID=" & LngCID
        Dim Rs As DataTable = Adp.ExecuteDataTable(SQl)
        For Each DRow As DataRow In Rs.Rows
            GetCustomer = DRow("Name").ToString & ", " & DRow("Address").ToString & ", " & DRow("Mobile").ToString
            CurMobile = DRow("Mobile").ToString
        Next
    End Function
    Private Sub TxtCustomerID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCustomerID.SelectedIndexChanged
        ' Val reads the padded text numerically, so "007" gives 7; an empty or unparsable
        ' selection gives 0 and keeps Add disabled.
        Dim ID As Integer = Val(TxtCustomerID.Text)
        If ID <> 0 Then
            LoadTransaction(ID)
            TxtCustomer.Text = GetCustomer(ID)
            CmdAdd.Enabled = True
        Else
            CmdAdd.Enabled = False
        End If
    End Sub
    Sub LoadTransaction(LngID As Long)
        Try
            Dim Adp As New Dao
            Dim SMS_Consumed As Long = 0
            ' Only sent messages with RNO 0 or null are counted as consumed, the ones a recharge
            ' stamps with its transaction ID.
            Dim SQL As String = "Select Sum(Credit_Consumed) as SMSC From SMS_OUT Where Customer_ID=" & LngID & " and SENT_STATUS=1 and (RNO is null or RNO=0)"
            Dim Res As DataTable = Adp.ExecuteDataTable(SQL)
            For Each Drow As DataRow In Res.Rows
                ' With no matching rows Sum yields DBNull, whose empty text Val turns into 0.
                SMS_Consumed = Val(Drow("SMSC").ToString)
            Next
            Dim CurRate As Double = GetSMSRate(LngID)
            Dim SQL1 As String = "Select Sum(Debit) as Dr,Sum(Credit) as Cr From Customer_Transaction Where Customer_ID=" & LngID
            Dim Res1 As DataTable = Adp.ExecuteDataTable(SQL1)
            For Each Drow1 As DataRow In Res1.Rows
                TxtConsumed.Text = SMS_Consumed
                TxtConsumedRS.Text = Format((SMS_Consumed * CurRate), "0.00")
                ' Balance is total Debit minus total Credit minus the priced consumption, and it
                ' uses the rounded consumption text. For example, Dr 500 and Cr 100 with 200 SMS
                ' at 0.25 give 50.00 consumed and a balance of 350.00.
                TxtCurrentBal.Text = Format(((Val(Drow1("Dr").ToString)) - (Val(Drow1("Cr").ToString))) - Val(TxtConsumedRS.Text), "0.00")
            Next
            ShowDetails(LngID)
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Sub ShowDetails(Cus_ID As Long)
        Try
            Dim SQL As String
            Dim Rs As DataTable
            Dim lst As ListViewItem
            Dim AdapData As New Dao
            SQL = "Select * from CUSTOMER_TRANSACTION Where CUSTOMER_ID=" & Cus_ID & " order by ID Asc"
            Rs = AdapData.ExecuteDataTable(SQL)
            LstMember.Items.Clear()
            For Each DRow As DataRow In Rs.Rows
                Dim ID As Long = DRow("ID").ToString
                Dim Datex As String = DRow("Date").ToString
                Dim SMS_COUNT As Integer = DRow("SMS_COUNT").ToString
                ' Format returns text that is converted back to Double, so values are rounded to
                ' two places here.
                Dim Debit As Double = Format(Val(DRow("Debit").ToString), "0.00")
                Dim Credit As Double = Format(Val(DRow("Credit").ToString), "0.00")
                ' This is the row's own Debit minus Credit, not a running balance.
                Dim Balance As Double = Format(Val(DRow("Debit").ToString) - (Val(DRow("Credit").ToString)), "0.00")
                Dim Remarks As String = DRow("Remarks").ToString
                lst = LstMember.Items.Add(ID)
                lst.SubItems.Add(Datex)
                lst.SubItems.Add(SMS_COUNT)
                lst.SubItems.Add(Format(Debit, "0.00"))
                lst.SubItems.Add(Format(Credit, "0.00"))
                lst.SubItems.Add(Format(Balance, "0.00"))
                lst.SubItems.Add(Remarks)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The three checks stop a save with no customer, a zero amount or empty remarks.
        If Val(TxtCustomerID.Text) = 0 Then
            MsgBox("Select Customer ID from the list.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Val(TxtAddRs.Text) = 0 Then
            MsgBox("Enter Recharge Amount.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If TxtRemarks.Text = "" Then
            MsgBox("Enter some text as remarks.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            Dim Adpx As New Dao
            Dim DateX As String = TxtDate.Text
            Dim SMS_CONSUMED As Double = Val(TxtConsumed.Text)
            Dim SMS_AMOUNT As Double = Val(TxtAddRs.Text)
            Dim SMS_AMOUNT_CONSUMED As Double = Math.Abs(Val(TxtConsumedRS.Text))
            Dim REMARKS As String = TxtRemarks.Text
            ' The new ID is one above the current highest.
            Dim ID As Integer = ParseInt(Adpx.GetSingleResult("SELECT MAX(ID) FROM Customer_Transaction")) + 1
            ' The recharge is stored as Debit and the consumed charge as Credit, so one row
            ' settles the billed SMS against the recharge. Str always writes a period decimal
            ' separator, and single quotes in text are doubled.
            Dim Sql As String = "Insert into Customer_Transaction(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) Values (" & ID & ",'" & Replace(DateX, "'", "''") & "'," & Str(SMS_CONSUMED) & "," & Str(SMS_AMOUNT) & "," & Str(SMS_AMOUNT_CONSUMED) & "," & Val(TxtCustomerID.Text) & ",'" & Replace(REMARKS, "'", "''") & "')"
            Adpx.ExecuteDataset(Sql)

            ' This uses the same filter as LoadTransaction's sum, so exactly the counted messages
            ' get the new ID and drop out of later sums. It must run after the insert that fixes
            ' ID.
            Dim SQL2 As String = "Update SMS_OUT set RNO=" & ID & " Where SENT_STATUS=1 and (RNO is null or RNO=0) and Customer_ID=" & Val(TxtCustomerID.Text)
            Adpx.ExecuteDataset(SQL2)

            ' Every user of this customer is re-enabled once the recharge is saved.
            Dim SQL3 As String = "Update USERS set Disable=0 Where Customer_ID=" & Val(TxtCustomerID.Text)
            Adpx.ExecuteDataset(SQL3)

            ' Reloads the consumed and balance boxes with the ledger, so a second recharge bills
            ' nothing twice.
            LoadTransaction(Val(TxtCustomerID.Text))
            ' A confirmation is queued only when the stored mobile has exactly 10 characters.
            If Len(CurMobile) = 10 Then
                Dim SMSx As String = "Dear sir/mam" & vbNewLine & " Your account (" & Val(TxtCustomerID.Text) & ") has been recharged with Rs. " & Format(SMS_AMOUNT, "0.00") & vbNewLine & "Remarks: " & TxtRemarks.Text & vbNewLine & "-TELVEVEL, EXAMPLETOWN"
                Dim NowDate As String = Format(Now(), "yyyy-MM-dd HH:mm:ss")
                ' The form date "yyyy/MM/dd" becomes "yyyy-MM-dd 00:00:00.000", so the message is
                ' scheduled for midnight of the recharge date.
                Dim DATE_TO_SEND As String = Replace(TxtDate.Text, "/", "-") & " 00:00:00.000"
                ' The row is queued with Sent_Status 0, so it stays out of the consumed sum until
                ' it is marked sent. The N prefix keeps the message text as Unicode.
                Dim SQLx As String = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & Replace(CurMobile, "'", "''") & "','" & NowDate & "',0,N'" & Replace(SMSx, "'", "''") & "','" & Replace(DATE_TO_SEND, "'", "''") & "'," & CUSTOMER_ID & ",0)"
                Adpx.ExecuteDataset(SQLx)
            End If

            ' This puts the buttons back in the same state as the Cancel branch of CmdAdd_Click.
            CmdAdd.Text = "Add"
            CmdSave.Enabled = False
            TxtAddRs.Enabled = False
            TxtRemarks.Enabled = False
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub TxtAddRs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddRs.TextChanged
    End Sub

    Private Sub TxtAddRs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAddRs.KeyPress
        ' The character returned by NumericValues replaces the typed one.
        e.KeyChar = NumericValues(TxtAddRs.Text, e.KeyChar, True)
    End Sub

    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
        ' The button caption doubles as the mode flag, so changing its text changes the toggle.
        If CmdAdd.Text = "Add" Then
            CmdAdd.Text = "Cancel"
            CmdSave.Enabled = True
            TxtAddRs.Enabled = True
            TxtRemarks.Enabled = True
            TxtAddRs.Focus()
        Else
            CmdAdd.Text = "Add"
            CmdSave.Enabled = False
            TxtAddRs.Enabled = False
            TxtRemarks.Enabled = False
        End If
    End Sub

    Private Sub TxtAddRs_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddRs.LostFocus
        ' Val("12.5") becomes "12.50", and text that is not a number becomes "0.00".
        TxtAddRs.Text = Format(Val(TxtAddRs.Text), "0.00")
    End Sub
End Class
