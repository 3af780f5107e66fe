''' <summary>
''' Runs an SMS request-and-reply service from one form whose timer does the work. Each tick, while
''' the shared CriticalMsg is empty, it queues scheduled rows into SMS_OUT for the CleanMe and
''' Cooperative modes chosen by StrSoftType. Every tenth such tick it also refreshes the inbox and
''' outbox labels and calls ListMessages. ListMessages first tags each untagged SMS_IN row with the
''' office, request and account codes parsed from its text, then answers one pending request for the
''' logged-in office through the Get reply helpers, inserting the reply into SMS_OUT before marking
''' the request processed. The same tick checks balances: a customer account is disabled once its
''' balance falls to 20 or below, while the administrator (CUSTOMER_ID 0) gets a single pass,
''' guarded by AlertOK, that suspends customers and queues low balance alerts. Closing the window is
''' cancelled, so the process ends through End in the Exit item or in the tick's error handler.
''' </summary>
Public Class Main
    Dim PortNo As Integer
    ''' <summary>
    ''' Tcount counts ticks toward the every-tenth-tick refresh in tmrTime_Tick. ErrCount counts
    ''' ticks until CriticalMsg is cleared.
    ''' </summary>
    Dim Tcount, ErrCount As Long
    Dim IsSend As Boolean
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. Every concatenated string value below goes through here, apart from
    ''' the generated date strings and the fixed request code literals.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    ''' <summary>
    ''' True when SMS_OUT already holds an income message for this mobile and CUSTOMER_ID on the
    ''' date of StrToDay. Only rows whose message begins with the 14 characters "INCOME DETAILS"
    ''' count. With no rows the loop never runs and the function ends without a Return, which yields
    ''' the Boolean default False.
    ''' </summary>
    Public Function IsAlreadySent(ByVal StrMob As String, StrToDay As String) As Boolean
        Dim mDao As New Dao
        Dim strSQL As String = "Select Mobile_Number from SMS_OUT Where Cast(Sent_Date as Date)='" & SqlText(StrToDay) & "' and Left(SMS_MESSAGE,14)='INCOME DETAILS' and Mobile_Number='" & SqlText(StrMob) & "' and Customer_ID=" & CUSTOMER_ID
        Dim rs As DataTable = mDao.ExecuteDataTable(strSQL)
        ' The first row is enough; its contents are never read.
        For Each rw As DataRow In rs.Rows
            Return True
        Next
    End Function
    ''' <summary>
    ''' Any exception thrown in this handler is caught at its end, so a failing step skips the rest
    ''' of that tick. The next tick starts again from the top.
    ''' </summary>
    Private Sub tmrTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTime.Tick
        Try
            ' The scheduled work and the polling run only while CriticalMsg is empty. Otherwise
            ' the message is shown instead, until the ErrCount reset below empties it.
            If CriticalMsg.ToString = "" Then
                lblTime.Text = DateTime.Now.ToString("hh:mm:ss tt")
                ' Produces a zero-padded 24-hour time, the same shape as the chkTime strings it is
                ' compared with.
                Dim secTime As String = Format(TimeOfDay, "HH:mm:ss")
                ' DayOfWeek.ToString yields the English enum name on any culture, so the "Friday"
                ' and "Saturday" tests hold everywhere.
                Dim secDay As String = DateAndTime.Now.DayOfWeek.ToString
                ' Gives the month number 1 to 12, for example "11" becomes 11.
                Dim TheMonth As Long = Val(Format(DateAndTime.Now, "MM"))
                Dim chkTime As String = ""
                Dim chkEndTime As String = ""
                ' January, February, November and December use the earlier Friday and Saturday
                ' times. For example, a Friday in December gives 15:45:00 and a Friday in June
                ' gives 16:45:00. Other weekdays get 17:45:00 in every month.
                If TheMonth = 1 Or TheMonth = 2 Or TheMonth = 11 Or TheMonth = 12 Then
                    If secDay = "Friday" Then
                        chkTime = "15:45:00"
                        chkEndTime = "15:45:00"
                    ElseIf secDay = "Saturday" Then
                        chkTime = "11:10:00"
                        chkEndTime = "11:10:10"
                    Else
                        chkTime = "17:45:00"
                        chkEndTime = "17:45:00"
                    End If
                Else
                    If secDay = "Friday" Then
                        chkTime = "16:45:00"
                        chkEndTime = "16:45:00"
                    ElseIf secDay = "Saturday" Then
                        chkTime = "11:05:00"
                        chkEndTime = "11:05:10"
                    Else
                        chkTime = "17:45:00"
                        chkEndTime = "17:45:00"
                    End If
                End If
                If StrSoftType = "CleanMe" Then
                    ' Now as yyyy-MM-dd HH:mm:ss, whatever the machine's culture. It is used both
                    ' for the already-sent check and as Sent_Date.
                    Dim CurrDate As String = Format(Now, "yyyy-MM-dd HH:mm:ss")
                    ' secTime and chkTime are zero-padded 24-hour strings, so plain string
                    ' comparison orders them as times. Every tick from closing time on sends to the
                    ' key persons not yet sent to today, so a tick that misses the closing second
                    ' is made up by the next.
                    If secTime >= chkTime Then
                        '   Send income message
                        Dim bsObj As New BSUtility
                        ' Takes the two characters at position 9 of the GetADToBS result and
                        ' converts them to Long. If those characters are not numeric, the
                        ' conversion throws and the tick's Catch absorbs it.
                        Dim nepaliDay As Long = Mid(bsObj.GetADToBS(Date.Today), 9, 2)
                        Dim command As String = "INC"
                        ' Only key persons flagged SendNotice=1 for the current customer receive
                        ' the income message.
                        Dim strSQL As String = "Select Mobile from keyPerson Where SendNotice=1 and Customer_ID=" & CUSTOMER_ID
                        Dim mDao As New Dao
                        Dim rs As DataTable = mDao.ExecuteDataTable(strSQL)
                        Dim strReply As String = ""
                        Dim isReplySaved As Boolean
                        For Each rw As DataRow In rs.Rows
                            Dim StrMob As String = rw("Mobile").ToString
                            ' Limits each mobile to one income message per day.
                            If IsAlreadySent(StrMob, CurrDate) = False Then
                                ' The reply is built once per tick, using the first mobile that is
                                ' still unsent. The same text then goes to every other unsent key
                                ' person.
                                If isReplySaved = False Then
                                    ' Appends a new line, a dash and the sender name in capitals.
                                    strReply = GetReplyMe(command, nepaliDay, StrMob, CUSTOMER_ID) & vbCrLf & "-" + UCase(StrSender)
                                    isReplySaved = True
                                End If
                                If strReply <> "" Then
                                    ' CurrDate fills both Sent_Date and SMS_To_Send_Date, and
                                    ' Customer_ID is the logged-in customer.
                                    Dim strInsert As String = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & SqlText(StrMob) & "','" & CurrDate & "',0,N'" & SqlText(strReply) & "','" & CurrDate & "'," & CUSTOMER_ID & ",0)"
                                    mDao.ExecuteDataset(strInsert)
                                End If
                            End If
                        Next
                        ' SendSMS is set on every tick from closing time onward, whether or not a
                        ' row was inserted.
                        SendSMS = True
                    End If
                ElseIf StrSoftType = "Cooperative" Then
                    ' Moves at most one prepared reply per tick from SMSService (read through
                    ' NextDAO) into SMS_OUT (written through Dao).
                    Dim mNext As New NextDAO
                    Dim mDao As New Dao
                    Dim MesgReply As String = ""
                    Dim ID As Integer = 0
                    Dim BranchID As Integer = 0
                    Dim strSQL1 As String
                    Dim CurrDate As String = Format(Now, "yyyy-MM-dd HH:mm:ss")
                    ' Only rows that have a reply and are still at Process_Status 0 qualify. The
                    ' lowest SN goes first.
                    Dim strSQL As String = "Select Top 1 SN,BranchID,Mobile,Reply from SMSService Where Reply is not null and Process_Status=0 order by sn Asc"
                    Dim rs As DataTable = mNext.ExecuteDataTable(strSQL)
                    For Each rw As DataRow In rs.Rows
                        MesgReply = rw("Reply").ToString
                        Dim strToMob As String = rw("Mobile").ToString
                        ' The string is converted implicitly to Integer. A non-numeric BranchID
                        ' throws and ends the tick.
                        BranchID = rw("BranchID").ToString
                        ID = rw("SN")
                        ' The row's BranchID, not CUSTOMER_ID, becomes the Customer_ID of the
                        ' outgoing message.
                        strSQL1 = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & SqlText(strToMob) & "','" & CurrDate & "',0,N'" & SqlText(MesgReply) & "','" & CurrDate & "'," & BranchID & ",0)"
                        mDao.ExecuteDataTable(strSQL1)
                        ' This runs after the insert. If it fails, the row stays at 0 and is
                        ' copied again on a later tick.
                        mNext.ExecuteDataset("Update SMSService set Process_Status=1 Where sn=" & ID)
                    Next
                End If

                ' For example, ticks 1 to 9 only increment the count. Tick 10 refreshes the
                ' labels, polls the inbox and resets the count to 0.
                Tcount = Tcount + 1
                If Tcount >= 10 Then
                    ' Both labels show counts for the current month, as GetRecord computes them.
                    LblInbox.Text = GetRecord("SMS_IN")
                    LbloutBox.Text = GetRecord("SMS_OUT")
                    Tcount = 0
                    If CUSTOMER_ID <> 0 Then
                        LblMessage.Text = "Waiting for incoming message(s)."
                    Else
                        LblMessage.Text = "Welcome to SMS Service."
                    End If
                    ' ListMessages returns the mobile whose request was read or answered, or an
                    ' empty string when there was none.
                    Dim StrFrom As String = ListMessages()
                    If StrFrom <> "" Then
                        LblMessage.Text = "Reading Message(s) of: " & StrFrom
                        StrFrom = ""
                    Else
                        If CUSTOMER_ID <> 0 Then
                            LblMessage.Text = "Waiting for incoming message(s)."
                        Else
                            LblMessage.Text = "Welcome to SMS Service."
                        End If
                    End If
                End If
            Else
                LblMessage.Text = CriticalMsg
                ' The match is case-insensitive because of vbTextCompare.
                If InStr(CriticalMsg, "DBNETLIB", vbTextCompare) > 0 Then
                    LblMessage.Text = "Internet disconnected."
                End If
            End If

            Dim bal As Double = 0.0
            ' Only a logged-in customer has its balance read and shown on each tick. The
            ' administrator's balance is refreshed by panel1_Click.
            If CUSTOMER_ID <> 0 Then
                bal = GetCurrentBalance(CUSTOMER_ID)
                LblBalance.Text = "एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = " & Format(bal, "0.00")
            End If
            ' This counts every tick that reaches it, so CriticalMsg is cleared on every 26th such
            ' tick whether or not it was set.
            ErrCount = ErrCount + 1
            If ErrCount > 25 Then
                CriticalMsg = ""
                ErrCount = 0
            End If
            If CUSTOMER_ID <> 0 Then
                ' A balance of exactly 0 is excluded. For example, 15 disables the account, while
                ' 0 and 20.01 do nothing. The updates repeat on each tick for as long as the
                ' balance stays in that range.
                If bal <> 0 And bal <= 20 Then
                    Dim strUpdate As String = "Update Users set Disable=1 Where Customer_ID=" & CUSTOMER_ID
                    ' Pending outgoing rows for this customer, those with RESPONSE_CODE 0, are set
                    ' to 1 together with the account disable.
                    Dim strUpdateCode As String = "Update SMS_OUT set RESPONSE_CODE=1 Where RESPONSE_CODE=0 and Customer_ID=" & CUSTOMER_ID
                    Dim mDao As New Dao
                    mDao.ExecuteDataTable(strUpdate)
                    mDao.ExecuteDataTable(strUpdateCode)
                    LblBalance.Text = "Your Account has been disabled."
                End If
            Else
                Dim secTime As String = Format(TimeOfDay, "HH:mm:ss")
                Dim CurrDate As String = Format(Now, "yyyy-MM-dd")
                ' After one full pass AlertOK is set, so later ticks skip this block while it
                ' stays True.
                If AlertOK = False Then
                    Dim mDao As New Dao
                    ' Counts, for each enabled customer, every low balance alert ever sent to that
                    ' customer's own mobile, matching Customer.MOBILE against
                    ' SMS_OUT.MOBILE_NUMBER.
                    Dim strSQL As String = "Select Customer.ID,Customer.NAME,Customer.Mobile,COUNT(Customer_ID) as Cc from Customer Inner Join SMS_OUT on Customer.MOBILE  =sms_out.MOBILE_NUMBER Where left(SMS_MESSAGE,18)='Low Balance Alert!' and CUSTOMER.Disable=0 group by Customer.ID,Customer.NAME,Customer.Mobile"
                    Dim rs As DataTable = mDao.ExecuteDataTable(strSQL)
                    For Each rw As DataRow In rs.Rows
                        Dim CurrDateTime As String = Format(Now, "yyyy-MM-dd HH:mm:ss")
                        Dim CustomerID As Integer = rw("ID")
                        Dim StrTo As String = rw("Mobile").ToString
                        Dim StrName As String = rw("Name").ToString
                        Dim Cc As Integer = rw("cc")
                        ' At 14 or more alerts the customer gets a suspension notice and is
                        ' disabled. At 13 nothing happens.
                        If Cc >= 14 Then
                            Dim StrMsg As String = "Dear " & StrName & vbCrLf & "your SMS account has been suspended due to low balanace." & vbCrLf & "-Telvevel Support"
                            ' Customer_ID 0 files the notice under the administrator, the same way
                            ' the alerts below are filed. FoundAlert relies on this.
                            Dim strInsert As String = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & SqlText(StrTo) & "','" & CurrDateTime & "',0,N'" & SqlText(StrMsg) & "','" & CurrDateTime & "',0,0)"
                            mDao.ExecuteDataset(strInsert)
                            Dim strUpdate As String = "Update Customer set Disable=1 Where ID=" & CustomerID
                            mDao.ExecuteDataset(strUpdate)
                        End If
                    Next

                    ' BalDue = Recharge - (Consumed + (SMSC - SMSCount) * PERSMSRS). SMSC sums
                    ' Credit_Consumed over the SMS_OUT rows sent before today that are not alerts.
                    ' For example, Recharge 1000, Consumed 300, SMSC 1200, SMSCount 1000 and
                    ' PERSMSRS 1 give 1000 - (300 + 200) = 500, which is listed because the limit
                    ' is 500 or less. Customers with no matching SMS_OUT rows fall out at the
                    ' inner join.
                    Dim strSQL1 As String = "Select s.ID,s.name,s.mobile,s.disable,RunningCount=isnull(s.SMSC,0),ConsumedCount=isnull(r.SMSCount,0),DueCount=(isnull(s.SMSC,0)-isnull(r.SMSCount,0)),RunningDue=(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS, Recharge=isnull(r.Recharge,0),ConsumedRs=isnull(r.Consumed,0), TotalConsumed=(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS+isnull(r.Consumed,0),s.PERSMSRS,BalDue=isnull(r.Recharge,0)-(isnull(r.Consumed,0)+(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS) From (Select Customer.ID,Customer.Name,Customer.Mobile,Customer.Disable,SUM(SMS_OUT.Credit_Consumed) as SMSC,Customer.PERSMSRS  from Customer Inner Join SMS_OUT on Customer.ID=SMS_OUT.Customer_ID Where Cast(SMS_out.Sent_Date as Date)<>'" & CurrDate & "' and left(SMS_MESSAGE,18) <>'Low Balance Alert!' Group by Customer.ID,Customer.Name,Customer.Mobile,Customer.Disable,Customer.PERSMSRS) S  Left Join (Select CUSTOMER_ID,SUM(SMS_COUNT) as SMSCount,SUM(DEBIT) as Recharge,SUM(Credit) as Consumed from CUSTOMER_TRANSACTION Group by CUSTOMER_ID) R on s.ID=r.CUSTOMER_ID  Where (isnull(r.Recharge,0)-(isnull(r.Consumed,0)+(isnull(s.SMSC,0)-isnull(r.SMSCount,0))*s.PERSMSRS))<=500 and s.disable=0 order by s.ID"
                    Dim rs1 As DataTable = mDao.ExecuteDataTable(strSQL1)
                    For Each rw As DataRow In rs1.Rows
                        Dim CurrDateTime As String = Format(Now, "yyyy-MM-dd HH:mm:ss")
                        Dim StrMobile As String = rw("Mobile").ToString
                        ' Format rounds to two places as text, and the assignment converts that
                        ' text back to Double.
                        Dim StrBal As Double = Format(rw("BalDue"), "0.00")
                        Dim StrMsg As String = "Low Balance Alert!" & vbCrLf & "Dear sir/mam, your SMS balance is getting low (Rs " & Format(StrBal, "0.00") & " only). Please recharge in time." & vbCrLf & "-Telvevel Spport"
                        ' One alert per mobile per day. These alerts also feed the count of 14
                        ' checked above.
                        If FoundAlert(StrMobile, CurrDate) = False Then
                            Dim strInsert As String = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO) VALUES('" & SqlText(StrMobile) & "','" & CurrDateTime & "',0,N'" & SqlText(StrMsg) & "','" & CurrDateTime & "',0,0)"
                            mDao.ExecuteDataset(strInsert)
                        End If

                    Next
                    AlertOK = True
                End If
            End If
        Catch ex As Exception
            If InStr(CriticalMsg, "DBNETLIB", vbTextCompare) > 0 Then
                LblMessage.Text = "Internet disconnected."
                End
            End If
        End Try
    End Sub
    ''' <summary>
    ''' True when an alert row filed under Customer_ID 0 exists for this mobile on StrDate. If the
    ''' query fails it returns False, so the caller inserts the alert.
    ''' </summary>
    Public Function FoundAlert(ByVal StrMobile As String, ByVal StrDate As String) As Boolean
        Try
            Dim mDao As New Dao
            Dim strSQL As String = "Select ID from SMS_OUT Where Customer_ID=0 and MOBILE_NUMBER ='" & SqlText(StrMobile) & "' and Cast(SMS_out.Sent_Date as Date)='" & SqlText(StrDate) & "' and left(SMS_MESSAGE,18)='Low Balance Alert!'"
            Dim rs As DataTable = mDao.ExecuteDataTable(strSQL)
            Dim Wasfound As Boolean = False
            ' Any row at all sets the flag. The loop still walks the remaining rows.
            For Each rw As DataRow In rs.Rows
                Wasfound = True
            Next
            If Wasfound Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works in two phases. First it tags every SMS_IN row whose OFFICE_CODE is null, so that no
    ''' row is parsed twice. Then, for a customer, it answers one pending request addressed to that
    ''' office. It returns the mobile to show in the label, or an empty string, and any error also
    ''' gives an empty string.
    ''' </summary>
    Public Function ListMessages() As String
        Dim Mobile As String = ""
        Dim SentDate As String = "00/00/0000"
        Dim Rmsg As String = ""
        Dim strSQL As String = ""
        Dim OfficeCode As Long = 0
        Dim StrSpace As String = ""
        Dim FindSpace As Integer = 0
        Dim AccCode As String = "0"
        Dim SMSInID As Integer = 0
        Dim RCode As String = "0"
        Dim ClientID As String = "0"
        ' Splitting on "_" yields three-letter codes that are matched exactly, in capitals,
        ' against RCode.
        Dim Commands As String = "YBS_INF_MEM_INS_HLP_MST_INC_MRB_PMT_DUE_BAL_LST_DTR_DMR_MSK_RES_DKN"
        Dim arrSplit() As String
        Dim m As Integer
        Dim IsFound As Boolean = False
        Try
            Dim mDao As New Dao
            Dim mNext As New NextDAO
            ' A null OFFICE_CODE marks rows that have not yet been parsed. The update in each
            ' branch fills it in.
            strSQL = "Select * from SMS_IN Where OFFICE_CODE IS NULL"
            Dim rs As DataTable = mDao.ExecuteDataTable(strSQL)
            For Each rw1 As DataRow In rs.Rows
                If StrSoftType = "Registration" Then
                    SMSInID = rw1("ID").ToString
                    Mobile = rw1("MOBILE_NUMBER").ToString
                    Rmsg = rw1("SMS_MESSAGE").ToString
                    ' Removes every space and then drops the first three characters. For example,
                    ' "BNK 001-BAL-1234" becomes "BNK001-BAL-1234" and then "001-BAL-1234".
                    StrSpace = Mid(Replace(Rmsg, " ", ""), 4)
                    ' Val reads the leading digits of the first three characters, so "001" gives
                    ' office 1.
                    OfficeCode = Val(Mid(StrSpace, 1, 3))
                    FindSpace = InStr(StrSpace, "-", vbTextCompare)
                    RCode = "RES"
                    ' Registration text carries nine characters after the first dash as ClientID,
                    ' then one separator, then up to 12 characters as AccCode. For example,
                    ' "005-123456789-ABCDEFGHIJKL" gives ClientID "123456789" and AccCode
                    ' "ABCDEFGHIJKL".
                    ClientID = UCase(Mid(StrSpace, FindSpace + 1, 9))
                    AccCode = UCase(Mid(StrSpace, FindSpace + 11, 12))
                    ' Registration rows are tagged with the request RES and ACCODE '0'. The parsed
                    ' codes are not stored.
                    mDao.ExecuteDataset("Update SMS_IN SET OFFICE_CODE=" & OfficeCode & ",REQUEST='" & RCode & "',ACCODE='0' WHERE ID=" & SMSInID)
                    LblMessage.Text = "Message(s) received from: " & Mobile
                Else
                    SMSInID = rw1("ID").ToString
                    Mobile = rw1("MOBILE_NUMBER").ToString
                    Rmsg = rw1("SMS_MESSAGE").ToString
                    StrSpace = Mid(Replace(Rmsg, " ", ""), 4)
                    OfficeCode = Val(Mid(StrSpace, 1, 3))
                    FindSpace = InStr(StrSpace, "-", vbTextCompare)
                    ' With "001-BAL-1234" the first dash is at position 4, so RCode is the three
                    ' characters from position 5, "BAL".
                    RCode = UCase(Mid(StrSpace, FindSpace + 1, 3))
                    FindSpace = InStr(StrSpace, RCode, vbTextCompare)
                    ' Here the request code is found at position 5, so the account text starts at
                    ' position 9, "1234". Val keeps only the leading digits, so a vehicle code
                    ' such as "6754NA4KH" is stored as 6754 and non-numeric text as 0.
                    AccCode = Val(UCase(Mid(StrSpace, FindSpace + 4, 15)))
                    mDao.ExecuteDataset("Update SMS_IN SET OFFICE_CODE=" & OfficeCode & ",REQUEST='" & SqlText(RCode) & "',ACCODE='" & AccCode & "' WHERE ID=" & SMSInID)
                    LblMessage.Text = "Message(s) received from: " & Mobile
                End If

            Next
            ' Administrator (CUSTOMER_ID = 0): only the last row tagged above is marked processed
            ' and its mobile returned.
            If CUSTOMER_ID = 0 Then
                ' SMSInID stays 0 when no row was tagged. The code then reaches the CUSTOMER_ID
                ' test below and ends with an empty string.
                If SMSInID <> 0 Then
                    mDao.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                    Return Mobile
                End If
            End If

            If CUSTOMER_ID <> 0 Then
                Dim mDao1 As New Dao
                ' Handles at most one pending request per call, that is, one per ten ticks. With
                ' no ORDER BY, the database decides which row is taken.
                strSQL = "Select Top 1 * from SMS_IN Where PROCESS_STATUS=0 and OFFICE_CODE=" & CUSTOMER_ID
                Dim rs1 As DataTable = mDao1.ExecuteDataTable(strSQL)
                For Each rw1 As DataRow In rs1.Rows
                    If StrSoftType = "Registration" Then
                        SMSInID = rw1("ID").ToString
                        Mobile = rw1("MOBILE_NUMBER").ToString
                        Rmsg = rw1("SMS_MESSAGE").ToString
                        StrSpace = Mid(Replace(Rmsg, " ", ""), 4)
                        OfficeCode = Val(Mid(StrSpace, 1, 3))
                        FindSpace = InStr(StrSpace, "-", vbTextCompare)
                        RCode = "RES"
                        ClientID = UCase(Mid(StrSpace, FindSpace + 1, 9))
                        AccCode = UCase(Mid(StrSpace, FindSpace + 11, 12))
                        mDao.ExecuteDataset("Update SMS_IN SET OFFICE_CODE=" & OfficeCode & ",REQUEST='" & RCode & "',ACCODE='0' WHERE ID=" & SMSInID)
                        LblMessage.Text = "Message(s) received from: " & Mobile
                    Else
                        SMSInID = rw1("ID").ToString
                        Mobile = rw1("MOBILE_NUMBER").ToString
                        Rmsg = rw1("SMS_MESSAGE").ToString
                        StrSpace = Mid(Replace(Rmsg, " ", ""), 4)
                        ' Val reads all leading digits here, whereas tagging read at most three.
                        ' An office code of four or more digits therefore gives a different number
                        ' here than the one stored in OFFICE_CODE.
                        OfficeCode = Val(StrSpace)
                        FindSpace = InStr(StrSpace, "-", vbTextCompare)
                        RCode = UCase(Mid(StrSpace, FindSpace + 1, 3))
                        FindSpace = InStr(StrSpace, RCode, vbTextCompare)
                        ' Unlike the tagging pass, the account text keeps its full length and
                        ' letters. For example, "YBS-6754NA4KH" yields "6754NA4KH", which
                        ' Transport passes unchanged to GetReply.
                        AccCode = UCase(Mid(StrSpace, FindSpace + 4))

                        LblMessage.Text = "Message(s) received from: " & Mobile

                        ' The seventeen request codes that get a reply from one of the branches
                        ' below.
                        arrSplit = Commands.Split("_")
                        If RCode <> "" Then
                            Dim StrValue As String
                            For m = 0 To UBound(arrSplit)
                                StrValue = arrSplit(m)
                                If RCode = StrValue Then
                                    IsFound = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' An unrecognised code sent to this customer's own office is marked
                        ' processed without a reply. Its mobile is still returned, so the label
                        ' reports it as read.
                        If IsFound = False Then
                            If CUSTOMER_ID = OfficeCode Then
                                mDao.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                Return Mobile
                            End If
                        End If
                    End If

                    ' A key notice request to this customer's own office gets the active notice, with
                    ' the balance rule of Transport and CleanMe.
                    If (RCode = "DMR" Or RCode = "DKN") And CUSTOMER_ID = OfficeCode Then
                        ' The reply is inserted only if it is non-empty and the office balance is
                        ' above 20. The request is marked processed either way.
                        Dim MesgReply As String = GetReplyKeyNotice(RCode, Mobile)
                        If MesgReply <> "" And GetCurrentBalance(OfficeCode) > 20 Then
                            ' The ? placeholders take the extra arguments in order. Now is passed
                            ' for both dates, not a formatted string.
                            mDao1.ExecuteDataTable("INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO) VALUES(?,?,0,?,?,?,?,0)", Mobile, Now, MesgReply, Now, OfficeCode, SMSInID)
                        Else
                            Mobile = ""
                        End If
                        mDao1.ExecuteDataTable("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=?", SMSInID)
                        Return Mobile
                    End If

                    ' Every path through this branch marks the request processed. Mobile is
                    ' cleared whenever no reply is queued, so the caller shows the waiting text
                    ' instead.
                    If StrSoftType = "Transport" Then
                        If RCode = "YBS" Or RCode = "INF" Or RCode = "MEM" Or RCode = "INS" Or RCode = "HLP" Or RCode = "MST" Then
                            Dim strSQL1 As String
                            SentDate = Format(Now, "yyyy-MM-dd HH:mm:ss")

                            Dim MesgReply As String = GetReply(StrSoftType, RCode, AccCode, Mobile, OfficeCode)
                            If MesgReply <> "" Then
                                ' Only a carriage return separates the reply from the sender name
                                ' here, whereas the Cooperative branch uses CR+LF.
                                MesgReply = MesgReply & vbCr & "-" & StrSender
                                LblMessage.Text = "Sending message(s) to: " & Mobile
                                ' A reply is queued only while the office balance is above 20.
                                Dim bal As Double = GetCurrentBalance(OfficeCode)
                                If bal > 20 Then
                                    strSQL1 = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO) VALUES('" & SqlText(Mobile) & "','" & SentDate & "',0,N'" & SqlText(MesgReply) & "','" & SentDate & "'," & OfficeCode & "," & SMSInID & ",0)"
                                    mDao1.ExecuteDataset(strSQL1)
                                    mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                Else
                                    Mobile = ""
                                    mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                End If
                            Else
                                Mobile = ""
                                mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                            End If
                        Else
                            Mobile = ""
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        End If
                    ElseIf StrSoftType = "CleanMe" Then
                        Dim mNext2 As New NextDAO
                        ' GetReplyMe receives only the numeric value of the account text.
                        If RCode = "PMT" Or RCode = "DUE" Or RCode = "MRB" Or RCode = "INC" Then
                            Dim strSQL1 As String

                            SentDate = Format(Now, "yyyy-MM-dd HH:mm:ss")
                            Dim MesgReply As String = GetReplyMe(RCode, Val(AccCode), Mobile, OfficeCode)
                            If MesgReply <> "" Then
                                MesgReply = MesgReply & vbCr & "-" & StrSender
                                ' Only mobiles exactly ten characters long receive a CleanMe
                                ' reply. Longer or shorter numbers are marked processed with
                                ' nothing sent.
                                If Len(Mobile) = 10 Then
                                    Dim bal As Double = GetCurrentBalance(OfficeCode)
                                    If bal > 20 Then
                                        LblMessage.Text = "Sending message(s) to: " & Mobile
                                        strSQL1 = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO) VALUES('" & SqlText(Mobile) & "','" & SentDate & "',0,N'" & SqlText(MesgReply) & "','" & SentDate & "'," & OfficeCode & "," & SMSInID & ",0)"
                                        mDao1.ExecuteDataset(strSQL1)
                                        mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                    Else
                                        Mobile = ""
                                        mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                    End If
                                Else
                                    Mobile = ""
                                    mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                End If


                            Else
                                Mobile = ""
                                mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                            End If
                        Else
                            Mobile = ""
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        End If

                    ElseIf StrSoftType = "Cooperative" Then
                        Dim mNext1 As New NextDAO
                        If RCode = "MST" Or RCode = "BAL" Or RCode = "LST" Or RCode = "DTR" Then
                            Dim strSQL1 As String
                            SentDate = Format(Now, "yyyy-MM-dd HH:mm:ss")
                            Dim MesgReply As String = GetReplyCAS(RCode, Val(AccCode), Mobile, OfficeCode)
                            If MesgReply <> "" Then
                                Dim bal As Double = GetCurrentBalance(OfficeCode)
                                ' This branch uses a threshold of 10, not the 20 used by Transport
                                ' and CleanMe.
                                If bal > 10 Then
                                    LblMessage.Text = "Sending message(s) to: " & Mobile
                                    MesgReply = MesgReply & vbCrLf & "-" + StrSender
                                    strSQL1 = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO) VALUES('" & SqlText(Mobile) & "','" & SentDate & "',0,'" & SqlText(MesgReply) & "','" & SentDate & "'," & OfficeCode & "," & SMSInID & ",0)"
                                    LblMessage.Text = "Sending message(s) to: " & Mobile
                                    mDao1.ExecuteDataset(strSQL1)
                                    mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                Else
                                    Mobile = ""
                                    mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                                End If
                            Else
                                Mobile = ""
                                mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                            End If
                        Else
                            Mobile = ""
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        End If
                    ElseIf StrSoftType = "School" Then

                        ' School replies need no balance check, and their dates are written as
                        ' MM/dd/yyyy with no time.
                        If RCode = "MSK" Or RCode = "RES" Or RCode = "DUE" Then
                            FindSpace = InStr(StrSpace, "-", vbTextCompare)
                            RCode = UCase(Mid(StrSpace, FindSpace + 1, 3))
                            FindSpace = InStr(StrSpace, RCode, vbTextCompare)
                            AccCode = UCase(Mid(StrSpace, FindSpace + 4))
                            ' Val turns the account text into a number, for example "1234" into
                            ' 1234, and gives 0 for text without leading digits.
                            Dim FindID As Long = Val(AccCode)
                            SentDate = Format(Now, "MM/dd/yyyy")
                            Dim MesgReply As String = GetReplySchool(RCode, FindID, Mobile)
                            If MesgReply <> "" Then
                                strSQL = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO)VALUES('" & SqlText(Mobile) & "','" & SentDate & "',0,'" & SqlText(MesgReply) & "','" & SentDate & "'," & OfficeCode & "," & SMSInID & ",0)"
                                LblMessage.Text = "Sending message(s) to: " & Mobile
                                mDao1.ExecuteDataset(strSQL)
                                mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                            Else
                                Mobile = ""
                                mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                            End If
                        Else
                            Mobile = ""
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        End If
                    ElseIf StrSoftType = "Registration" Then
                        ' Uses the ClientID and AccCode parsed from the registration layout above.
                        ' No balance is checked, and the message wraps the returned code in a
                        ' fixed greeting.
                        SentDate = Format(Now, "MM/dd/yyyy")
                        Dim strInsert As String
                        Dim MesgReply As String = GetSecurityCode(ClientID, AccCode, Mobile)
                        If MesgReply <> "" Then
                            Rmsg = "DEAR USER," & vbCrLf & "YOUR SECURITY CODE IS: " & MesgReply & vbCrLf & vbCrLf & " THANK YOU." & vbCrLf & "-" & StrSender
                            strInsert = "INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,SMS_IN_ID,RNO)VALUES('" & SqlText(Mobile) & "','" & SentDate & "',0,'" & SqlText(Rmsg) & "','" & SentDate & "'," & OfficeCode & "," & SMSInID & ",0)"
                            LblMessage.Text = "Sending message(s) to: " & Mobile
                            mDao1.ExecuteDataset(strInsert)
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        Else
                            Mobile = ""
                            mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                        End If
                    Else
                        ' Any other StrSoftType, for example "Chamber", marks the request
                        ' processed and sends nothing.
                        Mobile = ""
                        mDao1.ExecuteDataset("Update SMS_IN SET PROCESS_STATUS=1 WHERE ID=" & SMSInID)
                    End If
                Next
            Else
                Mobile = ""
            End If
            Return Mobile
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Without a code, the mobile is looked up among key persons and then among members. With a
    ''' code, it looks for an active SMSSetting row whose DateTo is not before today's GetADToBS
    ''' string, matched on MCode for DTR and on Accode otherwise. Each row examined overwrites the
    ''' result, so the value left is that of the last row.
    ''' </summary>
    Public Function IsRegistered(aCode As Long, ByVal MB As String, Syntax As String) As Boolean
        Dim strTo As String
        Dim NVBS As New BSUtility
        Dim strNepaliDate As String = NVBS.GetADToBS(Date.Today)
        ' The handler covers only the code after this line. An error from GetADToBS above reaches
        ' the caller.
        On Error GoTo EH
        If aCode = 0 Then
            Dim vDao As New Dao
            Dim strSQL As String = "Select * from KeyPerson Where Mobile='" & SqlText(MB) & "'"
            Dim rs As DataTable = vDao.ExecuteDataTable(strSQL)
            For Each rw As DataRow In rs.Rows
                strTo = rw("Mobile").ToString
                If MB = strTo Then
                    IsRegistered = True
                Else
                    IsRegistered = False
                End If
            Next
            If IsRegistered = False Then
                strSQL = "Select * from Member Where Mobile='" & SqlText(MB) & "'"
                Dim rs1 As DataTable = vDao.ExecuteDataTable(strSQL)
                For Each rw As DataRow In rs1.Rows
                    strTo = rw("Mobile").ToString
                    If MB = strTo Then
                        IsRegistered = True
                    Else
                        IsRegistered = False
                    End If
                Next
            End If
        Else
            Dim mNext As New NextDAO
            Dim strSQL As String
            If Syntax = "DTR" Then
                strSQL = "Select * from SMSSetting Where MCode=" & aCode & " and StopService=0 and DateTo>='" & strNepaliDate & "'"
            Else
                strSQL = "Select * from SMSSetting Where Accode=" & aCode & " and StopService=0 and DateTo>='" & strNepaliDate & "'"
            End If

            Dim rs As DataTable = mNext.ExecuteDataTable(strSQL)
            For Each rw As DataRow In rs.Rows
                strTo = rw("Mobile").ToString
                If MB = strTo Then
                    IsRegistered = True
                Else
                    IsRegistered = False
                End If
            Next
        End If
        Exit Function
' Errors are shown in the label, and the function returns whatever value was set before the
' failure, False if none.
EH:
        LblMessage.Text = Err.Description
    End Function
    ''' <summary>
    ''' Checks the same two tables as the zero-code path of IsRegistered. In Chamber mode it also
    ''' checks FTel in Membership through NextDAO when neither table matched.
    ''' </summary>
    Public Function IsMember(ByVal StrMobile As String) As Boolean
        Dim strTo As String
        Dim NVBS As New BSUtility
        Dim strNepaliDate As String = NVBS.GetADToBS(Date.Today)
        On Error GoTo EH
        Dim vDao As New Dao
        Dim strSQL As String = "Select * from KeyPerson Where Mobile='" & SqlText(StrMobile) & "'"
        Dim rs As DataTable = vDao.ExecuteDataTable(strSQL)
        For Each rw As DataRow In rs.Rows
            strTo = rw("Mobile").ToString
            If StrMobile = strTo Then
                IsMember = True
            Else
                IsMember = False
            End If
        Next
        If IsMember = False Then
            strSQL = "Select * from Member Where Mobile='" & SqlText(StrMobile) & "'"
            Dim rs1 As DataTable = vDao.ExecuteDataTable(strSQL)
            For Each rw As DataRow In rs1.Rows
                strTo = rw("Mobile").ToString
                If StrMobile = strTo Then
                    IsMember = True
                Else
                    IsMember = False
                End If
            Next
        End If
        If StrSoftType = "Chamber" Then
            If IsMember = False Then
                Dim mNext As New NextDAO
                Dim strSQL2 As String = "Select FTel from Membership Where FTel='" & SqlText(StrMobile) & "'"
                Dim rs2 As DataTable = mNext.ExecuteDataTable(strSQL2)
                For Each rw As DataRow In rs2.Rows
                    strTo = rw("Ftel").ToString
                    If StrMobile = strTo Then
                        IsMember = True
                    Else
                        IsMember = False
                    End If
                Next
            End If
        End If
        Exit Function
EH:
        LblMessage.Text = Err.Description
    End Function

    ''' <summary>
    ''' Stores everything before the first space of Now's text as the date. Under a culture that
    ''' writes the date before the time, that is the date part. If the text has no space, FindSpace
    ''' is 0 and Mid is given length -1, which throws.
    ''' </summary>
    Public Sub MarkAsSent(ByVal sn As Integer)
        Dim mDao As New Dao
        Dim FindSpace As Integer = InStr(Now, " ", vbBinaryCompare)
        Dim strNow As String = Mid(Now, 1, FindSpace - 1)
        Dim strUpdate As String = "UPDATE Send SET Send = true, Status = 'Sent',  [date] = '" & strNow & "', [Time] =" & mDao.FilterString(Format(Now, "HH:mm:ss")) & "  WHERE SN=" & sn
        Dim rs As DataTable = mDao.ExecuteDataTable(strUpdate)
    End Sub
    ''' <summary>
    ''' Follows the same date rule as MarkAsSent, but sets the status to Error and leaves the Send
    ''' flag unchanged.
    ''' </summary>
    Public Sub MarkAsError(ByVal sn As Integer)
        Dim mDao As New Dao
        Dim FindSpace As Integer = InStr(Now, " ", vbBinaryCompare)
        Dim strNow As String = Mid(Now, 1, FindSpace - 1)
        Dim strUpdate As String = "UPDATE Send SET Status = 'Error', [date] = '" & strNow & "', [Time] =" & mDao.FilterString(Format(Now, "HH:mm:ss")) & "  WHERE SN=" & sn
        Dim rs As DataTable = mDao.ExecuteDataTable(strUpdate)
    End Sub
    ''' <summary>
    ''' Counts rows whose month number equals the current month in any year, so in March the rows
    ''' dated March of earlier years are counted too. A customer sees only its own rows: by
    ''' Customer_ID in SMS_OUT and by OFFICE_CODE in SMS_IN. Any table name other than SMS_OUT is
    ''' labelled Inbox.
    ''' </summary>
    Public Function GetRecord(ByVal TblName As String) As String
        Try
            Dim mDa As New Dao
            Dim currMonth As String = Month(Now)
            If CUSTOMER_ID <> 0 Then
                If TblName = "SMS_OUT" Then
                    Dim strCount As Integer = ParseInt(mDa.GetSingleResult("SELECT count(ID) FROM " & TblName & " Where month(Sent_Date)='" & currMonth & "' and Customer_ID=" & CUSTOMER_ID))
                    Return "Outbox (" & strCount & ")"
                Else
                    Dim strCount As Integer = ParseInt(mDa.GetSingleResult("SELECT count(ID) FROM " & TblName & " Where month(Received_Date)='" & currMonth & "' and OFFICE_CODE=" & CUSTOMER_ID))
                    Return "Inbox (" & strCount & ")"
                End If
            Else
                If TblName = "SMS_OUT" Then
                    Dim strCount As Integer = ParseInt(mDa.GetSingleResult("SELECT count(ID) FROM " & TblName & " Where month(Sent_Date)='" & currMonth & "'"))
                    Return "Outbox (" & strCount & ")"
                Else
                    Dim strCount As Integer = ParseInt(mDa.GetSingleResult("SELECT count(ID) FROM " & TblName & " Where month(Received_Date)='" & currMonth & "'"))
                    Return "Inbox (" & strCount & ")"
                End If
            End If

        Catch ex As Exception
            If TblName = "SMS_OUT" Then
                Return "Outbox (0)"
            Else
                Return "Inbox (0)"
            End If
        End Try
    End Function

    Private Sub sMSServiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles sMSServiceToolStripMenuItem.Click
        SMSService.Show()
    End Sub
    ''' <summary>
    ''' Text that does not parse as a 32-bit integer, such as "12.5" or a value beyond
    ''' Int32.MaxValue, leaves intValue at 0.
    ''' </summary>
    Public Function ParseInt(value As Object) As Integer
        Dim intValue As Integer
        Int32.TryParse(value, intValue)
        Return intValue
    End Function
    ''' <summary>
    ''' Every close request is cancelled, so the window cannot be closed. End stops the process
    ''' directly, without this veto.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
    End Sub
    Private Sub Main_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

    End Sub


    ''' <summary>
    ''' A customer login loads its settings, shows name and address and disables the Tools menu. The
    ''' administrator gets Tools, loses setting and change password, and sees the balance of
    ''' customer 0. The Security form is hidden in both cases.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim mDao As New Dao
            If CUSTOMER_ID <> 0 Then
                LoadSetting()
                LblMessage.Text = "Waiting for incoming message(s)."
                LblCustomer.Text = StrUName & ", " & StrAddress
                ToolsToolStripMenuItem.Enabled = False
                ChangePasswordToolStripMenuItem.Enabled = True
            Else
                LblMessage.Text = "Welcome to SMS service."
                LblCustomer.Text = StrUName
                ToolsToolStripMenuItem.Enabled = True
                settingToolStripMenuItem.Enabled = False
                ChangePasswordToolStripMenuItem.Enabled = False
                Dim bal As Double = GetCurrentBalance(CUSTOMER_ID)
                LblBalance.Text = "एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = " & Format(bal, "0.00")
            End If
            Security.Hide()
        Catch ex As Exception
            LblMessage.Text = Err.Description
        End Try
    End Sub
    Private Sub memberRegistrationToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Registration.Show()
    End Sub

    Private Sub databaseSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles databaseSettingToolStripMenuItem.Click
        DatabaseSetting.Show()
    End Sub
    ''' <summary>
    ''' Compares each character with Chr(255) by character value. An empty string gives False. A
    ''' null input throws, because Any needs a sequence.
    ''' </summary>
    Function ContainsUnicodeCharacter(ByVal input As String) As Boolean
        Return input.Any(Function(c) c > Chr(255))
    End Function
    Private Sub helpToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles helpToolStripMenuItem1.Click
        ' Describes the request syntax that ListMessages parses: a three-character prefix, the
        ' office code, a dash, the three-letter request and then the account text.
        Dim Strhelp As String = "Format of sending request for reply" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & vbCrLf & "BNK <OFFICECODE>-<REQUEST>-<AC_NUMBER>" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & vbCrLf & "Systax for Cooperatives" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & "BNK 001-DTR [For Account Summary for Keyperson]" & vbCrLf & "BNK 001-DTR-Code    [for Account Details]" & vbCrLf & "BNK 001-BAL-Code     [For Account Balance]" & vbCrLf & "BNK 001-MST-Code     [For Mini Statement]" & vbCrLf & "BNK 001-LST-Code     [Payable Loan Details]" & vbCrLf & vbCrLf & "Syntax For CleanMe" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & "BNK 002-MRB-Code     [Monthly Reading Bill]" & vbCrLf & "BNK 002-DUE-Code     [For Due Mahasul]" & vbCrLf & "BNK 002-PMT-Code     [Payment Details]" & vbCrLf & "BNK 002-INC     [Daily Income Details]" & vbCrLf & vbCrLf & "For Transport" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & "Type: YBS,INF,MEM,INS,MST with Vehicle and send." & vbCrLf & "Example: BNK 003-YBS-6754NA4KH" & vbCrLf & vbCrLf & "For Daily Key Notice" & vbCrLf & "------------------------------------------------------------------------------" & vbCrLf & "Type: BNK 004-DKN and send to 32048." & vbCrLf & vbCrLf & "थप जानकारीका लागि:" & vbCrLf & "---------------------------" & vbCrLf & "सम्पर्क: 000-000000/9800000000 or इमेल: info@telvevel.example" & vbCrLf & vbCrLf & "-धन्यवाद !!!"
        MsgBox(Strhelp, vbInformation)
    End Sub

    Private Sub aboutUsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles aboutUsToolStripMenuItem.Click
        Dim about As String = "Software Developed by:" & vbCrLf & "TelveVel Pvt. Ltd." & vbCrLf & "Sample Town, Sample District" & vbCrLf & "T/F: 977-000-000000" & vbCrLf & "Mobile: 977-9800000000" & vbCrLf & "Email: info@telvevel.example" & vbCrLf & vbCrLf & "Do you want to visit site?"
        If MsgBox(about, vbQuestion + vbYesNo) = vbYes Then
            Process.Start("www.telvevel.example")
        End If
    End Sub

    Private Sub keyPersonSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles keyPersonSettingToolStripMenuItem.Click
        KeyPerson.Show()
    End Sub

    ''' <summary>
    ''' Only the administrator view refreshes its balance here. The timer does this for customers.
    ''' </summary>
    Private Sub panel1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panel1.Click
        Dim bal As Double = 0.0
        If CUSTOMER_ID = 0 Then
            bal = GetCurrentBalance(CUSTOMER_ID)
            LblBalance.Text = "एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = " & Format(bal, "0.00")
        End If
    End Sub

    Private Sub panel1_Paint(sender As Object, e As PaintEventArgs) Handles panel1.Paint

    End Sub

    Private Sub settingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles settingToolStripMenuItem.Click
    End Sub

    Private Sub MemberRegistrationToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles MemberRegistrationToolStripMenuItem.Click
        Registration.Show()
    End Sub

    Private Sub KeyNoticeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KeyNoticeToolStripMenuItem.Click
        KeyNotice.Show()
    End Sub

    Private Sub UserAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserAccountToolStripMenuItem.Click
        Users.Show()
    End Sub

    Private Sub CustomerInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerInformationToolStripMenuItem.Click
        CustomerInfo.Show()
    End Sub

    Private Sub LblMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblMessage.Click

    End Sub

    Private Sub LblBalance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblBalance.Click

    End Sub

    Private Sub SMSRechargeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SMSRechargeToolStripMenuItem.Click
        Transaction.Show()
    End Sub

    Private Sub LblCustomer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblCustomer.Click

    End Sub

    ''' <summary>
    ''' End terminates the process at once, which is how the cancelled FormClosing is bypassed.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub AccountStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountStatementToolStripMenuItem.Click
        Statement.Show()
    End Sub

    Private Sub MessageStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MessageStatementToolStripMenuItem.Click
        SMSStatement.Show()
    End Sub

    Private Sub ChangePasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangePasswordToolStripMenuItem.Click
        ChangePassword.Show()
    End Sub

    Private Sub SummaryReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SummaryReportsToolStripMenuItem.Click
        Summary.Show()
    End Sub

    Private Sub menuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles menuStrip1.ItemClicked


    End Sub

    Private Sub DailyTransactionReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DailyTransactionReportsToolStripMenuItem.Click
        DailyReports.Show()
    End Sub
End Class
