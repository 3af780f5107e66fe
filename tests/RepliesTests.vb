''' <summary>
''' Tests how the program answers incoming request messages for each software type, and what it
''' records when it does not answer. Each test starts in LogIn, which resets the program, logs a
''' customer in and seeds that software's own tables. It then goes through Ask, which inserts the
''' request into SMS_IN, runs ListMessages, requires the row to be marked processed and reads the
''' queued reply from SMS_OUT. Replies are compared with the office signature appended. Some tests
''' check stored rows instead: SMS_IN tags for another office, the SMSService queue, or the
''' Tbl_Customer registration. The office code in each message is CUSTOMER_ID padded to three
''' digits.
''' </summary>
<TestFixture> Public Class RepliesTests
    ''' <summary>
    ''' Logs the software type's customer in (see TestSupport.LogInCustomer), empties Tables of its own database
    ''' and fills them with Rows (SQL run there); returns the main window.
    ''' </summary>
    Private Function LogIn(ByVal SoftType As String, ByVal Tables As String, ByVal Rows() As String, Optional ByVal Balance As Double = 1000) As Main
        ResetProgram()
        Dim MainForm As Main = LogInCustomer(SoftType, Balance)
        Dim mNext As New NextDAO
        ' Empty entries are dropped, so Tables = "" issues no deletes. Every "Delete from" comes
        ' before the Rows, so the seed inserts land in emptied tables. For example, "A,B" with one
        ' row runs three statements: Delete from A, Delete from B, then the row. All of them go
        ' through NextDAO, the software's database, while SMS_IN and SMS_OUT go through Dao.
        For Each Sql As String In Tables.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(t) "Delete from " & t).Concat(Rows)
            mNext.ExecuteDataset(Sql)
        Next
        Return MainForm
    End Function

    ''' <summary>
    ''' Puts a message in SMS_IN ({0} in it is the logged-in office's code) and runs ListMessages as the timer
    ''' does; checks that the request was marked processed and returns the reply queued for it ("" if none).
    ''' </summary>
    Private Function Ask(ByVal MainForm As Main, ByVal Message As String, ByVal Mobile As String) As String
        Dim mDao As New Dao
        ' Format pads the office code to three digits (5 becomes "005"), and {0} in the message is
        ' replaced with it. Mobile and text are bound to the ? placeholders.
        mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message) values(?,?)", Mobile, String.Format(Message, Format(CUSTOMER_ID, "000")))
        ' MAX(ID) read straight after the insert identifies this request, provided IDs grow and
        ' nothing else is inserted in between.
        Dim ID As String = mDao.GetSingleResult("Select MAX(ID) from SMS_IN")
        ' ListMessages is called directly, so the request is handled before the next line reads
        ' its status.
        MainForm.ListMessages()
        ' The message text is passed as the assertion's failure message, so a failing case names
        ' its request.
        Assert.AreEqual("1", mDao.GetSingleResult("Select Process_Status from SMS_IN Where ID=" & ID), Message)
        ' Callers expecting no reply compare this result with "".
        Return mDao.GetSingleResult("Select SMS_Message from SMS_OUT Where SMS_IN_ID=" & ID)
    End Function

    ''' <summary>
    ''' Each case gives the software type, the message template, and the Request and Accode expected
    ''' on the row. The registration form has no request code and is expected to be tagged RES with
    ''' account 0.
    ''' </summary>
    <Test> Public Sub FirstPassTagsOfficeRequestAndAccount()
        ' Messages to another office ({0}): tagged, left for that office.
        For Each c In {({"Transport", "BNK {0}-BAL-123", "BAL", "123"}), ({"Registration", "BNK {0}-123456789-123456789012", "RES", "0"})}
            Dim MainForm As Main = LogIn(c(0), "", {})
            Dim mDao As New Dao
            ' Inserted directly rather than through Ask, because Ask requires status 1 and this
            ' row must stay 0. The office code is CUSTOMER_ID + 1, so the request belongs to
            ' another office.
            mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message) values('9800000002',?)", String.Format(c(1), Format(CUSTOMER_ID + 1, "000")))
            MainForm.ListMessages()
            ' Rows(0) is taken as the request just inserted, which holds only when SMS_IN has no
            ' other row after the log-in.
            Dim rw As DataRow = mDao.ExecuteDataTable("Select * from SMS_IN").Rows(0)
            ' The arrays are compared element by element. Process_Status 0 shows the request was
            ' tagged but left for the other office.
            Assert.AreEqual({CUSTOMER_ID + 1, c(2), c(3), 0}, {rw("Office_Code"), rw("Request"), rw("Accode"), rw("Process_Status")}, c(0))
        Next
    End Sub

    <Test> Public Sub TransportRepliesFromVehiclesAndReceipts()
        ' One vehicle with two receipts. The expected replies take Valid_Till, InsDate and InsCom
        ' from the 2082÷04÷01 receipt, with ÷ shown as dots, e.g. 2083÷03÷32 as "2083.03.32".
        Dim MainForm As Main = LogIn("Transport", "Tbl_Vehicle_MemberInfo,Tbl_ReceiptMemberAccident,MBilling", {
            "Insert into Tbl_Vehicle_MemberInfo(Vehicle_No,VnoEng,Mobile,RepEng) values('बा१ख४','6754NA4KH','9800000002','Ram Bahadur')",
            "Insert into Tbl_ReceiptMemberAccident(Vehicle_No,Date,Valid_Till,InsDate,InsCom,BBDate,Total) values('बा१ख४','2081÷04÷01','2082÷03÷31','2082÷02÷15','Old Insurance','2083÷01÷01',1200)",
            "Insert into Tbl_ReceiptMemberAccident(Vehicle_No,Date,Valid_Till,InsDate,InsCom,BBDate,Total) values('बा१ख४','2082÷04÷01','2083÷03÷32','2083÷02÷15','Sagar Insurance','2084÷01÷01',1500)"})
        ' YBS, INF and HLP all expect this same block.
        Dim Info As String = "DEAR RAM BAHADUR" & vbCrLf & "VN: 6754NA4KH" & vbCrLf & "MEM: 2083.03.32" & vbCrLf & "INS : 2083.02.15 (Sagar Insurance)" & vbCrLf & "Cell: 9800000002"
        ' MST lists receipts newest first, dated yy.mm.dd with Total at two decimals. For example,
        ' 2082÷04÷01 and 1500 give "82.04.01  Rs. 1500.00". Lines are separated by vbCr, with
        ' trailing vbCr padding.
        For Each c In {({"YBS", Info}), ({"INF", Info}), ({"HLP", Info}),
                       ({"MEM", "DEAR RAM BAHADUR" & vbCrLf & "VN: 6754NA4KH" & vbCrLf & "MEM TILL: 2083.03.32"}),
                       ({"INS", "DEAR RAM BAHADUR" & vbCrLf & "VN: 6754NA4KH" & vbCrLf & "INS TILL: 2083.02.15 (Sagar Insurance)"}),
                       ({"MST", "DEAR RAM BAHADUR" & vbCrLf & "Payment of VN: 6754NA4KH" & vbCrLf & "82.04.01  Rs. 1500.00" & vbCr & "81.04.01  Rs. 1200.00" & vbCr & vbCr})}
            ' The account is written "6754 NA 4 KH" with spaces, yet the expected reply is for
            ' VnoEng "6754NA4KH". Here the signature follows a vbCr.
            Assert.AreEqual(c(1) & vbCr & "-TESTOFFICE", Ask(MainForm, "BNK {0}-" & c(0) & "-6754 NA 4 KH", "9800000002"), c(0))
        Next
        ' A vehicle whose representative has no name.
        Dim mNext As New NextDAO
        ' No RepEng and no insurance columns: the expected greeting falls back to "DEAR N/A".
        mNext.ExecuteDataset("Insert into Tbl_Vehicle_MemberInfo(Vehicle_No,VnoEng,Mobile) values('BA2KHA5','1234NA2KH','9800000003')")
        mNext.ExecuteDataset("Insert into Tbl_ReceiptMemberAccident(Vehicle_No,Date,Valid_Till,Total) values('BA2KHA5','2082÷04÷01','2083÷03÷32',1500)")
        Dim Reply As String = ""
        ' The call is wrapped in AnswerDialogs so the test can require that no dialog text was
        ' collected while answering.
        Assert.IsEmpty(AnswerDialogs(Sub() Reply = Ask(MainForm, "BNK {0}-MEM-1234NA2KH", "9800000003")))
        Assert.AreEqual("DEAR N/A" & vbCrLf & "VN: 1234NA2KH" & vbCrLf & "MEM TILL: 2083.03.32" & vbCr & "-TESTOFFICE", Reply)
        ' Blue book expiry and today's takings, asked of the reply itself (no request code names them).
        Assert.AreEqual("DEAR RAM BAHADUR" & vbCrLf & "VN: 6754NA4KH" & vbCrLf & "BLUE BOOK TILL: " & vbCrLf & "2084.01.01", GetReply("Transport", "BBD", "6754NA4KH", "9800000002", CUSTOMER_ID))
        ' Today's date comes from GetADToBS with "/" separators and is stored with ÷, matching how
        ' the seeded dates are written.
        Dim Today As String = New BSUtility().GetADToBS(Date.Today)
        ' Today's receipt (Member_Fee 100, Total 700) and billing (GTotal 40) are the amounts the
        ' DTR pattern below looks for.
        mNext.ExecuteDataset("Insert into Tbl_ReceiptMemberAccident(Vehicle_No,Date,Member_Fee,Total) values('BA2KHA5','" & Replace(Today, "/", "÷") & "',100,700)")
        mNext.ExecuteDataset("Insert into MBilling(tDate,GTotal) values('" & Replace(Today, "/", "÷") & "',40)")
        Assert.IsEmpty(AnswerDialogs(Sub() Reply = GetReply("Transport", "DTR", "", "9800000002", CUSTOMER_ID)))
        ' The regex requires 100, 700 and 40 in that order, then today's date and the signature at
        ' the very end.
        StringAssert.IsMatch("Rs. 100.00\r\n.*Rs. 700.00.*\r\n.*Rs. 40.00\r\nDate: " & Today & "\r\n-TESTOFFICE$", Reply)
    End Sub

    <Test> Public Sub CleanMeRepliesFromBillings()
        Dim Today As String = New BSUtility().GetADToBS(Date.Today)
        Dim TodayMe As String = Replace(Today, "/", "÷")
        ' Customer 42 has SMS on, an advance of 100, a 180 bill and two receipts. Customer 43 is
        ' billed and pays today. Customer 9001 has only an unpaid opening balance of 200.
        ' tblFineRate holds a GF row at 10% and an LF row.
        Dim MainForm As Main = LogIn("CleanMe", "CustomerInfo,Billings,Advance,tblFineRate,MinimumSetting,MBilling,ATransaction", {
            "Insert into CustomerInfo(SN,dName,WardNo,Phone,SMS,TID,Ctype,OpFrom,Minimum,cDate,Pause) values(42,'Sita Sharma','3','9800000003',1,1,1,'2079÷01÷01',0,'2079÷01÷01',0)",
            "Insert into CustomerInfo(SN,dName,Phone,SMS,TID,cDate) values(43,'Gopal','9800000009',0,1,'2079÷01÷01')",
            "Insert into CustomerInfo(SN,dName,Phone,SMS,TID,Ctype) values(9001,'Om Giri','9800000010',1,1,1)",
            "Insert into Billings(CID,tDate,Status,Opening) values(9001,'2079÷01÷01','Opening',200)",
            "Insert into Billings(CID,tDate,Status,Paid) values(42,'2079÷05÷10','Receipt',300),(42,'2079÷06÷10','Receipt',250)",
            "Insert into Billings(CID,tDate,Status,MiniNum,AdNum,Total) values(42,'2079÷06÷01','Billing',10,2,180),(43,'" & TodayMe & "','Billing',8,0,90)",
            "Insert into Billings(CID,tDate,Status,Paid,Penalty) values(43,'" & TodayMe & "','Receipt',500,20)",
            "Insert into Advance(cuid,Credit) values(42,100)",
            "Insert into tblFineRate(Status,Daysfrom,Daysto,fPcnt) values('GF',0,100000,10)",
            "Insert into tblFineRate(Status,Adis,DOA) values('LF',5,1)",
            "Insert into MinimumSetting(TID,Rs) values(1,50)",
            "Insert into MBilling(tDate,GTotal) values('" & TodayMe & "',70)",
            "Insert into ATransaction(Date,CrAmount,DrAmount) values('" & TodayMe & "',30,40)"})
        ' This key person's mobile, linked to CUSTOMER_ID, is the one the INC request is sent from
        ' below.
        Call New Dao().ExecuteDataTable("Insert into KEYPERSON(SN,Name,Address,Mobile,Customer_ID,SendNotice) values(1,'Hari','','9800000004',?,0)", CUSTOMER_ID)
        ' DUE: bill 180 less the advance 100; FineFD: the advance part gets 5% off, the rest 10% fine (-5 + 8).
        Dim Due As String = "Dear Sita Sharma (A/C: 42)" & vbCrLf & "Due From: 2079/06/01" & vbCrLf & "Bill Rs: 180.00" & vbCrLf & "Adv Rs 100.00" & vbCrLf & "Penal Rs {0}" & vbCrLf & "Payable Rs {1}" & vbCrLf & "On " & Today
        ' PMT lists receipts newest first (79.06.10 then 79.05.10). MRB shows the 2079÷06÷01 bill
        ' with MiniNum 10 + AdNum 2 as "U-12 = Rs. 180.00". INC's DATE is the first eight
        ' characters of today with "00" as the day, e.g. "2083/04/15" gives "2083/04/00".
        For Each c In {({"PMT-42", "9800000003", "Dear Sita Sharma, your 5 times payment as:" & vbCr & "79.06.10 Rs. 250.00" & vbCr & "79.05.10 Rs. 300.00" & vbCr & vbCr & vbCr}),
                       ({"MRB-42", "9800000003", "Dear Sita Sharma your 5 months Reading as:" & vbCr & "79.06 U-12 = Rs. 180.00" & vbCr & vbCr & vbCr & vbCr}),
                       ({"DUE-42", "9800000003", String.Format(Due, "3.00", "83.00")}),
                       ({"INC", "9800000004", "INCOME DETAILS" & vbCrLf & "THIS YEAR RS: 600.00" & vbCrLf & "THIS MONTH RS: 600.00" & vbCrLf & "READING TAP(s): 1 NOS" & vbCrLf & "READING AMT RS: 90.00" & vbCrLf & "PALIKA BILLING RS: 40.00" & vbCrLf &
                                                   "TODAY INC RS: 0.00" & vbCrLf & "OFFLINE INC RS: 0.00" & vbCrLf & "ONLINE INC RS: 0.00" & vbCrLf & "OTHER INC RS: 0.00" & vbCrLf & "PALIKA INC RS: 0.00" & vbCrLf & "NO OF TAP(s): 2" & vbCrLf & "DATE: " & Left(Today, 8) & "00"})}
            ' CleanMe replies, like Transport's, are joined to the signature with vbCr.
            Assert.AreEqual(c(2) & vbCr & "-TESTOFFICE", Ask(MainForm, "BNK {0}-" & c(0), c(1)), c(0))
        Next
        ' An unpaid opening balance gets the 10% fine.
        Assert.AreEqual("Dear Om Giri (A/C: 9001)" & vbCrLf & "Due From: 2079÷01÷01" & vbCrLf & "Bill Rs: 200.00" & vbCrLf & "Penal Rs 20.00" & vbCrLf & "Payable Rs 220.00" & vbCrLf & "On " & Today & vbCr & "-TESTOFFICE",
                        Ask(MainForm, "BNK {0}-DUE-9001", "9800000010"))
        ' FineEltedor: as FineFD, the advance part gets 5% off, the rest the 10% fine.
        StrSender = "Eltedor"
        ' StrSender was set just above; the signature now follows it as "-Eltedor", and the
        ' penalty and payable amounts stay 3.00 and 83.00.
        Assert.AreEqual(String.Format(Due, "3.00", "83.00") & vbCr & "-Eltedor", Ask(MainForm, "BNK {0}-DUE-42", "9800000003"))
    End Sub

    <Test> Public Sub CooperativeRepliesFromAccountsAndQueuesLoanRequests()
        ' Account 102 (saving) has credits of 5000 + 200 and a debit of 1500, giving 3700 Cr.
        ' Account 101 (share) has a 1000 credit, and 104 (cash) a 6000 debit.
        Dim MainForm As Main = LogIn("Cooperative", "MasterAc,Acc,Master,Ledger,SubLedger,SMSService", {
            "Insert into Ledger(Lcode,AcNum,Name) values(1,'010','Share Capital'),(2,'030','Deposit Ledger'),(4,'080','Cash')",
            "Insert into SubLedger(SubCode,Lcode,Name) values(11,1,'Share'),(12,2,'Saving'),(14,4,'Cash')",
            "Insert into MasterAc(Mcode,MemID,Name,Mobile) values(7,1,'Gita Thapa','9800000005')",
            "Insert into Acc(Accode,MID,SubCode,Name,Alias,Active) values(101,7,11,'7 Gita Thapa Share','SH-7',1),(102,7,12,'7 Gita Thapa Saving','SV-7',1),(104,0,14,'Cash in hand','CASH',1)",
            "Insert into Master(Code,Date,Debit,Credit) values(101,'2082÷01÷05',0,1000),(102,'2082÷02÷01',0,5000),(102,'2082÷03÷01',1500,0),(102,'2082÷04÷01',0,200),(104,'2082÷04÷01',6000,0)"})
        ' A DTR from this key person's mobile, with no account, is expected to give the
        ' office-wide totals.
        Call New Dao().ExecuteDataTable("Insert into KEYPERSON(SN,Name,Address,Mobile,Customer_ID,SendNotice) values(1,'Hari','','9800000006',?,0)", CUSTOMER_ID)
        ' BAL reports 3700.00 Cr dated by the last entry, 2082/04/01. MST lists entries newest
        ' first, marked C or D. DTR-7 groups member 7's accounts by ledger with their aliases. The
        ' greeting keeps only the first word of the member name, followed by a space.
        For Each c In {({"BAL-102", "9800000005", "Dear Gita " & vbCrLf & "Your A/C (SV-7) Balance is Rs.  3700.00 Cr till date: 2082/04/01."}),
                       ({"MST-102", "9800000005", "Dear Gita " & vbCrLf & "Mini Statement on A/C Code: 102" & vbCrLf & "82/04/01 C 200.00" & vbCrLf & "82/03/01 D 1500.00" & vbCrLf & "82/02/01 C 5000.00"}),
                       ({"DTR-7", "9800000005", "Dear Gita , your balance as" & vbCrLf & "SHARE (SH-7): 1000.00 C" & vbCrLf & "DEPOSIT (SV-7): 3700.00 C"}),
                       ({"DTR", "9800000006", "DETAILS:" & vbCrLf & "SHARE: 1000.00 C" & vbCrLf & "DEPOSIT: 3700.00 C" & vbCrLf & "CASH: 6000.00 D"})}
            ' Cooperative replies are joined to the signature with vbCrLf, unlike Transport and
            ' CleanMe.
            Assert.AreEqual(c(2) & vbCrLf & "-TESTOFFICE", Ask(MainForm, "BNK {0}-" & c(0), c(1)), c(0))
        Next
        ' Interest runs from the last interest posting, or with none from the account's first entry.
        Assert.AreEqual("2082÷02÷01", GetIntFrom(102))
        ' LST: no reply; the request goes to the cooperative's own software through SMSService.
        Assert.AreEqual("", Ask(MainForm, "BNK {0}-LST-102", "9800000005"))
        ' The queued row is expected as SN 1, the office as BranchID, account 102 as Customer_ID,
        ' the sender's mobile, Request LST, and status 0 (not yet processed).
        Dim rw As DataRow = New NextDAO().ExecuteDataTable("Select * from SMSService").Rows(0)
        Assert.AreEqual({1, CUSTOMER_ID, 102, "9800000005", "LST", 0}, {rw("SN"), rw("BranchID"), rw("Customer_ID"), rw("Mobile"), rw("Request"), rw("Process_Status")})
        ' SMS Service > Get Mobile Numbers lists the members (share holders) and counts them.
        CType(CallPrivate(MainForm, "get_sMSServiceToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' Windows are reached through their default instances in My.Forms.
        Global.SMSNET.My.MyProject.Forms.SMSService.CmdBrowse.PerformClick()
        Dim Window As AcDetails = Global.SMSNET.My.MyProject.Forms.AcDetails
        Window.ChAll.Checked = True
        Window.TxtGroup.SelectedItem = "Members"
        Window.CmdShow.PerformClick()
        ' One MasterAc row is seeded, so the member list counts one record.
        Assert.AreEqual("1 Record(s)", Window.LblCount.Text)
        ' IsGetData is a shared flag; it is cleared here so it does not carry into later tests.
        IsGetData = False
    End Sub

    <Test> Public Sub SchoolRepliesFromResultsAndFees()
        ' Computer is a graded subject (Grading true), so MSK is expected to show its G1 grade
        ' "A+" instead of marks. F24 157.5 is the total.
        Dim MainForm As Main = LogIn("School", "Details,Subjects,Examination,Billings", {
            "Insert into Details(SID,FName,LName,Class,Section,Phone) values(501,'Anil','Rai','5','A','9800000007')",
            "Insert into Subjects(Class,Subject,SNo,Grading) values('5','English',1,false),('5','Maths',2,false),('5','Computer',3,true)",
            "Insert into Examination(SID,ExamID,Class,F1,F2,F24,G1,Division,Percent,Result) values(501,1,'5',72,85.5,157.5,'A+','First',78.75,'Pass')",
            "Insert into Billings(SID,GTotal,Paid,Scholar,Penal,Tax) values(501,5000,3000,500,100,50)"})
        ' RES shows the total unformatted (157.5) and the result in capitals. DUE works out as
        ' 5000 − 3000 paid − 500 scholarship + 100 penalty + 50 tax = 1650.00.
        For Each c In {({"MSK", "DEAR PARENT," & vbCrLf & "RESULT OF YOUR CHILD (SID=501) AS FOLLOWS:" & vbCrLf & "English: 72.00" & vbCrLf & "Maths: 85.50" & vbCrLf & "Computer: A+" & vbCrLf & "TOTAL: 157.50" & vbCrLf & "Div: First" & vbCrLf & "Percent: 78.75%"}),
                       ({"RES", "RESULT OF ID: 501" & vbCrLf & "TOTAL MASK: 157.5" & vbCrLf & "RESULT: PASS" & vbCrLf & "DIV: First" & vbCrLf & "PERCENT: 78.75%"}),
                       ({"DUE", "DEAR PARENT," & vbCrLf & "FEE DETAILS OF YOUR CHILD" & vbCrLf & "ANIL RAI, CLASS: 5(A)" & vbCrLf & "TOTAL BALANCE DUE: 1650.00" & vbCrLf & "THANK YOU."})}
            ' The student ID 501 is the account part of each request.
            Assert.AreEqual(c(1) & vbCrLf & "-TESTOFFICE", Ask(MainForm, "BNK {0}-" & c(0) & "-501", "9800000007"), c(0))
        Next
    End Sub

    <Test> Public Sub SchoolRequestWithTextAccountIsClosed()
        Dim MainForm As Main = LogIn("School", "Examination", {})
        ' A text account still ends processed (Ask checks status 1), but no reply is queued.
        Assert.AreEqual("", Ask(MainForm, "BNK {0}-RES-ABC", "9800000007"))
    End Sub

    <Test> Public Sub RegistrationRepliesSecurityCode()
        ' The registration message carries a user code and the DVD code seeded in Packed_Table.
        Dim MainForm As Main = LogIn("Registration", "tbl_usercode,Tbl_Customer,Packed_Table", {"Insert into Packed_Table(DVDCode,Category) values('123456789012','excel')"})
        Dim Reply As String = "DEAR USER," & vbCrLf & "YOUR SECURITY CODE IS: 14-81-48-14-83-83-7" & vbCrLf & vbCrLf & " THANK YOU." & vbCrLf & "-TESTOFFICE"
        Assert.AreEqual(Reply, Ask(MainForm, "BNK {0}-123456789-123456789012", "9800000008"))
        Dim rw As DataRow = New NextDAO().ExecuteDataTable("Select * from Tbl_Customer").Rows(0)
        Assert.AreEqual({"123456789012", "123456789", "14-81-48-14-83-83-7", "9800000008"}, {rw("DVDCode"), rw("UserCode"), rw("SecurityCode"), rw("Phone")})
    End Sub

    <Test> Public Sub RegistrationTextOfficeCodeDoesNotStopTheQueue()
        Dim MainForm As Main = LogIn("Registration", "tbl_usercode,Tbl_Customer,Packed_Table", {"Insert into Packed_Table(DVDCode,Category) values('123456789012','excel')"})
        ' This request carries a text office code, and it sits in the queue ahead of the valid
        ' one.
        Call New Dao().ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message) values('9800000009','BNK XYZ-123456789-123456789012')")
        StringAssert.Contains("14-81-48-14-83-83-7", Ask(MainForm, "BNK {0}-123456789-123456789012", "9800000008"))
        ' The text-coded row is expected to end with Office_Code 0, while the valid request after
        ' it was still answered.
        Assert.AreEqual("0", New Dao().GetSingleResult("Select Office_Code from SMS_IN Where Mobile_Number='9800000009'"))
    End Sub

    <Test> Public Sub UnknownCodeToOwnOfficeIsClosedUnanswered()
        Dim MainForm As Main = LogIn("Transport", "", {})
        ' An unknown request code addressed to the customer's own office is marked processed with
        ' no reply.
        Assert.AreEqual("", Ask(MainForm, "BNK {0}-XYZ-1", "9800000002"))
    End Sub

    <Test> Public Sub LowBalanceHoldsTheReplyBack()
        ' Transport and CleanMe reply only above 20 (here: the vehicle-not-found reply).
        Dim MainForm As Main = LogIn("Transport", "Tbl_Vehicle_MemberInfo", {}, 20)
        Assert.AreEqual("", Ask(MainForm, "BNK {0}-YBS-6754NA4KH", "9800000002"))
    End Sub
End Class
