''' <summary>
''' Builds an SMS statement for either incoming (SMS_IN) or outgoing (SMS_OUT) messages over a date
''' range, optionally limited to CUSTOMER_ID. Two date pickers write yyyy-MM-dd text into
''' TxtMonthFrom1 and TxtMonthTo1, and every query reads its range from that text. ShowData picks
''' one of sixteen SQL strings from the customer filter, the direction and TxtGroup, runs it through
''' Dao, and fills LstMember after MakeColumn has reset it. CmdExport_Click reads the list back into
''' tab-separated text under a header block and puts it on the clipboard. LoadMonth separately fills
''' both range controls with the distinct days that have messages.
''' </summary>
Public Class SMSStatement

    Private Sub SMSStatement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Seeds the range text on load so Show works before either picker is touched; the
            ' fixed four-digit year, two-digit month and day form sorts and compares like the
            ' dates it is matched against in SQL.
            TxtMonthTo1.Text = Format(TxtMonthTo.Value, "yyyy-MM-dd")
            TxtMonthFrom1.Text = Format(TxtMonthFrom.Value, "yyyy-MM-dd")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns one row per calendar day with traffic, ascending, and puts the same list into both
    ''' range controls so either end can be any such day.
    ''' </summary>
    Public Sub LoadMonth()
        Try
            Dim L_Dao As Dao = New Dao
            Dim L_Str As String

            ' Only a checked SMS_OUT selects outgoing; any other state reads SMS_IN, matched on
            ' Office_Code rather than Customer_ID.
            If SMS_OUT.Checked = True Then
                L_Str = "Select Cast(Sent_Date as Date) as tDate from SMS_OUT " _
                & "Where Customer_ID=" & CUSTOMER_ID & " Group by Cast(Sent_Date as Date) order by Cast(Sent_Date as Date) Asc"
            Else
                L_Str = "Select Cast(Received_Date as Date) as tDate from SMS_IN " _
                & "Where Office_Code=" & CUSTOMER_ID & " Group by Cast(Received_Date as Date) order by Cast(Received_Date as Date) Asc"
            End If

            Dim L_DT As DataTable = L_Dao.ExecuteDataTable(L_Str)

            ' Clearing first means a repeated call replaces the lists instead of appending
            ' duplicate days.
            TxtMonthFrom1.Items.Clear()
            TxtMonthTo1.Items.Clear()
            For Each lrow As DataRow In L_DT.Rows()
                Dim xdate As String = lrow.Item("tDate").ToString()
                TxtMonthFrom1.Items.Add(xdate)
                TxtMonthTo1.Items.Add(xdate)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Switching direction rebuilds the columns and empties the list, so old rows never appear
    ''' under the other direction's headers until Show is pressed again.
    ''' </summary>
    Private Sub SMS_IN_CheckedChanged(sender As Object, e As EventArgs) Handles SMS_IN.CheckedChanged
        MakeColumn()
    End Sub

    Private Sub SMS_OUT_CheckedChanged(sender As Object, e As EventArgs) Handles SMS_OUT.CheckedChanged
        MakeColumn()
    End Sub

    Private Sub CmdShow_Click(sender As Object, e As EventArgs) Handles CmdShow.Click
        Try
            ShowData()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TxtGroup selects "Month", "Mobile_Number" or "Days" aggregation, and any other text gives
    ''' one row per message. Every variant aliases its output to tDate, Mobile_Number, SMS_Message
    ''' and Status, filling unused ones with '', so the single loop below reads any of them.
    ''' </summary>
    Public Sub ShowData()

        Dim L_Dao As New Dao
        Dim L_Str As String
        Dim L_DT As DataTable
        Try
            ' Zero means no customer filter; a nonzero value adds Office_Code= for incoming or
            ' Customer_ID= for outgoing to the same queries.
            If CUSTOMER_ID = 0 Then
                If SMS_IN.Checked = True Then
                    If TxtGroup.Text = "Month" Then
                        ' left(...,7) keeps the first seven characters of the date text, so
                        ' yyyy-MM-dd becomes yyyy-MM and all days of a month fall into one group;
                        ' SMS_Message then holds the row count.
                        L_Str = "Select left(Cast(Received_Date as Date),7) as tDate,'' as Mobile_Number,Count(Office_Code) as SMS_Message,'' as Status from SMS_IN " _
                    & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' Group by left(Cast(Received_Date as Date),7) order by left(Cast(Received_Date as Date),7) asc"
                    ElseIf TxtGroup.Text = "Mobile_Number" Then
                        L_Str = "Select '' as tDate,Mobile_Number,Count(Office_Code) as SMS_Message,'' as Status from SMS_IN " _
                        & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' Group by Mobile_Number order by Mobile_Number asc"
                    ElseIf TxtGroup.Text = "Days" Then
                        L_Str = "Select Cast(Received_Date as Date) as tDate,'' as Mobile_Number,Count(Office_Code) as SMS_Message,'' as Status from SMS_IN " _
                        & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' Group by Cast(Received_Date as Date) order by Cast(Received_Date as Date) asc"
                    Else
                        ' Detail rows carry the Request column in Status; the outgoing detail
                        ' queries carry Credit_Consumed there instead.
                        L_Str = "Select ID,Cast(Received_Date as Date) as tDate,Mobile_Number,SMS_Message,Request as Status from SMS_IN " _
                       & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' Order by Cast(Received_Date as Date)"
                    End If
                Else
                    If TxtGroup.Text = "Month" Then
                        ' Outgoing aggregates put SUM(credit_consumed) in Status, while unfiltered
                        ' incoming aggregates leave it as '' and customer-filtered incoming ones
                        ' sum it.
                        L_Str = "Select left(Cast(Sent_Date as Date),7) as tDate,'' as Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                    & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' Group by left(Cast(Sent_Date as Date),7) Order by left(Cast(Sent_Date as Date),7) asc"
                    ElseIf TxtGroup.Text = "Mobile_Number" Then
                        L_Str = "Select '' as tDate,Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                        & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' Group by Mobile_Number order by Mobile_Number asc"
                    ElseIf TxtGroup.Text = "Days" Then
                        L_Str = "Select Cast(Sent_Date as Date) as tDate,'' as Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                        & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' Group by Cast(Sent_Date as Date) order by Cast(Sent_Date as Date) asc"
                    Else
                        L_Str = "Select ID,Cast(Sent_Date as Date) as tDate,Mobile_Number,SMS_Message,Credit_Consumed as Status from SMS_OUT " _
                       & "Where CAst(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and CAst(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' Order by CAst(Sent_Date as Date)"
                    End If
                End If
            Else
                If SMS_IN.Checked = True Then
                    If TxtGroup.Text = "Month" Then
                        L_Str = "Select left(Cast(Received_Date as Date),7) as tDate,'' as Mobile_Number,Count(Office_Code) as SMS_Message,SUM(credit_consumed) as Status from SMS_IN " _
                    & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' and Office_Code=" & CUSTOMER_ID & " Group by left(Cast(Received_Date as Date),7) order by left(Cast(Received_Date as Date),7) asc"
                    ElseIf TxtGroup.Text = "Mobile_Number" Then
                        L_Str = "Select '' as tDate,Mobile_Number,Count(Office_Code) as SMS_Message,SUM(credit_consumed) as Status from SMS_IN " _
                        & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' and Office_Code=" & CUSTOMER_ID & " Group by Mobile_Number order by Mobile_Number asc"
                    ElseIf TxtGroup.Text = "Days" Then
                        L_Str = "Select Cast(Received_Date as Date) as tDate,'' as Mobile_Number,Count(Office_Code) as SMS_Message,SUM(credit_consumed) as Status from SMS_IN " _
                        & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "' and Office_Code=" & CUSTOMER_ID & " Group by Cast(Received_Date as Date) order by Cast(Received_Date as Date) asc"
                    Else
                        L_Str = "Select ID,Cast(Received_Date as Date) as tDate,Mobile_Number,SMS_Message,Request as Status from SMS_IN " _
                       & "Where Cast(Received_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Received_Date as Date)<='" & TxtMonthTo1.Text & "'and Office_Code=" & CUSTOMER_ID & " Order by Cast(Received_Date as Date)"
                    End If
                Else
                    If TxtGroup.Text = "Month" Then
                        L_Str = "Select left(Cast(Sent_Date as Date),7) as tDate,'' as Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                    & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' and Customer_ID=" & CUSTOMER_ID & " Group by left(Cast(Sent_Date as Date),7) Order by left(Cast(Sent_Date as Date),7) asc"
                    ElseIf TxtGroup.Text = "Mobile_Number" Then
                        L_Str = "Select '' as tDate,Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                        & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' and Customer_ID=" & CUSTOMER_ID & " Group by Mobile_Number order by Mobile_Number asc"
                    ElseIf TxtGroup.Text = "Days" Then
                        L_Str = "Select Cast(Sent_Date as Date) as tDate,'' as Mobile_Number,Count(Customer_ID) as SMS_Message,SUM(credit_consumed) as Status from SMS_OUT " _
                        & "Where Cast(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and Cast(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' and Customer_ID=" & CUSTOMER_ID & " Group by Cast(Sent_Date as Date) order by Cast(Sent_Date as Date) asc"
                    Else
                        L_Str = "Select ID,Cast(Sent_Date as Date) as tDate,Mobile_Number,SMS_Message,Credit_Consumed as Status from SMS_OUT " _
                       & "Where CAst(Sent_Date as Date)>='" & TxtMonthFrom1.Text & "' and CAst(Sent_Date as Date)<='" & TxtMonthTo1.Text & "' and Customer_ID=" & CUSTOMER_ID & " Order by CAst(Sent_Date as Date)"
                    End If
                End If
            End If
            L_DT = L_Dao.ExecuteDataTable(L_Str)

            ' Runs after the query succeeds, so a failing query leaves the previous rows on
            ' screen, while a successful one replaces them. Headers depend only on direction: in a
            ' grouped outgoing report the SMS_Message column shows the count and the Count column
            ' the credit sum.
            MakeColumn()

            ' Serial numbers start at 1 per fill and are converted to text when passed to
            ' Items.Add.
            Dim xnum As Long = 0
            For Each row As DataRow In L_DT.Rows
                xnum = xnum + 1
                ' ToString turns a DBNull into an empty string, so a null date, number or sum
                ' shows as a blank cell rather than failing.
                Dim xDate As String = row("tDate").ToString
                Dim xMobile As String = row("Mobile_Number").ToString
                Dim xMessage As String = row("SMS_Message").ToString
                Dim xStatus As String = row("Status").ToString
                ' Subitems must be added in MakeColumn's column order (date, mobile, message,
                ' status) or values land under the wrong headers.
                Dim lvt As ListViewItem = LstMember.Items.Add(xnum)
                lvt.SubItems.Add(xDate)
                lvt.SubItems.Add(xMobile)
                lvt.SubItems.Add(xMessage)
                lvt.SubItems.Add(xStatus)

            Next

        Catch ex As Exception
            ' Query or fill errors are reported here and not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Always rebuilds five columns; only the widths and the last header differ between incoming
    ''' and outgoing.
    ''' </summary>
    Public Sub MakeColumn()
        With LstMember

            .Columns.Clear()
            .Items.Clear()

            .Columns.Add("SN", 80)
            .Columns.Add("Date", 160)
            .Columns.Add("Mobile_Number", 130)
            If SMS_IN.Checked = True Then
                .Columns.Add("SMS_Message", 360)
                .Columns.Add("Request", 100)
            Else
                .Columns.Add("SMS_Message", 400)
                .Columns.Add("Count", 60)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies the list to the clipboard as tab-separated rows that spreadsheets split into cells;
    ''' the first cell of each row is the serial number and is taken as is.
    ''' </summary>
    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click
        Try
            Dim L_Row As String = ""
            Dim L_ClipBoard As String = ""
            Dim L_Head As String

            Dim flHead As Boolean = False

            For i = 0 To LstMember.Items.Count - 1
                L_Row = LstMember.Items(i).SubItems(0).Text
                For a = 1 To LstMember.Columns.Count - 1
                    ' CRLF pairs are replaced before lone CRs and LFs, so a pair becomes one space
                    ' rather than two. This keeps a multi-line message on one pasted line.
                    L_Row = L_Row & vbTab & Replace(Replace(Replace(LstMember.Items(i).SubItems(a).Text, vbCrLf, " "), vbCr, " "), vbLf, " ")
                Next
                ' The flag stops a leading CRLF before the first row; later rows are joined with
                ' CRLF, so the block has no trailing line break.
                If flHead = False Then
                    L_ClipBoard = L_Row
                    flHead = True
                Else
                    L_ClipBoard = L_ClipBoard & vbCrLf & L_Row
                End If
            Next

            ' The same flag trick joins the column headers with tabs and no leading separator.
            L_Head = ""
            flHead = False
            For i = 0 To LstMember.Columns.Count - 1
                If flHead = False Then
                    flHead = True
                    L_Head = LstMember.Columns(i).Text
                Else
                    L_Head = L_Head & vbTab & LstMember.Columns(i).Text
                End If
            Next
            Clipboard.Clear()
            ' Layout is a "Statement of:" line, a range line built from the two text controls, the
            ' header row, then the data rows; with an empty list the text ends right after the
            ' headers.
            Clipboard.SetText("Statement of:" & vbTab & StrSender & vbCrLf & "Reports:" & vbTab & TxtMonthFrom1.Text & " to " & TxtMonthTo1.Text & vbCrLf & L_Head & vbCrLf & L_ClipBoard)

            MsgBox("Press CTRL+V to paste data.", MsgBoxStyle.Information)

            ' MsgBox is modal, so this runs only after the user dismisses the prompt.
            PasteData()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LstMember_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstMember.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The queries read the text control, not the picker, so whatever it holds when Show is pressed
    ''' sets the range start; the same holds for the end below.
    ''' </summary>
    Private Sub TxtMonthFrom_ValueChanged(sender As Object, e As EventArgs) Handles TxtMonthFrom.ValueChanged
        TxtMonthFrom1.Text = Format(TxtMonthFrom.Value, "yyyy-MM-dd")
    End Sub

    Private Sub TxtMonthTo_ValueChanged(sender As Object, e As EventArgs) Handles TxtMonthTo.ValueChanged
        TxtMonthTo1.Text = Format(TxtMonthTo.Value, "yyyy-MM-dd")
    End Sub
End Class
