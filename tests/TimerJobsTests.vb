''' <summary>
''' Drives the main window's timer job by hand after a login through the test helpers and checks its
''' effects on the central tables and status labels. Each test seeds rows through Dao or NextDAO,
''' calls the tick handler a set number of times with Tick, and then reads SMS_OUT, USERS, CUSTOMER
''' or the labels. A test that depends on the wall clock calls RanUnder first, so its body runs only
''' in a child run whose clock is set.
''' </summary>
<TestFixture> Public Class TimerJobsTests
    Private MainForm As Main

    ''' <summary>
    ''' This runs both before and after each test, so every test starts from, and leaves behind, an
    ''' empty installation with no windows open.
    ''' </summary>
    <SetUp, TearDown> Public Sub Reset()
        ResetProgram()
    End Sub

    Private Sub Tick(ByVal Count As Integer)
        For i As Integer = 1 To Count
            ' The timer was disabled at login, so the handler is invoked directly, and each call
            ' counts as exactly one tick.
            CallPrivate(MainForm, "tmrTime_Tick", MainForm, EventArgs.Empty)
        Next
    End Sub
    Private Function Label(ByVal Name As String) As String
        ' Find searches nested controls too and takes the first match, so a missing name throws
        ' instead of returning an empty text.
        Return MainForm.Controls.Find(Name, True)(0).Text
    End Function
    Private Sub AddOut(ByVal Mobile As String, ByVal Message As String, ByVal SentDate As Date, ByVal CustomerID As Integer, Optional ByVal Credits As Integer = 1)
        ' The row is unsent (Sent_Status 0) and is both sent and due at SentDate, so tests can
        ' place it in this month, last month or on earlier days; Credits fills Credit_Consumed.
        Call New Dao().ExecuteDataTable("INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO,Credit_Consumed) VALUES(?,?,0,?,?,?,0,?)", Mobile, SentDate, Message, SentDate, CustomerID, Credits)
    End Sub

    ''' <summary>
    ''' In the test run: runs the calling test again in a child test run whose clock faketime sets to Clock, slowed a
    ''' hundredfold so that a one-second window lasts, checks that it passed and returns True. In that child: False.
    ''' </summary>
    Private Function RanUnder(ByVal Clock As String, <Runtime.CompilerServices.CallerMemberName> Optional ByVal TestName As String = "") As Boolean
        ' The faketime wrapper exports FAKETIME to the child, so its presence marks the child run,
        ' which must execute the test body.
        If Environment.GetEnvironmentVariable("FAKETIME") IsNot Nothing Then Return False
        ' "@clock x0.01" starts the clock at Clock and runs it at a hundredth of real speed. The
        ' current runner executable is started again in-process, filtered to this one test by its
        ' full name.
        Dim Info As New ProcessStartInfo("faketime", String.Format("-f ""@{0} x0.01"" mono ""{1}"" ""{2}"" --inprocess --noresult --where ""test == {3}.{4}""",
            Clock, Environment.GetCommandLineArgs()(0), GetType(TimerJobsTests).Assembly.Location, GetType(TimerJobsTests).FullName, TestName)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim Child As Process = Process.Start(Info)
        Dim Output As String = Child.StandardOutput.ReadToEnd()
        Child.WaitForExit()
        ' A failure, or a filter that matches nothing, changes this summary, so the parent test
        ' fails too.
        StringAssert.Contains("Test Count: 1, Passed: 1,", Output)
        Return True
    End Function

    ''' <summary>A tick that misses the closing second still sends, once.</summary>
    <Test> Public Sub IncomeNoticeGoesToKeyPersonsAtClosingTime()
        If RanUnder("2026-03-02 17:46:00") Then Exit Sub
        MainForm = LogInCustomer("CleanMe")
        Dim mDao As New Dao
        ' Only Chair has SendNotice=1, so the single expected row shows that Clerk is skipped and
        ' that two ticks do not send twice.
        mDao.ExecuteDataTable("Insert into KEYPERSON(SN,Name,Address,Mobile,Customer_ID,SendNotice) values(1,'Chair','','9800000021',?,1),(2,'Clerk','','9800000022',?,0)", CUSTOMER_ID, CUSTOMER_ID)
        Tick(2)
        Dim Rows As DataTable = mDao.ExecuteDataTable("Select Mobile_Number,SMS_Message,Customer_ID from SMS_OUT")
        Assert.AreEqual(1, Rows.Rows.Count)
        Assert.AreEqual({"9800000021", CUSTOMER_ID}, {Rows.Rows(0)(0), Rows.Rows(0)(2)})
        StringAssert.StartsWith("INCOME DETAILS" & vbCrLf, Rows.Rows(0)(1))
        StringAssert.EndsWith(vbCrLf & "DATE: 2082/11/18" & vbCrLf & "-TESTOFFICE", Rows.Rows(0)(1))
    End Sub

    <Test> Public Sub CooperativeRepliesGoOutOldestFirstOneATick()
        MainForm = LogInCustomer("Cooperative")
        Dim mNext As New NextDAO
        mNext.ExecuteDataset("Delete from SMSService")
        ' Rows are inserted out of SN order. SN 3 has no reply and SN 4 is already processed, so
        ' neither should ever be sent.
        mNext.ExecuteDataset("Insert into SMSService(SN,BranchID,Mobile,Reply,Process_Status) values(2,1,'9800000032','Second',0),(1,1,'9800000031','First',0),(3,1,'9800000033',null,0),(4,1,'9800000034','Sent before',1)")
        Tick(1)
        Dim mDao As New Dao
        Assert.AreEqual("9800000031 First 1", mDao.GetSingleResult("Select Mobile_Number || ' ' || SMS_Message || ' ' || Customer_ID from SMS_OUT"))
        Assert.AreEqual("1", mNext.ExecuteDataTable("Select Process_Status from SMSService Where SN=1").Rows(0)(0).ToString)
        Tick(2)
        Assert.AreEqual({"First", "Second"}, mDao.ExecuteDataTable("Select SMS_Message from SMS_OUT order by ID").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        ' After three ticks, only SN 3 is still unprocessed, and no third message has been added.
        Assert.AreEqual({1, 1, 0, 1}, mNext.ExecuteDataTable("Select Process_Status from SMSService order by SN").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Test> Public Sub StatusLinesShowCountsRequestsBalanceAndCriticalMessages()
        MainForm = LogInCustomer("Transport")
        Dim mDao As New Dao
        AddOut("9800000002", "Answered", Now, CUSTOMER_ID)
        ' The outbox label is expected to show 1, so the row from last month must not be counted.
        AddOut("9800000002", "Last month", Now.AddMonths(-1), CUSTOMER_ID)
        mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message,Office_Code,Process_Status) values('9800000002','BNK 1-BAL-1',?,1)", CUSTOMER_ID)
        ' The office code is the customer ID padded to three digits, for example 7 gives "007", so
        ' this unprocessed message belongs to this customer.
        mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message) values('9800000003',?)", "BNK " & Format(CUSTOMER_ID, "000") & "-XYZ-1")
        Assert.AreEqual("Transport Office, Sample Town", Label("LblCustomer"))
        Tick(10)
        StringAssert.IsMatch("^\d\d:\d\d:\d\d [AP]M$", Label("lblTime"))
        Assert.AreEqual("Inbox (1)", Label("LblInbox"))
        Assert.AreEqual("Outbox (1)", Label("LbloutBox"))
        Assert.AreEqual("एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = 1000.00", Label("LblBalance"))
        Assert.AreEqual("Reading Message(s) of: 9800000003", Label("LblMessage"))
        Tick(10)
        Assert.AreEqual("Inbox (2)", Label("LblInbox"))
        Assert.AreEqual("Waiting for incoming message(s).", Label("LblMessage"))
        CriticalMsg = "Connection refused"
        Tick(5)
        Assert.AreEqual("Connection refused", Label("LblMessage"))
        ' A message starting with "[DBNETLIB]" is shown as a disconnection, and CriticalMsg is
        ' cleared, unlike the plain message above.
        CriticalMsg = "[DBNETLIB] Server not found"
        Tick(1)
        Assert.AreEqual("Internet disconnected.", Label("LblMessage"))
        Assert.AreEqual("", CriticalMsg)
    End Sub

    <Test> Public Sub CustomerAtTwentyOrLessIsDisabled()
        ' A recharge of 15 is at or below 20. The user is disabled, and only this customer's
        ' pending row gets RESPONSE_CODE 1.
        MainForm = LogInCustomer("Transport", 15)
        AddOut("9800000002", "Pending", Now, CUSTOMER_ID)
        AddOut("9800000002", "Pending", Now, CUSTOMER_ID + 1)
        Tick(1)
        Dim mDao As New Dao
        Assert.AreEqual("1", mDao.GetSingleResult("Select Disable from USERS Where Customer_ID=" & CUSTOMER_ID))
        Assert.AreEqual("1", mDao.GetSingleResult("Select RESPONSE_CODE from SMS_OUT Where Customer_ID=" & CUSTOMER_ID))
        Assert.AreEqual("0", mDao.GetSingleResult("Select RESPONSE_CODE from SMS_OUT Where Customer_ID<>" & CUSTOMER_ID))
        Assert.AreEqual("Your Account has been disabled.", Label("LblBalance"))
    End Sub

    <Test> Public Sub AdministratorAlertsLowBalancesOnceSuspendsAfterFourteenAndRefreshesItsBalance()
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values('Low',' ','','9800000011',0.5,0),('Alerted',' ','','9800000012',0.5,0),('Rich',' ','','9800000013',0.5,0)")
        Dim LowID As Integer = mDao.GetSingleResult("Select ID from CUSTOMER Where Name='Low'")
        ' Transaction 3 goes to Customer_ID 0, the administrator's own 50. LowID + 2 works only
        ' because the three customers were inserted in one statement.
        mDao.ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) values(1,'2083/01/01',0,600,0,?,'Recharge'),(2,'2083/01/01',0,600,0,?,'Recharge'),(3,'2083/01/01',0,50,0,0,'Recharge')", LowID, LowID + 2)
        AddOut("9800000011", "Sent", Now.AddDays(-1), LowID, 300)
        AddOut("9800000013", "Sent", Now.AddDays(-1), LowID + 2, 100)
        For i As Integer = 1 To 14
            ' Fourteen earlier alerts to Alerted's mobile are what lead to its suspension on the
            ' first tick.
            AddOut("9800000012", "Low Balance Alert! " & i, Now.AddDays(-i), 0)
        Next
        MainForm = LogInAdministrator()
        Assert.AreEqual("एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = 50.00", Label("LblBalance"))
        Tick(1)
        Assert.AreEqual({"0", "1", "0"}, mDao.ExecuteDataTable("Select Disable from CUSTOMER order by ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.AreEqual("Dear Alerted" & vbCrLf & "your SMS account has been suspended due to low balanace." & vbCrLf & "-Telvevel Support",
                        mDao.GetSingleResult("Select SMS_Message from SMS_OUT Where Mobile_Number='9800000012' and SMS_Message like 'Dear%'"))
        ' The amount 450.00 matches 600 recharged less 300 credits at 0.5 each. Rich, at 600 less
        ' 100 times 0.5, which is 550, gets no alert.
        Dim Alert As String = "Low Balance Alert!" & vbCrLf & "Dear sir/mam, your SMS balance is getting low (Rs 450.00 only). Please recharge in time." & vbCrLf & "-Telvevel Spport"
        Assert.AreEqual(Alert, mDao.GetSingleResult("Select SMS_Message from SMS_OUT Where Mobile_Number='9800000011' and Customer_ID=0"))
        Tick(1)
        AlertOK = False
        Tick(1)
        ' After two more ticks, even with AlertOK cleared, Low still has only its one alert.
        Assert.AreEqual("1", mDao.GetSingleResult("Select count(*) from SMS_OUT Where Customer_ID=0 and Mobile_Number<>'9800000012'"))
        mDao.ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) values(4,'2083/01/01',0,25,0,0,'Recharge')")
        ' Clicking the panel rereads the administrator's balance: 50 plus the new 25 gives 75.
        CallPrivate(MainForm, "panel1_Click", MainForm, EventArgs.Empty)
        Assert.AreEqual("एस.एम.एस. सेवाको लागि उपलब्ध रकम रु. = 75.00", Label("LblBalance"))
    End Sub
End Class
