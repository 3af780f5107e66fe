''' <summary>
''' Shows one customer's account statement for a date range in a list view and copies it to the
''' clipboard as tab-separated text. On load the date boxes are filled from the earliest and latest
''' transaction dates, and the customer picker is filled from CUSTOMER IDs. The picker is shown only
''' when GlobalSub.CUSTOMER_ID is 0; otherwise that fixed ID is used. Show sets GlobalSub.PerSMS for
''' the chosen customer and then calls ShowDetails, which builds a running balance from a
''' carried-forward row, the transactions in range and a current-status row from SMS_OUT. Export
''' reads back whatever ShowDetails last put in the list.
''' </summary>
Public Class Statement

    ''' <summary>
    ''' LoadDate runs first and rethrows its errors, so a failure there skips LoadID and the picker
    ''' setup below.
    ''' </summary>
    Private Sub Statement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadDate()
        Call LoadID()
        ' A CUSTOMER_ID of 0 means no fixed customer, so the user must pick one; CmdShow_Click
        ' makes the same test to decide where the ID comes from.
        If GlobalSub.CUSTOMER_ID = 0 Then
            LblCustomerID.Visible = True
            TxtCustomerID.Visible = True
        Else
            LblCustomerID.Visible = False
            TxtCustomerID.Visible = False
        End If
    End Sub
    Public Sub LoadID()
        Try
            Dim varDao As New Dao
            Dim varStrSQL As String
            Dim varDatatable As DataTable
            Dim varDataRow As DataRow
            Dim varID As Integer

            varStrSQL = "Select ID from CUSTOMER order by ID"
            varDatatable = varDao.ExecuteDataTable(varStrSQL)
            TxtCustomerID.Items.Clear()
            For Each varDataRow In varDatatable.Rows
                varID = varDataRow.Item("ID").ToString
                ' Pads the ID to three digits, e.g. 7 becomes "007" while 1234 stays "1234";
                ' CmdShow_Click turns the text back into a number with Val.
                TxtCustomerID.Items.Add(Format(varID, "000"))
            Next
        Catch ex As Exception
            ' Errors are reported rather than rethrown, so the picker may be left empty or partly
            ' filled.
            MsgBox(Err.Description, vbCritical)
        End Try
    End Sub
    Public Sub LoadDate()
        Dim varDateFrom As String
        Dim varDateTo As String
        Dim varFirstDate As Boolean
        ' Both dates default to today in yyyy/MM/dd form; that text is later placed directly into
        ' the SQL date comparisons in ShowDetails.
        varDateFrom = Format(Now(), "yyyy/MM/dd")
        varDateTo = Format(Now(), "yyyy/MM/dd")
        Try
            Dim varDao As New Dao

            Dim varStrSQL As String
            varStrSQL = "Select Date from CUSTOMER_TRANSACTION order by date asc"

            Dim varDatatable As DataTable = varDao.ExecuteDataTable(varStrSQL)
            ' The first row supplies the start date and the last row the end date. With no rows
            ' both stay today's date.
            For Each varDataRow As DataRow In varDatatable.Rows
                If varFirstDate = False Then
                    varDateFrom = varDataRow.Item("Date")
                    varDateTo = varDataRow.Item("Date")
                    varFirstDate = True
                Else
                    varDateTo = varDataRow.Item("Date")
                End If
            Next
            TxtDateFrom.Text = varDateFrom
            TxtDateTo.Text = varDateTo
        Catch ex As Exception
            ' Rethrown to the caller, which during Load is the form's Load handler.
            Throw ex
        End Try
    End Sub
    Private Sub TxtDateFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDateFrom.GotFocus

    End Sub

    ''' <summary>
    ''' Checks the typed date when focus leaves the box; any exception from the check is rethrown.
    ''' </summary>
    Private Sub TxtDateFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDateFrom.LostFocus
        Try
            Dim varBSUtility As New BSUtility
            varBSUtility.CheckForvalidity(TxtDateFrom, 1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub TxtDateFrom_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtDateFrom.MaskInputRejected

    End Sub

    Private Sub TxtDateFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDateFrom.MouseHover

    End Sub
    Private Sub TxtDateTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDateTo.LostFocus
        Try
            Dim varBSUtility As New BSUtility
            varBSUtility.CheckForvalidity(TxtDateTo, 1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub CmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow.Click
        Dim varCusId As Long
        If GlobalSub.CUSTOMER_ID = 0 Then
            ' Val gives 0 for empty or non-numeric text as well as for a real 0, so any of these
            ' stops here with the message.
            If Val(TxtCustomerID.Text) = 0 Then
                MsgBox("Select Customer ID from the list.", vbCritical)
                Exit Sub
            End If
            varCusId = Val(TxtCustomerID.Text)
        Else
            varCusId = GlobalSub.CUSTOMER_ID
        End If
        ' PerSMS must be set before ShowDetails, whose current-status row multiplies the consumed
        ' SMS count by it.
        GlobalSub.PerSMS = GlobalSub.GetPerSMS(varCusId)
        Call ShowDetails(varCusId, TxtDateFrom.Text, TxtDateTo.Text)
    End Sub
    ''' <summary>
    ''' Clears the list, then adds rows in three passes that share VarSN for the serial number and
    ''' varOpeningBalance as the running balance. Debits add to the balance and credits subtract
    ''' from it.
    ''' </summary>
    Public Sub ShowDetails(ByVal Cus_ID As Long, ByVal FromDate As String, ByVal ToDate As String)

        Try
            Dim varDao As New Dao
            Dim varStrSQL As String
            Dim varDataTable, varDataTable1 As DataTable
            Dim varDataRow As DataRow
            Dim varDate As String
            Dim varDebit, varDebit_1 As Double
            Dim varSMS_Count As Integer
            Dim varCredit_1 As Double
            Dim varBalance As Double
            Dim varRemarks As String

            Dim varOpeningBalance As Double = 0
            ' An aggregate with no GROUP BY returns exactly one row even when nothing matches. Its
            ' sums are then null, Val of the empty text gives 0, and a "Balance Carried" row with
            ' a zero balance is still added. Single quotes in the date are doubled to keep the
            ' literal intact.
            varStrSQL = "Select Sum(Debit) as Dr,Sum(Credit) as Cr,Sum(SMS_Count) as SMSCount from CUSTOMER_TRANSACTION Where CUSTOMER_ID=" & Cus_ID & " and Date<'" & FromDate.Replace("'", "''") & "'"
            varDataTable = varDao.ExecuteDataTable(varStrSQL)
            Dim vardate_1 As String
            LstMember.Items.Clear()
            Dim VarSN As Integer = 0
            If varDataTable.Rows.Count > 0 Then
                For Each varDataRow In varDataTable.Rows
                    VarSN = VarSN + 1
                    vardate_1 = TxtDateFrom.Text
                    varSMS_Count = Val(varDataRow.Item("SMSCount").ToString)
                    ' Assigning the "0.00" text back to a Double rounds the displayed debit and
                    ' credit to two decimals. The balance below adds the unrounded values, so
                    ' rounding differences do not accumulate.
                    varDebit_1 = Format(Val(varDataRow.Item("Dr").ToString), "0.00")
                    varCredit_1 = Format(Val(varDataRow.Item("Cr").ToString), "0.00")
                    varOpeningBalance = varOpeningBalance + Val(varDataRow.Item("Dr").ToString) - Val(varDataRow.Item("Cr").ToString)
                    varBalance = Format(varOpeningBalance, "0.00")
                    varRemarks = "Balance Carried"
                    With LstMember.Items.Add(VarSN)
                        .SubItems.Add(vardate_1)
                        .SubItems.Add(varRemarks)
                        .SubItems.Add(varSMS_Count)
                        .SubItems.Add(Format(varDebit_1, "0.00"))
                        .SubItems.Add(Format(varCredit_1, "0.00"))
                        .SubItems.Add(Format(varBalance, "0.00"))
                    End With
                Next
            End If
            ' The range includes both end dates. Rows are listed in ID order, and each one
            ' continues the balance carried from the row before.
            varStrSQL = "Select * from CUSTOMER_TRANSACTION Where CUSTOMER_ID=" & Cus_ID & " and Date>='" & FromDate.Replace("'", "''") & "' and Date<='" & ToDate.Replace("'", "''") & "' order by ID Asc"
            varDataTable = varDao.ExecuteDataTable(varStrSQL)
            For Each varDataRow In varDataTable.Rows
                VarSN = VarSN + 1
                varDate = varDataRow.Item("Date").ToString
                ' Unlike the carried-forward row, this value is not passed through Val, so an
                ' empty value raises an error. The catch block then reports it, leaving the rows
                ' already added in the list.
                varSMS_Count = varDataRow.Item("SMS_COUNT").ToString
                varDebit_1 = Format(Val(varDataRow.Item("Debit").ToString), "0.00")
                varCredit_1 = Format(Val(varDataRow.Item("Credit").ToString), "0.00")
                varOpeningBalance = varOpeningBalance + Val(varDataRow.Item("Debit").ToString) - Val(varDataRow.Item("Credit").ToString)
                varBalance = Format(varOpeningBalance, "0.00")
                varRemarks = varDataRow.Item("Remarks").ToString
                With LstMember.Items.Add(VarSN)
                    .SubItems.Add(varDate)
                    .SubItems.Add(varRemarks)
                    .SubItems.Add(varSMS_Count)
                    .SubItems.Add(Format(varDebit_1, "0.00"))
                    .SubItems.Add(Format(varCredit_1, "0.00"))
                    .SubItems.Add(Format(varBalance, "0.00"))
                End With
            Next
            ' Sums Credit_Consumed over the customer's SMS_OUT rows with RNO 0, with no date
            ' filter. The one aggregate row always produces a single current-status line.
            varStrSQL = "Select Sum(Credit_Consumed) as ConSumed From SMS_OUT Where Customer_ID=" & Cus_ID & " and RNO=0"
            varDataTable1 = varDao.ExecuteDataTable(varStrSQL)
            For Each varDataRow In varDataTable1.Rows
                VarSN = VarSN + 1
                varDate = Format(Now, "yyyy/MM/dd")
                varRemarks = "Current Status..."
                varSMS_Count = Val(varDataRow.Item("ConSumed").ToString())
                varCredit_1 = Format(0, "0.00")
                ' The charge is the consumed count times the per-SMS rate. For example, 150
                ' consumed at a PerSMS of 0.5 gives 75.00, and a balance of 200.00 drops to 125.00
                ' because this row subtracts the charge.
                varDebit_1 = varSMS_Count * GlobalSub.PerSMS
                varDebit = Format(varDebit_1, "0.00")
                varOpeningBalance = varOpeningBalance - varDebit_1
                varBalance = Format(varOpeningBalance, "0.00")
                With LstMember.Items.Add(VarSN)
                    ' The highlight sets the current-status row apart from the ledger rows above
                    ' it.
                    .BackColor = Color.SkyBlue
                    .SubItems.Add(varDate)
                    .SubItems.Add(varRemarks)
                    .SubItems.Add(varSMS_Count)
                    .SubItems.Add(Format(varCredit_1, "0.00"))
                    .SubItems.Add(Format(varDebit, "0.00"))
                    .SubItems.Add(Format(varBalance, "0.00"))

                End With
            Next
        Catch ex As Exception
            ' The list keeps whatever rows were added before the failure.
            MsgBox(Err.Description, vbCritical)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list contents as tab-separated text: one line per row, a header line of column
    ''' titles, and two leading lines naming GlobalSub.StrSender and the date range.
    ''' </summary>
    Private Sub CmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExport.Click
        Try
            Dim varString As String = ""
            Dim varExData As String = ""
            Dim varFirstRow As Boolean = False
            Dim varTitlesData As String
            Dim varI, varJ As Integer
            For varI = 0 To LstMember.Items.Count - 1
                varString = LstMember.Items.Item(varI).SubItems(0).Text
                ' Column 0 is the item text itself, so subitems are read from index 1 up to the
                ' last column.
                For varJ = 1 To LstMember.Columns.Count - 1
                    varString = varString & vbTab & LstMember.Items.Item(varI).SubItems().Item(varJ).Text
                Next
                ' The flag keeps a line break from being added before the first row, and no
                ' trailing break is added after the last row.
                If varFirstRow = False Then
                    varExData = varString
                    varFirstRow = True
                Else
                    varExData = varExData & vbCrLf & varString
                End If
            Next
            varTitlesData = ""
            ' The flag is reset so the header line also starts without a leading tab.
            varFirstRow = False
            For varI = 0 To LstMember.Columns.Count - 1
                If varFirstRow = False Then
                    varFirstRow = True
                    varTitlesData = LstMember.Columns.Item(varI).Text
                Else
                    varTitlesData = varTitlesData & vbTab & LstMember.Columns.Item(varI).Text
                End If
            Next
            Clipboard.Clear()
            ' The layout is the sender line, the date-range line, the header line and then the
            ' data rows. The date range comes from the text boxes as they are now, which may
            ' differ from the range last shown.
            Clipboard.SetText("Statement of:" & vbTab & GlobalSub.StrSender & vbCrLf & "Reports:" & vbTab & TxtDateFrom.Text & " to " & TxtDateTo.Text & vbCrLf & varTitlesData & vbCrLf & varExData)
            MsgBox("Press CTRL+V to paste data.", vbInformation)
            ' The message is shown, and must be dismissed, before GlobalSub.PasteData is called.
            Call GlobalSub.PasteData()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LstMember_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstMember.SelectedIndexChanged

    End Sub

    Private Sub TxtCustomerID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCustomerID.SelectedIndexChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub TxtDateTo_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtDateTo.MaskInputRejected

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub LblCustomerID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCustomerID.Click

    End Sub
End Class
