''' <summary>
''' Lists a customer's SMS messages on three tabs and lets the user add, delete, re-send and export
''' them. The Send list shows SMS_OUT rows with Sent_Status 1, the Receive list shows SMS_IN rows
''' matched on Office_Code, and the Draft list shows SMS_OUT rows with Sent_Status 0. Each list
''' holds at most 100 rows, newest first, and is filtered by CUSTOMER_ID. Changing tab, typing in a
''' search box or toggling a check box refills one ListView through a Dao query. Clicking a row
''' copies its ID into that tab's code label, which the delete buttons then read. CmdSend_Click
''' checks and confirms the input, then SaveToDb inserts one Sent_Status 0 row for each accepted
''' number, so new messages appear on the Draft tab. TxtMessage_TextChanged counts how many message
''' parts the text will need once the sender suffix is added.
''' </summary>
Public Class SMSService

    ''' <summary>
    ''' StrTab follows TabControl1's index: 1 is Send, 2 is Receive and 3 is Draft, and any other
    ''' value fills nothing. The first three branches reuse the check-box handlers and pass Nothing,
    ''' since those handlers read neither argument, so their lists still keep to the text in the
    ''' search boxes.
    ''' </summary>
    Public Sub ShowData(ByVal StrTab As Integer)
        Try
            ' Each tab lists the rows of its own top-100 list; the Draft tab keeps to the date picked
            ' in TxtDate, if any.
            If StrTab = 1 Then
                ChSend100_CheckedChanged(Nothing, Nothing)
            ElseIf StrTab = 2 Then
                ChReceived100_CheckedChanged(Nothing, Nothing)
            ElseIf StrTab = 3 And TxtDate.Text = "" Then
                ChDraft100_CheckedChanged(Nothing, Nothing)
            ElseIf StrTab = 3 Then
                ' With a day picked, the query takes CUSTOMER_ID and the TxtDate text as
                ' parameters, and the Draft search box is not applied.
                Dim ap As New Dao
                ' SN starts at 0, so the first row listed is numbered 1; it is the row's place in
                ' this list, not its ID.
                Dim SN As Integer
                Dim DtDetails As DataTable
                DtDetails = ap.ExecuteDataTable("Select Top 100 * from SMS_OUT Where Sent_Status=0 and Customer_ID=? and cast(Sent_Date as date)=? order by ID desc", CUSTOMER_ID, TxtDate.Text)
                LstDraft.Items.Clear()
                For Each dtRow As DataRow In DtDetails.Rows
                    SN = SN + 1
                    ' Column order: the item text is the ID, then subitem 1 is SN, 2 is the
                    ' mobile, 3 the message, 4 the date and 5 the status. The click, re-send and
                    ' export code index into this order.
                    Dim lvItem As ListViewItem = LstDraft.Items.Add(dtRow("ID").ToString())
                    lvItem.SubItems.Add(SN)
                    lvItem.SubItems.Add(dtRow("Mobile_Number").ToString())
                    lvItem.SubItems.Add(dtRow("SMS_Message").ToString())
                    lvItem.SubItems.Add(dtRow("Sent_Date").ToString())
                    lvItem.SubItems.Add(dtRow("Sent_Status").ToString())
                Next
            End If
        Catch ex As Exception
            ' Err.Description holds the caught exception's message here; the list may be left
            ' cleared or only partly filled.
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub LoadDate()
        Try
            ' The days on which the customer's queued messages were written, as yyyy/MM/dd.
            Dim ap As New Dao
            Dim DtDates As DataTable
            DtDates = ap.ExecuteDataTable("Select Distinct cast(Sent_Date as date) as SDate from SMS_OUT Where Sent_Status=0 and Customer_ID=? order by SDate desc", CUSTOMER_ID)
            ' Clearing first keeps a repeat call from listing a day twice. Distinct on the cast
            ' leaves one entry per day however many drafts share it. The bare Catch swallows any
            ' error, so the list may stay empty.
            TxtDate.Items.Clear()
            For Each dtRow As DataRow In DtDates.Rows
                ' ShowData sends this slash form back as the date parameter when an item is
                ' picked.
                TxtDate.Items.Add(Format(dtRow("SDate"), "yyyy/MM/dd"))
            Next
        Catch

        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' LoadDate runs each time index 3 (Draft) is entered, so the day list is current before
        ' ShowData reads TxtDate.Text.
        If TabControl1.SelectedIndex = 3 Then LoadDate()
        ' Index 0 also reaches ShowData but matches none of its branches.
        ShowData(TabControl1.SelectedIndex)
    End Sub

    Private Sub LstSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstSend.Click
        Dim objlistitem As ListViewItem = LstSend.SelectedItems(0)
        ' Val turns the ID text into a number; the label keeps it for CmdSendDelete, and subitem 3
        ' is the message text.
        LblScode.Text = Val(objlistitem.Text)
        TxtSendText.Text = objlistitem.SubItems(3).Text
        objlistitem = Nothing

    End Sub

    Private Sub LstReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstReceive.Click
        Dim objlistitem As ListViewItem = LstReceive.SelectedItems(0)
        ' LblRCode feeds CmdReceiveDelete in the same way.
        LblRCode.Text = Val(objlistitem.Text)
        TxtReceiveText.Text = objlistitem.SubItems(3).Text
        objlistitem = Nothing

    End Sub

    Private Sub LstDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstDraft.Click
        Dim objlistitem As ListViewItem = LstDraft.SelectedItems(0)
        ' LblDCode feeds CmdDraftDelete; CmdReSend reads the selection itself rather than this
        ' label.
        LblDCode.Text = Val(objlistitem.Text)
        TxtDraftText.Text = objlistitem.SubItems(3).Text
        objlistitem = Nothing
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and lists up to 100 sent rows whose mobile or message contains the
    ''' text; an empty box gives '%%', which matches every non-null value and so returns the plain
    ''' top-100 list.
    ''' </summary>
    Private Sub TxtSendSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSendSearch.TextChanged
        Try
            Dim ap As New Dao
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            ' Doubling quotes keeps the text inside the SQL literal, so O'Neil becomes O''Neil. A
            ' typed % or _ still acts as a LIKE wildcard.
            SearchString = Replace(TxtSendSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_OUT Where SENT_Status=1 and Customer_ID=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or SMS_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstSend.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("SMS_MESSAGE").ToString()
                SendDate = dtRow("Sent_Date").ToString()
                SendStatus = dtRow("Sent_Status").ToString()
                Dim lvItem As ListViewItem = LstSend.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Received rows are matched by Office_Code against CUSTOMER_ID, since this query has no
    ''' Customer_ID filter on SMS_IN.
    ''' </summary>
    Private Sub TxtReceiveSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtReceiveSearch.TextChanged
        Try
            Dim ap As New Dao
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            SearchString = Replace(TxtReceiveSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_IN Where Office_Code=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or SMS_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstReceive.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("sms_Message").ToString()
                ' Received_Date and Process_Status fill the date and status columns, so the
                ' Receive list has the same six-column shape as the others.
                SendDate = dtRow("Received_Date").ToString()
                SendStatus = dtRow("Process_Status").ToString()
                Dim lvItem As ListViewItem = LstReceive.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The same search, run against drafts; unlike ShowData's dated branch, it ignores the day
    ''' picked in TxtDate.
    ''' </summary>
    Private Sub TxtDraftSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDraftSearch.TextChanged
        Try
            Dim ap As New Dao
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            SearchString = Replace(TxtDraftSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_OUT Where Sent_Status=0 and Customer_ID=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or SMS_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstDraft.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("SMS_MESSAGE").ToString()
                SendDate = dtRow("SENT_Date").ToString()
                SendStatus = dtRow("Sent_Status").ToString()
                Dim lvItem As ListViewItem = LstDraft.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub CmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSend.Click
        ' A 4-character mobile entry with a non-empty message skips the length and message checks
        ' below; the send-date check after them applies to every entry.
        If Len(TxtMobile.Text) = 4 And TxtMessage.Text <> "" Then
        Else
            ' The length test looks at the whole comma-separated text, not at each number:
            ' '9876543210,12' passes, and SaveToDb later drops the 12.
            If Len(TxtMobile.Text) < 10 Then
                MsgBox("Enter Valid mobile numbers with 10 digits.", MsgBoxStyle.Critical)
                Exit Sub
            Else
                If TxtMessage.Text = "" Then
                    MsgBox("Enter text as message.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End If
        ' SaveToDb uses this same text as the scheduled send date.
        If IsDate(TxtSENDDATE.Text) = False Then
            MsgBox("Enter Valid sms sending date.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Nothing is saved unless the user answers Yes.
        If MsgBox("Are you sure to send the message on : " & TxtSENDDATE.Text, vbQuestion + vbYesNo) = vbYes Then
            SaveToDb(TxtMobile.Text, TxtMessage.Text)
        Else
        End If
    End Sub
    ''' <summary>
    ''' Inserts rows with Sent_Status 0 and RNO 0, so new messages appear among the drafts.
    ''' CmdReSend calls it too.
    ''' </summary>
    Public Sub SaveToDb(ByVal mobileNumbers As String, ByVal msg As String)
        Try
            Dim ap As New Dao
            ' Entries are not trimmed, so ' 9876543210' is 11 characters long and the length test
            ' skips it.
            Dim arr() As String = mobileNumbers.Split(",")
            Dim i As Integer = 0
            Dim now_time As String
            ' Now is turned into a string once, so every row from one call gets the same Sent_Date
            ' text, as yyyy-MM-dd HH:mm:ss whatever the machine's culture.
            now_time = Format(Now, "yyyy-MM-dd HH:mm:ss")
            Dim SEND_DATE As String
            ' TxtSENDDATE's yyyy/MM/dd becomes yyyy-MM-dd 00:00:00.000, which is midnight of the
            ' chosen day.
            SEND_DATE = Replace(TxtSENDDATE.Text, "/", "-") & " " & "00:00:00.000"
            ' Quotes are doubled once, before the loop. The N prefix below makes the literal
            ' Unicode, so non-Latin text is stored as typed.
            msg = Replace(msg, "'", "''")
            ' Only entries of length 10, 4 or 5 are inserted; any other entry, such as the empty one
            ' a trailing comma leaves, is skipped.
            For Each MobNo As String In arr
                If Len(MobNo) = 10 Or Len(MobNo) = 4 Or Len(MobNo) = 5 Then

                    ' A non-zero CUSTOMER_ID reads the balance again before each number, so a long
                    ' list stops adding rows once the balance is 20.0 or less. Skipped numbers are
                    ' neither reported nor counted. When CUSTOMER_ID is 0, rows go in with no
                    ' balance check.
                    If CUSTOMER_ID <> 0 Then
                        If GetCurrentBalance(CUSTOMER_ID) > 20.0 Then
                            Dim sql As String
                            sql = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & Replace(MobNo, "'", "''") & "','" & now_time & "',0,N'" & msg & "','" & Replace(SEND_DATE, "'", "''") & "'," & CUSTOMER_ID & ",0)"
                            ap.ExecuteDataset(sql)
                            ' i counts only the rows actually inserted, for the status label.
                            i = i + 1
                        End If
                    Else
                        Dim sql As String
                        sql = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & Replace(MobNo, "'", "''") & "','" & now_time & "',0,N'" & msg & "','" & Replace(SEND_DATE, "'", "''") & "'," & CUSTOMER_ID & ",0)"
                        ap.ExecuteDataset(sql)
                        i = i + 1
                    End If
                End If
            Next
            ' Both boxes are cleared even when i is 0. An exception before this point leaves them
            ' as they were, while rows already inserted stay in SMS_OUT.
            TxtMobile.Text = ""
            TxtMessage.Text = ""
            LblStatus.Text = i & " message(s) sent."
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub TxtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMessage.TextChanged
        ' On Error Resume Next skips any failing line, so the labels still update as far as they
        ' can.
        On Error Resume Next
        ' The count includes the dash and StrSender added after the message, hence the +1: a
        ' 150-character text with a 6-character StrSender counts as 157.
        Dim newst As String = TxtMessage.Text & "-" & StrSender
        Dim IsUnicode As Boolean = ContainsUnicodeCharacter(newst)
        ' A message part holds 160 plain characters, or 70 when any character needs Unicode.
        Dim IntLimit As Integer = IIf(IsUnicode, 70, 160)
        ' Plain and PDU show the same total.
        LblStatus.Text = "Plain: " & Len(TxtMessage.Text) + Len(StrSender) + 1 & "/PDU: " & Len(TxtMessage.Text) + Len(StrSender) + 1 & " Character(s)."

        ' An empty message reports 0 parts, even though the suffix alone has length.
        If Len(TxtMessage.Text) = 0 Then
            LblCount.Text = "0 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit Then
            LblCount.Text = "1 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit * 2 Then
            LblCount.Text = "2 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit * 3 Then
            LblCount.Text = "3 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit * 4 Then
            LblCount.Text = "4 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit * 5 Then
            LblCount.Text = "5 Message(s) Prepared. [" & StrSender & "]"
        ElseIf (Len(TxtMessage.Text) + Len(StrSender) + 1) <= IntLimit * 6 Then
            LblCount.Text = "6 Message(s) Prepared. [" & StrSender & "]"
        Else
            LblCount.Text = "More than 6 Message(s) Prepared. [" & StrSender & "]"
        End If

    End Sub

    Public Function ContainsUnicodeCharacter(ByVal input As String) As Boolean
        Dim MaxAnsiCode As Char = Chr(255)
        ' True when any character's code is above 255: 'é' (233) keeps the 160 limit, while '€'
        ' (8364) switches it to 70.
        Return input.Any(Function(c) c > MaxAnsiCode)
    End Function

    Private Sub LstDraft_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstDraft.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Deletes, after asking, the row of the table whose ID the tab's code label holds, and lists the tab again.
    ''' </summary>
    Private Sub DeleteRow(ByVal StrTable As String, ByVal StrID As String, ByVal StrTab As Integer)
        Try
            If MsgBox("Are you sure to delete record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim ap As New Dao
                ' StrTable is joined into the SQL, and its callers pass only SMS_OUT or SMS_IN. An
                ' empty code label gives Val 0, so the delete then targets ID 0.
                ap.ExecuteDataTable("Delete from " & StrTable & " Where ID=?", Val(StrID))
                ' After the refresh, the code label still holds the deleted ID.
                ShowData(StrTab)
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdSendDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSendDelete.Click
        ' Tab numbers 1, 2 and 3 match ShowData's branches, so each delete refreshes its own list.
        DeleteRow("SMS_OUT", LblScode.Text, 1)
    End Sub

    Private Sub CmdReceiveDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReceiveDelete.Click
        DeleteRow("SMS_IN", LblRCode.Text, 2)
    End Sub

    Private Sub CmdDraftDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDraftDelete.Click
        DeleteRow("SMS_OUT", LblDCode.Text, 3)
    End Sub

    ''' <summary>
    ''' Copies the tab's list with its column titles, tab-separated, a message's line breaks kept on one line, and starts Excel to paste it.
    ''' </summary>
    Private Sub ExportList(ByVal Lst As ListView)
        Try
            Dim StrData As String = ""
            For a = 0 To Lst.Columns.Count - 1
                ' The header row joins the column titles with tabs, with no tab before the first.
                StrData = StrData & IIf(a = 0, "", vbTab) & Lst.Columns(a).Text
            Next
            For Each lvItem As ListViewItem In Lst.Items
                StrData = StrData & vbCrLf & lvItem.Text
                ' Subitem indexes follow the columns; rows built in this form carry the ID plus
                ' five subitems.
                For a = 1 To Lst.Columns.Count - 1
                    ' vbCrLf is replaced first so a Windows line break becomes one space, not two;
                    ' a lone CR or LF then becomes a space as well.
                    StrData = StrData & vbTab & Replace(Replace(Replace(lvItem.SubItems(a).Text, vbCrLf, " "), vbCr, " "), vbLf, " ")
                Next
            Next
            Clipboard.Clear()
            Clipboard.SetText(StrData)
            ' The message box must be closed before PasteData runs.
            MsgBox("Press CTRL+V to paste data.", MsgBoxStyle.Information)
            PasteData()
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdSendExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSendExport.Click
        ExportList(LstSend)
    End Sub

    Private Sub CmdReceiveExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReceiveExport.Click
        ExportList(LstReceive)
    End Sub

    Private Sub CmdDraftExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDraftExport.Click
        ExportList(LstDraft)
    End Sub

    Private Sub LstSend_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstSend.SelectedIndexChanged

    End Sub

    Private Sub SMSService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SaveToDb later turns this text's slashes into dashes for the scheduled date.
        TxtSENDDATE.Text = Format(Now, "yyyy/MM/dd")
    End Sub

    Private Sub CmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBrowse.Click
        ' IsGetData is set before AcDetails is shown; Show returns at once, without waiting for
        ' that form to close.
        IsGetData = True
        AcDetails.Show()
    End Sub

    Private Sub CmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRemoveAll.Click
        Try
            If MsgBox("Are you sure to delete all records?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim ap As New Dao
                ' Deletes only the rows now listed in LstDraft, not every draft in SMS_OUT: at
                ' most 100, narrowed by any search text or picked day. One delete runs per row,
                ' and an error partway through keeps the rows already deleted.
                For Each lvItem As ListViewItem In LstDraft.Items
                    ap.ExecuteDataTable("Delete from SMS_OUT Where ID=?", Val(lvItem.Text))
                Next
                ShowData(3)
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub LstReceive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstReceive.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Runs whenever the box is checked or unchecked, and ShowData(1) calls it. It repeats
    ''' TxtSendSearch's query, so the current search text still applies.
    ''' </summary>
    Private Sub ChSend100_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChSend100.CheckedChanged
        Try
            Dim ap As New Dao
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            SearchString = Replace(TxtSendSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_OUT Where sent_Status=1 and Customer_ID=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or sms_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstSend.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("SMS_Message").ToString()
                SendDate = dtRow("Sent_Date").ToString()
                SendStatus = dtRow("Sent_Status").ToString()
                Dim lvItem As ListViewItem = LstSend.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The same for received rows; ShowData(2) calls it.
    ''' </summary>
    Private Sub ChReceived100_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChReceived100.CheckedChanged
        Try
            Dim ap As New Dao
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            SearchString = Replace(TxtReceiveSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_IN Where Office_Code=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or sms_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstReceive.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("SMS_Message").ToString()
                SendDate = dtRow("Received_Date").ToString()
                SendStatus = dtRow("Process_Status").ToString()
                Dim lvItem As ListViewItem = LstReceive.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' The same for drafts, without the TxtDate filter; ShowData(3) calls it when no day is picked.
    ''' </summary>
    Private Sub ChDraft100_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChDraft100.CheckedChanged
        Dim ap As New Dao
        Try
            Dim strQuery As String
            Dim SN As Integer
            strQuery = ""
            Dim SearchString As String
            SearchString = Replace(TxtDraftSearch.Text, "'", "''")
            strQuery = "Select Top 100 * from SMS_OUT Where Sent_Status=0 and Customer_ID=" & CUSTOMER_ID & " and (Mobile_Number like '%" & SearchString & "%' or Sms_Message like '%" & SearchString & "%') order by ID desc"
            Dim DtDetails As DataTable
            DtDetails = ap.ExecuteDataTable(strQuery)
            LstDraft.Items.Clear()
            For Each dtRow As DataRow In DtDetails.Rows
                SN = SN + 1
                Dim pkCode, MobileNumber, Message, SendDate, SendStatus As String
                pkCode = dtRow("ID").ToString()
                MobileNumber = dtRow("Mobile_Number").ToString()
                Message = dtRow("SMS_Message").ToString()
                SendDate = dtRow("Sent_Date").ToString()
                SendStatus = dtRow("Sent_Status").ToString()
                Dim lvItem As ListViewItem = LstDraft.Items.Add(pkCode)
                lvItem.SubItems.Add(SN)
                lvItem.SubItems.Add(MobileNumber)
                lvItem.SubItems.Add(Message)
                lvItem.SubItems.Add(SendDate)
                lvItem.SubItems.Add(SendStatus)
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TxtDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDate.Click
    End Sub


    Private Sub TxtDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDate.SelectedIndexChanged
        ' Picking a day refills the Draft list through ShowData's dated branch.
        ShowData(3)
    End Sub

    Private Sub CmdReSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReSend.Click
        Try
            ' Subitems 2 and 3 are the Mobile and Message columns of the selected draft.
            Dim objlistitem As ListViewItem = LstDraft.SelectedItems(0)
            ' This inserts a new draft row with the current TxtSENDDATE and the current time, and
            ' keeps the original row. SaveToDb also clears TxtMobile and TxtMessage. With no row
            ' selected, SelectedItems(0) throws and the Catch shows the error.
            SaveToDb(objlistitem.SubItems(2).Text, objlistitem.SubItems(3).Text)
            ' If a day is picked in TxtDate, the new row shows only when that day is today,
            ' because ShowData's dated branch filters on Sent_Date.
            ShowData(3)
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TxtSENDDATE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSENDDATE.LostFocus
        Try
            Dim ObjUtility As New BSUtility
            ' Any error raised while checking the date is shown rather than thrown on.
            ObjUtility.CheckForvalidity(TxtSENDDATE, 1)
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub TxtSENDDATE_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtSENDDATE.MaskInputRejected

    End Sub

    Private Sub CmdFromText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFromText.Click

        Dim result As DialogResult = OpenFileDialog1.ShowDialog()

        If (result = DialogResult.OK) Then

            Dim fileName As String = OpenFileDialog1.FileName

            ' If the file cannot be read, TxtMobile keeps its previous contents and the error is
            ' shown.
            Try
                Dim texts As String = System.IO.File.ReadAllText(fileName)

                ' Spaces are removed and each CRLF becomes a comma: '98765 43210' CRLF '1234' CRLF
                ' gives '9876543210,1234,', and SaveToDb skips the empty entry after the last
                ' comma. Bare LF breaks are not replaced, so lines split that way stay in one
                ' entry.
                TxtMobile.Text = Replace(Replace(texts, " ", ""), vbCrLf, ",")

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

        End If
    End Sub

End Class
