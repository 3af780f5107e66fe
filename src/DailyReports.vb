' Shows customer transactions for a date range in a list view, with a debit total, and copies the
' list to the clipboard for pasting into a spreadsheet. On load, the date boxes are set to the
' earliest and latest transaction dates and the customer box is filled with IDs. The Show button
' passes the chosen ID and dates to ShowDetails, which runs the query and fills the list. Export
' reads back whatever ShowDetails put in the list, so it relies on each item having six cells.
Imports System.Drawing.Color
Public Class DailyReports

    Private Sub TxtDateTo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDateTo.LostFocus
        Try
            Dim U As New BSUtility
            U.CheckForvalidity(TxtDateTo, 1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub TxtDateTo_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtDateTo.MaskInputRejected

    End Sub

    ''' <summary>
    ''' Unlike the To box handler, which rethrows, a failure here is shown in a message box.
    ''' </summary>
    Private Sub TxtDateFrom_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDateFrom.LostFocus
        Try
            Dim U As New BSUtility
            U.CheckForvalidity(TxtDateFrom, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub TxtDateFrom_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtDateFrom.MaskInputRejected

    End Sub

    Private Sub CmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow.Click
        Dim Cus_ID As Long
        ' Val turns a padded ID such as "007" back into 7; empty or non-numeric text gives 0,
        ' which ShowDetails takes to mean all customers.
        Cus_ID = Val(TxtCustomerID.Text)
        ShowDetails(Cus_ID, TxtDateFrom.Text, TxtDateTo.Text)
    End Sub
    ''' <summary>
    ''' The list is cleared before any rows are added, so each call replaces the previous report.
    ''' </summary>
    Public Sub ShowDetails(ByVal Cus_ID As Long, ByVal FromDate As String, ByVal ToDate As String)
        Try
            Dim Data As New Dao
            Dim Total As Double = 0.0
            Dim Sql As String
            ' An ID of 0 selects the query without a customer filter; both queries include both
            ' end dates and sort by date ascending.
            If Cus_ID = 0 Then
                Sql = "Select CUSTOMER_TRANSACTION.DATE,Customer.ID,Customer.Name,Customer.Mobile,CUSTOMER_TRANSACTION.REMARKS,CUSTOMER_TRANSACTION.DEBIT" & _
                    " from Customer Inner Join CUSTOMER_TRANSACTION on CUSTOMER.ID =CUSTOMER_TRANSACTION.CUSTOMER_ID" & _
                    " Where CUSTOMER_TRANSACTION.date>='" & FromDate & "' and CUSTOMER_TRANSACTION.Date<='" & ToDate & "'" & _
                    " Order by CUSTOMER_TRANSACTION.DATE ASC"
            Else
                Sql = "Select CUSTOMER_TRANSACTION.DATE,Customer.ID,Customer.Name,Customer.Mobile,CUSTOMER_TRANSACTION.REMARKS,CUSTOMER_TRANSACTION.DEBIT" & _
                    " from Customer Inner Join CUSTOMER_TRANSACTION on CUSTOMER.ID =CUSTOMER_TRANSACTION.CUSTOMER_ID" & _
                    " Where CUSTOMER_TRANSACTION.CUSTOMER_ID=" & Cus_ID & " and CUSTOMER_TRANSACTION.date>='" & FromDate & "'" & _
                    " and CUSTOMER_TRANSACTION.Date<='" & ToDate & "' order by CUSTOMER_TRANSACTION.DATE ASC"

            End If

            Dim dt As DataTable = Data.ExecuteDataTable(Sql)
            LstMember.Items.Clear()
            Dim Sl As Integer = 0
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' Sl numbers the rows from 1 and becomes the first column's text.
                    Sl = Sl + 1
                    Dim Dates As String = row("Date").ToString()
                    Dim Name As String = row("Name").ToString()
                    Dim Mobile As String = row("Mobile").ToString()
                    Dim Remarks As String = row("Remarks").ToString()
                    Dim Debit As Double = Format(Val(row("Debit").ToString()), "0.00")

                    ' Total adds the unrounded debit, so debits of 10.004 and 10.004 each show as
                    ' 10.00, but the total 20.008 shows as 20.01.
                    Total = Total + Val(row("Debit").ToString())
                    Dim Lv As ListViewItem
                    ' Sub-items must be added in the column order Date, Name, Mobile, Remarks,
                    ' Debit, because Export reads them back by position.
                    Lv = LstMember.Items.Add(Sl)
                    Lv.SubItems.Add(Dates)
                    Lv.SubItems.Add(Name)
                    Lv.SubItems.Add(Mobile)
                    Lv.SubItems.Add(Remarks)
                    Lv.SubItems.Add(Format(Debit, "0.00"))
                Next
            End If
            ' The sky blue total row is added even when no rows came back, in which case it shows
            ' 0.00; it puts "Total" under Name and the sum under Debit.
            Dim Lv1 As ListViewItem
            Lv1 = LstMember.Items.Add(" ")
            Lv1.BackColor = SkyBlue
            Lv1.SubItems.Add(" ")
            Lv1.SubItems.Add("Total")
            Lv1.SubItems.Add(" ")
            Lv1.SubItems.Add(" ")
            Lv1.SubItems.Add(Format(Total, "0.00"))
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExport.Click

        Dim Str1, strHead As String : Str1 = ""

        ' Each item starts with a new line, so the header comes first with no blank line after it;
        ' the total row is exported too.
        For Each item As ListViewItem In LstMember.Items
            Str1 = Str1 & vbNewLine & item.Text & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text & vbTab & item.SubItems(3).Text & vbTab & item.SubItems(4).Text & vbTab & item.SubItems(5).Text
        Next

        strHead = LstMember.Columns(0).Text & vbTab & LstMember.Columns(1).Text & vbTab & LstMember.Columns(2).Text & vbTab & LstMember.Columns(3).Text & vbTab & LstMember.Columns(4).Text & vbTab & LstMember.Columns(5).Text

        Clipboard.SetText(strHead & Str1)
        MsgBox("Open Excel and Paste the data.", MsgBoxStyle.Information)

    End Sub

    Private Sub DailyReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadDate runs before LoadID, so an exception from LoadDate propagates out of Load and
        ' LoadID is never called.
        LoadDate()
        LoadID()
    End Sub
    Sub LoadID()
        Try
            Dim Data As New Dao
            Dim sql As String = "Select ID from CUSTOMER order by ID"
            Dim dt As DataTable = Data.ExecuteDataTable(sql)
            TxtCustomerID.Items.Clear()
            For Each row As DataRow In dt.Rows
                Dim ID As Integer = row("ID").ToString()
                ' The "000" format pads IDs to three digits, so 7 becomes "007", while 1234 stays
                ' "1234".
                TxtCustomerID.Items.Add(Format(ID, "000"))
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub LoadDate()
        ' Today's date stays in the boxes when there are no transactions.
        Dim DateFrom As String = Format(Now(), "yyyy/MM/dd")
        Dim DateTo As String = Format(Now(), "yyyy/MM/dd")
        Dim FirstLoad As Boolean
        Try
            Dim Data As New Dao
            Dim Sql As String = "Select Date from CUSTOMER_TRANSACTION order by date asc"
            Dim dt As DataTable = Data.ExecuteDataTable(Sql)
            ' The rows are sorted ascending, so the first row sets both dates to the earliest
            ' date, and each later row overwrites DateTo, which ends as the latest date.
            For Each row As DataRow In dt.Rows
                If FirstLoad = False Then
                    DateFrom = row("Date")
                    DateTo = row("Date")
                    FirstLoad = True
                Else
                    DateTo = row("Date")
                End If
            Next
            TxtDateFrom.Text = DateFrom
            TxtDateTo.Text = DateTo
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
