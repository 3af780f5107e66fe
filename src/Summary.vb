''' <summary>
''' Builds a per-customer SMS account summary in LstMember, adds a row for customer ID 0 and a
''' grand-total row, and copies the list to the clipboard as tab-separated text. CmdShow_Click fills
''' the list and calls GetPreBalance and GetCurrentCount for the ID 0 row. CmdExport_Click only
''' reads what the list holds at that moment, so until Show has run it copies just the header. Each
''' row Show builds has the seven cells that Export reads.
''' </summary>
Public Class Summary

    Private Sub CmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow.Click
        Try
            Dim objDao As New Dao

            ' The inner join keeps only customers with at least one SMS_OUT row, and the search
            ' text has its quotes doubled. Example: SMSC 120, transaction SMSCount 100, PERSMSRS
            ' 0.25, Consumed 25 and Recharge 100 give RunningDue (120-100)*0.25 = 5, TotalConsumed
            ' 5+25 = 30 and BalDue 100-30 = 70. A customer with no USERS row shows Disable 0.
            Dim sql As String = "Select s.ID,s.name,s.mobile,Disable=Isnull(u.Disable,0),RunningCount=isnull(s.SMSC,0),ConsumedCount=isnull(r.SMSCount,0),DueCount=(isnull(s.SMSC,0)-isnull(r.SMSCount,0)),RunningDue=(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS, Recharge=isnull(r.Recharge,0),ConsumedRs=isnull(r.Consumed,0), TotalConsumed=(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS+isnull(r.Consumed,0),s.PERSMSRS,BalDue=isnull(r.Recharge,0)-(isnull(r.Consumed,0)+(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS) From (Select Customer.ID,Customer.Name,Customer.Mobile,Customer.Disable,SUM(SMS_OUT.Credit_Consumed) as SMSC,Customer.PERSMSRS " & _
                            " from Customer Inner Join SMS_OUT on Customer.ID=SMS_OUT.Customer_ID" & _
                            " Where Customer.Name like '%" & TxtSearch.Text.Replace("'", "''") & "%' Group by Customer.ID,Customer.Name,Customer.Mobile,Customer.Disable,Customer.PERSMSRS) S " & _
                            " Left Join (Select CUSTOMER_ID,SUM(SMS_COUNT) as SMSCount,SUM(DEBIT) as Recharge,SUM(Credit) as Consumed from CUSTOMER_TRANSACTION Group by CUSTOMER_ID) R on s.ID=r.CUSTOMER_ID Left Join (Select Customer_ID,Disable from USERS) U on s.ID=u.CUSTOMER_ID order by s.ID"

            Dim dt As DataTable = objDao.ExecuteDataTable(sql)
            ' The totals start at zero and collect every customer row, then the ID 0 row.
            Dim Total_Recharge, Total_Balance, Total_Consumed_Rs As Double
            Dim Total_SMS_Count As Long

            ' Clearing first means pressing Show again replaces the list instead of adding to it.
            LstMember.Items.Clear()
            For Each dr As DataRow In dt.Rows

                Dim intID As Long = dr("ID")
                Dim strName As String = dr("Name").ToString()
                Dim strMob As String = dr("Mobile").ToString()
                Dim PreBal As Double = Format(dr("Recharge"), "0.00")
                Dim SMSCount As Long = dr("RunningCount")
                Dim Consumed_Rs As Double = Format(dr("TotalConsumed"), "0.00")
                Dim Left As Double = Format(dr("BalDue"), "0.00")
                ' The status cell depends on this flag: 1 shows Disabled, anything else shows
                ' Active.
                Dim Disable As Byte = dr("Disable") '0 Enable 1 Disable

                Total_Recharge = Total_Recharge + PreBal
                Total_Consumed_Rs = Total_Consumed_Rs + Consumed_Rs
                Total_SMS_Count = Total_SMS_Count + SMSCount
                Total_Balance = Total_Balance + Left

                ' The ID is the item text, so the first six cells are ID, name, mobile, recharge,
                ' SMS count and consumed, and the balance is the seventh. Export later reads these
                ' seven by index.
                Dim li As ListViewItem = LstMember.Items.Add(intID)
                li.SubItems.Add(strName)
                li.SubItems.Add(strMob)
                li.SubItems.Add(Format(PreBal, "0.00"))
                li.SubItems.Add(SMSCount)
                li.SubItems.Add(Format(Consumed_Rs, "0.00"))
                li.SubItems.Add(Format(Left, "0.00"))
                If Disable = 1 Then
                    li.BackColor = Drawing.Color.Aqua
                    li.SubItems.Add("Disabled")
                Else
                    ' Only active rows are colored yellow. The earlier example with a balance of
                    ' 70 is below 100, so its row turns yellow.
                    If Left < 100 Then li.BackColor = Color.Yellow
                    li.SubItems.Add("Active")
                End If

            Next

            ' Customer ID 0 is not in the grouped query results. It is fetched separately and its
            ' figures are added to the totals before the TOTAL row is built.
            Dim CurrPreBal As Double = Format(GetPreBalance(0), "0.00")
            Dim CurrSMSCount As Long = GetCurrentCount(0)
            Dim CurrConsumed As Double = Format(CurrSMSCount * 0, "0.00")
            Dim CurrBal As Double = Format(CurrPreBal - CurrConsumed, "0.00")
            Total_Recharge = Total_Recharge + CurrPreBal
            Total_Consumed_Rs = Total_Consumed_Rs + CurrConsumed
            Total_SMS_Count = Total_SMS_Count + CurrSMSCount
            Total_Balance = Total_Balance + CurrBal

            ' This row and the TOTAL row have no status cell, but they still fill the seven cells
            ' that the export reads.
            Dim li1 As ListViewItem = LstMember.Items.Add(" ")
            li1.SubItems.Add("Current User Status")
            li1.SubItems.Add(" ")
            li1.SubItems.Add(Format(CurrPreBal, "0.00"))
            li1.SubItems.Add(CurrSMSCount)
            li1.SubItems.Add(Format(CurrConsumed, "0.00"))
            li1.SubItems.Add(Format(CurrBal, "0.00"))

            Dim lnew As ListViewItem = LstMember.Items.Add(" ")
            lnew.SubItems.Add("TOTAL")
            lnew.SubItems.Add(" ")
            lnew.SubItems.Add(Format(Total_Recharge, "0.00"))
            lnew.SubItems.Add(Total_SMS_Count)
            lnew.SubItems.Add(Format(Total_Consumed_Rs, "0.00"))
            lnew.SubItems.Add(Format(Total_Balance, "0.00"))
            lnew.BackColor = Drawing.Color.Blue

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' The result is the sum of Debit minus the sum of Credit for one customer. Any exception, such
    ''' as a failed query, returns 0.
    ''' </summary>
    Public Function GetPreBalance(ByVal CID As Long) As Double
        Try
            Dim objDao As New Dao
            Dim PreBalance As Double = 0
            Dim sql As String = "Select Sum(Debit) as Dr,Sum(Credit) as Cr from CUSTOMER_TRANSACTION Where CUSTOMER_ID=" & CID

            Dim dt As DataTable = objDao.ExecuteDataTable(sql)
            ' An aggregate query with no GROUP BY returns exactly one row, so the loop runs once.
            For Each dr As DataRow In dt.Rows

                ' A NULL sum, as with no transactions or no credits yet, counts as 0.
                PreBalance = Val(dr("Dr").ToString()) - Val(dr("CR").ToString())
            Next
            Return PreBalance
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Sums Credit_Consumed over the customer's SMS_OUT rows that have RNO=0. If nothing matches,
    ''' the sum is NULL and becomes an empty string. Converting that to Long throws, so the catch
    ''' returns 0.
    ''' </summary>
    Public Function GetCurrentCount(ByVal CID As Long) As Double
        Try
            Dim objDao As New Dao
            Dim SMSCount As Long = 0
            Dim sql As String = "Select Sum(Credit_Consumed) as SMSCount from SMS_OUT Where RNO=0 and CUSTOMER_ID=" & CID

            Dim dt As DataTable = objDao.ExecuteDataTable(sql)
            For Each dr As DataRow In dt.Rows

                SMSCount = dr("SMSCount").ToString()
            Next
            Return SMSCount
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Each row is written as the item text plus cells 1 to 6, joined by tabs. The Status cell is
    ''' never exported.
    ''' </summary>
    Private Sub CmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExport.Click

        Dim First As Boolean = False
        Dim Str1, strHead As String : Str1 = ""

        For Each item As ListViewItem In LstMember.Items

            If First = False Then
                First = True
                Str1 = item.Text & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text & vbTab & item.SubItems(3).Text & vbTab & item.SubItems(4).Text & vbTab & item.SubItems(5).Text & vbTab & item.SubItems(6).Text
            Else
                Str1 = Str1 & vbNewLine & item.Text & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text & vbTab & item.SubItems(3).Text & vbTab & item.SubItems(4).Text & vbTab & item.SubItems(5).Text & vbTab & item.SubItems(6).Text
            End If

        Next

        ' The header assumes the list has at least seven columns, and it is placed in front of the
        ' rows.
        strHead = LstMember.Columns(0).Text & vbTab & LstMember.Columns(1).Text & vbTab & LstMember.Columns(2).Text & vbTab & LstMember.Columns(3).Text & vbTab & LstMember.Columns(4).Text & vbTab & LstMember.Columns(5).Text & vbTab & LstMember.Columns(6).Text

        ' The clipboard replaces its earlier content, and the message tells the user to paste it
        ' into Excel.
        Clipboard.SetText(strHead & vbNewLine & Str1)
        MsgBox("Open Excel and Paste the data.", MsgBoxStyle.Information)

    End Sub
End Class
