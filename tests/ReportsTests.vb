''' <summary>
''' Tests the account statement, message statement, help and about windows. Each test resets the
''' program, logs in as administrator or customer, and seeds CUSTOMER, CUSTOMER_TRANSACTION, SMS_OUT
''' or SMS_IN through Dao. It then opens the window from its menu item, sets range and grouping,
''' clicks Show and compares the list flattened by Rows. Export checks read the clipboard and then
''' poll, for up to ten seconds, the file named by the STUB_OUT environment variable, which the
''' launched program fills in.
''' </summary>
<TestFixture> Public Class ReportsTests
    ''' <summary>The window's list, one row per item (SN left out), columns joined by ",", rows by ";".</summary>
    Private Function Rows(ByVal Window As Form) As String
        ' Skip(1) drops the first subitem (the SN). For example, a row "1", "2083/02/01", "Balance
        ' Carried" becomes "2083/02/01,Balance Carried". The list is found by the name LstMember
        ' among the window's direct controls.
        Return String.Join(";", CType(Window.Controls("LstMember"), ListView).Items.Cast(Of ListViewItem)().Select(Function(it) String.Join(",", it.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text))))
    End Function

    <Test> Public Sub StatementCarriesTheBalanceListsTheRangeAndTheCurrentStatus()
        ResetProgram()
        Dim mDao As New Dao
        ' PERSMSRS 0.5 is the rate the current-status row multiplies by the message count.
        mDao.ExecuteDataTable("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values('Statement Office','Sample Town','','9800000001',0.5,0)")
        Dim CustomerID As Integer = mDao.GetSingleResult("Select MAX(ID) from CUSTOMER")
        ' Recharges of 1000 and 500, and consumptions of 100 and 50, one per month.
        For Each Tr In {({1, "2083/01/05", 0, 1000, 0, "Recharge"}), ({2, "2083/02/10", 200, 0, 100, "Consumed"}), ({3, "2083/03/15", 0, 500, 0, "Recharge"}), ({4, "2083/04/20", 100, 0, 50, "Consumed"})}
            mDao.ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) values(?,?,?,?,?,?,?)", Tr(0), Tr(1), Tr(2), Tr(3), Tr(4), CustomerID, Tr(5))
        Next
        For Each Billed As Integer In {0, 0, 0, 1}
            ' Three of the four sent messages have RNO 0; the current-status row below counts 3.
            mDao.ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Customer_ID,RNO,Sent_Status) values('9800000002','Reply',?,?,1)", CustomerID, Billed)
        Next
        ' The default range runs from the first to the last transaction date.
        LogInAdministrator().AccountStatementToolStripMenuItem.PerformClick()
        Dim Window As Statement = Global.SMSNET.My.MyProject.Forms.Statement
        Assert.AreEqual({"2083/01/05", "2083/04/20"}, {Window.TxtDateFrom.Text, Window.TxtDateTo.Text})
        Assert.AreEqual({"Select Customer ID from the list."}, AnswerDialogs(Sub() Window.CmdShow.PerformClick()))
        ' The ID is typed padded to three digits.
        Window.TxtCustomerID.Text = Format(CustomerID, "000")
        Window.TxtDateFrom.Text = "2083/02/01"
        Window.TxtDateTo.Text = "2083/03/31"
        Window.CmdShow.PerformClick()
        ' Balance Carried is the 1000 recharged before 2083/02/01. Then 1000 − 100 = 900 and 900 +
        ' 500 = 1400. The 2083/04/20 entry falls outside the range. Current status charges 3 × 0.5
        ' = 1.50, leaving 1398.50.
        Assert.AreEqual("2083/02/01,Balance Carried,0,1000.00,0.00,1000.00;2083/02/10,Consumed,200,0.00,100.00,900.00;" &
                        "2083/03/15,Recharge,0,500.00,0.00,1400.00;" & Format(Now, "yyyy/MM/dd") & ",Current Status...,3,0.00,1.50,1398.50", Rows(Window))
        ' An impossible date is refused when the box is left: the message, and the cursor back in the box.
        Window.TxtDateFrom.Text = "2083/13/01"
        Window.TxtDateFrom.Focus()
        ' Moving focus out of the date box runs its check; the invalid date is reported and focus
        ' stays in the box.
        Assert.AreEqual({"Invalid date: 2083/13/01"}, AnswerDialogs(Sub() Window.CmdShow.Focus()))
        Assert.IsTrue(Window.TxtDateFrom.Focused)
        ' A valid date is put back before the window is closed.
        Window.TxtDateFrom.Text = "2083/02/01"
        Window.Close()
    End Sub

    <Test> Public Sub StatementOfASingleTransactionIsListedAndExportedToExcel()
        ResetProgram()
        ' For a customer log-in the ID box is hidden, and the range defaults to the date of the
        ' one recharge of 1000 on 2083/01/01.
        LogInCustomer("Cooperative").AccountStatementToolStripMenuItem.PerformClick()
        Dim Window As Statement = Global.SMSNET.My.MyProject.Forms.Statement
        Assert.IsFalse(Window.TxtCustomerID.Visible)
        Assert.AreEqual({"2083/01/01", "2083/01/01"}, {Window.TxtDateFrom.Text, Window.TxtDateTo.Text})
        Window.CmdShow.PerformClick()
        Dim Today As String = Format(Now, "yyyy/MM/dd")
        Assert.AreEqual("2083/01/01,Balance Carried,0,0.00,0.00,0.00;2083/01/01,Recharge,0,1000.00,0.00,1000.00;" & Today & ",Current Status...,0,0.00,0.00,1000.00", Rows(Window))

        Dim Pasted As String = IO.Path.GetTempFileName()
        ' The launched program reads this variable to learn which file to write what it received
        ' into.
        Environment.SetEnvironmentVariable("STUB_OUT", Pasted)
        Assert.AreEqual({"Press CTRL+V to paste data."}, AnswerDialogs(Sub() Window.CmdExport.PerformClick()))
        ' "|" becomes a tab and "~" a CRLF. The export has two heading lines, a column row, then
        ' each list row with its SN.
        Dim Table As String = ("Statement of:|TESTOFFICE~Reports:|2083/01/01 to 2083/01/01~SN|Date|Remarks|SMS_Count|Recharge_Rs|Consumption_Rs|Balance_Rs~" &
            "1|2083/01/01|Balance Carried|0|0.00|0.00|0.00~2|2083/01/01|Recharge|0|1000.00|0.00|1000.00~3|" & Today & "|Current Status...|0|0.00|0.00|1000.00").Replace("|", vbTab).Replace("~", vbCrLf)
        Assert.AreEqual(Table, Clipboard.GetText())
        ' The Excel stand-in reads the clipboard while the program keeps it, and writes what it got to STUB_OUT.
        Dim Limit As Date = Now.AddSeconds(10)
        ' DoEvents keeps this thread pumping messages while the other process reads the clipboard.
        ' The loop stops on a match or after ten seconds, and the assertion after it then reports
        ' any mismatch.
        Do Until IO.File.ReadAllText(Pasted) = Table OrElse Now > Limit
            Application.DoEvents()
        Loop
        Assert.AreEqual(Table, IO.File.ReadAllText(Pasted))
        IO.File.Delete(Pasted)
        Window.Close()
    End Sub

    <Test> Public Sub MessageStatementListsAndGroupsForTheCustomerAndForTheOperator()
        ' SMS_OUT then SMS_IN, each listed and grouped by month, mobile number and day (count, credits): for the
        ' customer, its own messages; for the operator, all customers' (SMS_IN groups without credits).
        Dim Expected() As String = {
            "D1,9800000001,Reply,1;D1,9800000002,Reply,1;D2,9800000001,Reply,2 | 2024-01,,2,2;2024-02,,1,2 | ,9800000001,2,3;,9800000002,1,1 | D1,,2,2;D2,,1,2 | " &
            "D1,9800000001,BNK,BAL;D1,9800000002,BNK,BAL;D2,9800000001,BNK,BAL | 2024-01,,2,2;2024-02,,1,2 | ,9800000001,2,3;,9800000002,1,1 | D1,,2,2;D2,,1,2",
            "D1,9800000001,Reply,1;D1,9800000002,Reply,1;D2,9800000001,Reply,2;D2,9800000003,Reply,1 | 2024-01,,2,2;2024-02,,2,3 | ,9800000001,2,3;,9800000002,1,1;,9800000003,1,1 | D1,,2,2;D2,,2,3 | " &
            "D1,9800000001,BNK,BAL;D1,9800000002,BNK,BAL;D2,9800000001,BNK,BAL;D2,9800000003,BNK,BAL | 2024-01,,2,;2024-02,,2, | ,9800000001,2,;,9800000002,1,;,9800000003,1, | D1,,2,;D2,,2,"}
        For Each AsOperator As Boolean In {False, True}
            ResetProgram()
            Dim MainForm As Main = If(AsOperator, LogInAdministrator(), LogInCustomer("Transport"))
            ' Messages are filed under Own and Own + 1, so only the operator's view includes the
            ' Own + 1 row.
            Dim Own As Integer = If(AsOperator, 1, CUSTOMER_ID)
            Dim mDao As New Dao
            ' Messages of the customer (one of two credits) and of another, in the range and after it.
            For Each Msg In {({"9800000001", #1/5/2024 10:00#, Own, 1}), ({"9800000002", #1/5/2024 11:00#, Own, 1}), ({"9800000001", #2/10/2024 9:00#, Own, 2}), ({"9800000003", #2/10/2024 12:00#, Own + 1, 1}), ({"9800000003", #3/10/2024#, Own, 1})}
                mDao.ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Sent_Date,Customer_ID,Sent_Status,Credit_Consumed) values(?,'Reply',?,?,1,?)", Msg(0), Msg(1), Msg(2), Msg(3))
                mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message,Received_Date,Office_Code,Request,Credit_Consumed) values(?,'BNK',?,?,'BAL',?)", Msg(0), Msg(1), Msg(2), Msg(3))
            Next
            MainForm.MessageStatementToolStripMenuItem.PerformClick()
            Dim Window As SMSStatement = Global.SMSNET.My.MyProject.Forms.SMSStatement
            Window.TxtMonthFrom.Value = #1/1/2024#
            Window.TxtMonthTo.Value = #2/28/2024#
            Dim Shown As New List(Of String)
            For Each Direction As RadioButton In {Window.SMS_OUT, Window.SMS_IN}
                Direction.Checked = True
                For Each Group As String In {"<All>", "Month", "Mobile_Number", "Days"}
                    Window.TxtGroup.Text = Group
                    Window.CmdShow.PerformClick()
                    ' Listed days are replaced by D1 and D2 through the same Date.ToString, so the
                    ' expected text does not depend on the current culture's date format.
                    Shown.Add(Rows(Window).Replace(#1/5/2024#.ToString(), "D1").Replace(#2/10/2024#.ToString(), "D2"))
                Next
            Next
            Window.Close()
            ' Index 0 holds the customer's expectations and index 1 the operator's.
            Assert.AreEqual(Expected(If(AsOperator, 1, 0)), String.Join(" | ", Shown))
        Next
    End Sub

    <Test> Public Sub MessageStatementExportKeepsAMessageOnOneLine()
        ResetProgram()
        Dim MainForm As Main = LogInCustomer("Transport")
        ' The message contains a line feed between its two parts.
        Call New Dao().ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Sent_Date,Customer_ID,Sent_Status) values('9800000001',?,?,?,1)", "Rice" & vbLf & "Rs 80", #1/5/2024#, CUSTOMER_ID)
        MainForm.MessageStatementToolStripMenuItem.PerformClick()
        Dim Window As SMSStatement = Global.SMSNET.My.MyProject.Forms.SMSStatement
        Window.TxtMonthFrom.Value = #1/1/2024#
        Window.TxtMonthTo.Value = #1/31/2024#
        Window.SMS_OUT.Checked = True
        Window.TxtGroup.Text = "<All>"
        Window.CmdShow.PerformClick()
        Assert.AreEqual({"Press CTRL+V to paste data."}, AnswerDialogs(Sub() Window.CmdExport.PerformClick()))
        ' In the exported row the line feed has become a space ("Rice Rs 80"), so the message
        ' stays on one tab-separated line.
        StringAssert.EndsWith(vbCrLf & "1" & vbTab & #1/5/2024#.ToString() & vbTab & "9800000001" & vbTab & "Rice Rs 80" & vbTab & "1", Clipboard.GetText())
        Window.Close()
    End Sub

    <Test> Public Sub HelpShowsTheRequestFormatsAndAboutOpensTheSite()
        ResetProgram()
        Dim MainForm As Main = LogInAdministrator()
        ' Single requires exactly one dialog, whose text lists the request format.
        Dim Texts As List(Of String) = AnswerDialogs(Sub() CallPrivate(MainForm, "get_helpToolStripMenuItem1").PerformClick())
        StringAssert.Contains("BNK <OFFICECODE>-<REQUEST>-<AC_NUMBER>", Texts.Single())
        Dim Opened As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUB_OUT", Opened)
        ' "Yes" answers the question; the site is then opened through the launched program, which
        ' records its target in the STUB_OUT file.
        Texts = AnswerDialogs(Sub() CallPrivate(MainForm, "get_aboutUsToolStripMenuItem").PerformClick(), "Yes")
        StringAssert.EndsWith("Do you want to visit site?", Texts.Single())
        Dim Limit As Date = Now.AddSeconds(10)
        ' Plain Sleep is enough here; nothing on this thread has to serve the other process. The
        ' wait ends once the file is non-empty, or after ten seconds.
        Do Until IO.File.ReadAllText(Opened) <> "" OrElse Now > Limit
            Threading.Thread.Sleep(100)
        Loop
        ' The opened target is expected to be written followed by a single line feed.
        Assert.AreEqual("www.telvevel.example" & vbLf, IO.File.ReadAllText(Opened))
        IO.File.Delete(Opened)
    End Sub
End Class
