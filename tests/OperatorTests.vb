''' <summary>
''' Drives the operator's forms through their menu items and buttons with the administrator logged
''' in, and checks both what the forms show and what reached the database. Each test runs between
''' two calls of ResetProgram. Each builds its own customers, recharges, sent messages and logins
''' with the helpers below, which write to the tables directly through Dao. Clicks that raise
''' dialogs go through AnswerDialogs, whose returned texts the tests compare, with "Yes" given where
''' a confirmation is expected; list rows are read back by Rows. Private click handlers are invoked
''' with CallPrivate, because selecting an item in code raises no Click.
''' </summary>
<TestFixture> Public Class OperatorTests
    Private MainForm As Main

    <SetUp> Public Sub LogIn()
        ResetProgram()
        MainForm = LogInAdministrator()
    End Sub

    <TearDown> Public Sub CleanUp()
        ResetProgram()
    End Sub

    ''' <summary>Adds a customer office; returns its ID.</summary>
    Private Function AddCustomer(ByVal Name As String, Optional ByVal Rate As Double = 0.5, Optional ByVal Mobile As String = "9800000001") As Integer
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values(?,'Sample Town','',?,?,0)", Name, Mobile, Rate)
        ' The newest customer is taken to be the one just added, by the highest ID.
        Return mDao.GetSingleResult("Select MAX(ID) from CUSTOMER")
    End Function

    Private Sub AddTransaction(ByVal CustomerID As Integer, ByVal TDate As String, ByVal Debit As Double, Optional ByVal Credit As Double = 0, Optional ByVal Count As Integer = 0)
        Dim mDao As New Dao
        ' Each new transaction takes the ID one above the current highest.
        mDao.ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) values(?,?,?,?,?,?,'Recharge')",
                              ParseInt(mDao.GetSingleResult("Select MAX(ID) from CUSTOMER_TRANSACTION")) + 1, TDate, Count, Debit, Credit, CustomerID)
    End Sub

    ''' <summary>Adds Count sent messages of the customer, not yet billed.</summary>
    Private Sub AddSent(ByVal CustomerID As Integer, ByVal Count As Integer)
        For i As Integer = 1 To Count
            ' Sent_Status 1 with RNO 0 and one credit is a sent message that no recharge has
            ' billed yet.
            Call New Dao().ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Sent_Status,Customer_ID,RNO,Credit_Consumed) values('9800000009','Hello',1,?,0,1)", CustomerID)
        Next
    End Sub

    Private Function Rows(ByVal Window As Form) As List(Of String)
        ' Each row becomes its cells joined by a bar, so a whole row is compared as one string,
        ' such as "5|River School|...".
        Return CType(Window.Controls.Find("LstMember", True)(0), ListView).Items.Cast(Of ListViewItem)().Select(
            Function(li) String.Join("|", li.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
    End Function

    <Test> Public Sub UserAccountAddsEditsAndDeletesUsers()
        Dim CustomerID As Integer = AddCustomer("Lakeside Office")
        MainForm.UserAccountToolStripMenuItem.PerformClick()
        Dim Window As Users = Global.SMSNET.My.MyProject.Forms.Users
        ' The administrator logged in by the setup is listed.
        Assert.That(Window.ListBox1.Items.Cast(Of String)(), Has.Some.EndsWith(" admin"))
        Window.CmdAdd.PerformClick()
        Window.TxtUser.Text = "clerk"
        Window.TxtMobile.Text = "9811111111"
        Window.TxtPassword.Text = "pw"
        ' Customer IDs are listed padded to three digits, so 7 appears as "007".
        Window.TxtCustomerID.SelectedItem = Format(CustomerID, "000")
        ' On this form CmdDelete saves while a user is being added or edited; a save that succeeds
        ' shows no dialog.
        Assert.IsEmpty(AnswerDialogs(Sub() Window.CmdDelete.PerformClick()))
        ' Finds the user only if every typed field was stored and the account starts enabled.
        Dim UserID As Integer = New Dao().GetSingleResult("Select ID from USERS Where User_Name='clerk' and Mobile='9811111111' and Password='pw' and Disable=0 and Customer_ID=" & CustomerID)
        Window.ListBox1.SelectedItem = Format(UserID, "000") & " clerk"
        ' Setting the selection in code raises no Click, so the form's handler is run directly to
        ' load the user into the boxes.
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Window.CmdEdit.PerformClick()
        Window.TxtMobile.Text = "9822222222"
        Window.ChDisable.Checked = True
        Assert.IsEmpty(AnswerDialogs(Sub() Window.CmdDelete.PerformClick()))
        ' The edit changed the mobile and set Disable to 1 on the same row.
        Assert.AreEqual("9822222222 1", New Dao().GetSingleResult("Select Mobile || ' ' || Disable from USERS Where ID=" & UserID))
        Window.ListBox1.SelectedItem = Format(UserID, "000") & " clerk"
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        ' Outside adding or editing, the same button deletes, after a confirmation answered Yes.
        Assert.AreEqual({"Are you sure to delete user account?"}, AnswerDialogs(Sub() Window.CmdDelete.PerformClick(), "Yes"))
        ' An empty result means the row is gone.
        Assert.AreEqual("", New Dao().GetSingleResult("Select ID from USERS Where ID=" & UserID))
        Assert.That(Window.ListBox1.Items.Cast(Of String)(), Has.None.EndsWith(" clerk"))
        ' An ID of four digits is read whole.
        Call New Dao().ExecuteDataTable("Insert into USERS(ID,User_Name,Mobile,Password,Customer_ID,Disable) values(1234,'cashier','9833333333','pw',?,0)", CustomerID)
        Window.LoadData()
        ' Formatting with "000" leaves four digits as they are, so the list item reads "1234
        ' cashier".
        Window.ListBox1.SelectedItem = "1234 cashier"
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Assert.AreEqual({"cashier", "9833333333"}, {Window.TxtUser.Text, Window.TxtMobile.Text})
    End Sub

    <Test> Public Sub UserAccountRefusesMissingNameMobilePasswordOrCustomer()
        MainForm.UserAccountToolStripMenuItem.PerformClick()
        Dim Window As Users = Global.SMSNET.My.MyProject.Forms.Users
        Window.CmdAdd.PerformClick()
        Dim Messages As New List(Of String)
        ' Each save attempt adds the dialog texts it raised: one refusal per attempt here.
        Dim Save As Action = Sub() Messages.AddRange(AnswerDialogs(Sub() Window.CmdDelete.PerformClick()))
        Save()
        Window.TxtUser.Text = "clerk"
        ' With a name given but a nine-digit mobile, the refusal moves on to the mobile.
        Window.TxtMobile.Text = "981111111"
        Save()
        Window.TxtMobile.Text = "9811111111"
        Save()
        Window.TxtPassword.Text = "pw"
        Save()
        Assert.AreEqual({"Enter User Name.", "Enter mobile number in 10 digit.", "Enter User Password.", "Select Customer ID from the list."}, Messages)
        ' Nothing was saved: only the account present after log-in remains.
        Assert.AreEqual("1", New Dao().GetSingleResult("Select Count(*) from USERS"))
    End Sub

    <Test> Public Sub CustomerInformationListsSearchesAddsEditsAndDeletes()
        AddCustomer("Hillside Cooperative")
        MainForm.CustomerInformationToolStripMenuItem.PerformClick()
        Dim Window As CustomerInfo = Global.SMSNET.My.MyProject.Forms.CustomerInfo
        Dim List As ListView = Window.Controls.Find("LstMember", True)(0)
        ' Only the customer added above is listed.
        Assert.AreEqual(1, List.Items.Count)
        Window.CmdAdd.PerformClick()
        Window.TxtMName.Text = "River School"
        Window.TxtMAddress.Text = "Riverbank"
        Window.TxtPhone.Text = "061-555"
        Window.TxtMMobile.Text = "9833333333"
        Window.Txtpersms.Text = "0.4"
        ' On a machine whose decimal separator is a comma.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE the text "0.4" must still be saved as 0.4.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.IsEmpty(AnswerDialogs(Sub() Window.CmdDelete.PerformClick()))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Dim CustomerID As Integer = New Dao().GetSingleResult("Select MAX(ID) from CUSTOMER")
        ' Row 1 follows the customer added first; the rate shows "0,4" because the list was
        ' refilled while de-DE was in force.
        Assert.AreEqual(Format(CustomerID, "0") & "|River School|Riverbank|061-555|9833333333|0,4|Enabled", Rows(Window)(1))
        ' "river" finds "River School" although the case differs, and leaves one row.
        Window.TxtSearch.Text = "river"
        Assert.AreEqual(1, List.Items.Count)
        List.Items(0).Selected = True
        CallPrivate(Window, "LstMember_Click", List, EventArgs.Empty)
        Window.CmdEdit.PerformClick()
        Window.TxtMAddress.Text = "Bridge Road"
        Window.ChDisable.Checked = True
        Assert.IsEmpty(AnswerDialogs(Sub() Window.CmdDelete.PerformClick()))
        ' Refilled under the restored culture, the rate reads 0.4 and the checked box shows as
        ' Disabled; under the search this is row 0.
        Assert.AreEqual(Format(CustomerID, "0") & "|River School|Bridge Road|061-555|9833333333|0.4|Disabled", Rows(Window)(0))
        List.Items(0).Selected = True
        CallPrivate(Window, "LstMember_Click", List, EventArgs.Empty)
        Assert.AreEqual({"Are you sure to delete record?"}, AnswerDialogs(Sub() Window.CmdDelete.PerformClick(), "Yes"))
        Assert.AreEqual("", New Dao().GetSingleResult("Select ID from CUSTOMER Where ID=" & CustomerID))
        ' The deleted customer drops out of the filtered list.
        Assert.AreEqual(0, List.Items.Count)
    End Sub

    <Test> Public Sub CustomerInformationKeepsACustomerWhoHasRecords()
        Dim CustomerID As Integer = AddCustomer("Hillside Cooperative")
        AddTransaction(CustomerID, "2026/01/01", 100)
        MainForm.CustomerInformationToolStripMenuItem.PerformClick()
        Dim Window As CustomerInfo = Global.SMSNET.My.MyProject.Forms.CustomerInfo
        Dim List As ListView = Window.Controls.Find("LstMember", True)(0)
        List.Items(0).Selected = True
        CallPrivate(Window, "LstMember_Click", List, EventArgs.Empty)
        ' The confirmation is answered Yes, yet the customer is kept and only this message
        ' appears, because of the recharge row added above.
        Assert.AreEqual({"Record found in SMS_OUT."}, AnswerDialogs(Sub() Window.CmdDelete.PerformClick(), "Yes"))
        Assert.AreEqual(Format(CustomerID, "0"), New Dao().GetSingleResult("Select ID from CUSTOMER Where ID=" & CustomerID))
        ' The refusal comes as a message, not as an error.
        Assert.AreEqual("", CriticalMsg)
    End Sub

    Private Function OpenRecharge(ByVal CustomerID As Integer) As Transaction
        MainForm.SMSRechargeToolStripMenuItem.PerformClick()
        Dim Window As Transaction = Global.SMSNET.My.MyProject.Forms.Transaction
        ' Choosing the customer's three-digit ID in the box loads the form for that customer.
        Window.TxtCustomerID.SelectedItem = Format(CustomerID, "000")
        Return Window
    End Function

    Private Function Recharge(ByVal Window As Transaction, ByVal Amount As String, ByVal Remarks As String) As List(Of String)
        Window.CmdAdd.PerformClick()
        Window.TxtAddRs.Text = Amount
        Window.TxtRemarks.Text = Remarks
        Return AnswerDialogs(Sub() Window.CmdSave.PerformClick())
    End Function

    <Test> Public Sub RechargeBillsConsumedMessagesEnablesUsersAndConfirms()
        Dim CustomerID As Integer = AddCustomer("Hillside Cooperative", 0.5, "9844444444")
        AddTransaction(CustomerID, "2026/01/01", 100)
        AddSent(CustomerID, 4)
        ' One sent with no RNO is billed as well.
        Call New Dao().ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Sent_Status,Customer_ID,RNO,Credit_Consumed) values('9800000009','Hello',1,?,null,1)", CustomerID)
        ' A disabled login with the customer's mobile, which the recharge must enable.
        Call New Dao().ExecuteDataTable("Insert into USERS(User_Name,Mobile,Password,Customer_ID,Disable) values('hill','9844444444','pw',?,1)", CustomerID)
        Dim Window As Transaction = OpenRecharge(CustomerID)
        ' Worked: 4 unbilled messages plus the one with no RNO make 5; 5 x 0.5 = 2.50 consumed;
        ' 100 - 2.50 = 97.50.
        Assert.AreEqual({"5", "2.50", "97.50"}, {Window.TxtConsumed.Text, Window.TxtConsumedRS.Text, Window.TxtCurrentBal.Text})
        Assert.AreEqual("Hillside Cooperative, Sample Town, 9844444444", Window.TxtCustomer.Text)
        Assert.IsEmpty(Recharge(Window, "50", "Cash"))
        Dim ID As Integer = New Dao().GetSingleResult("Select MAX(ID) from CUSTOMER_TRANSACTION")
        ' The new row bills the 5 messages: 50.00 recharged, 2.50 consumed, 47.50 net, dated as
        ' the form shows.
        Assert.AreEqual(Format(ID, "0") & "|" & Window.TxtDate.Text & "|5|50.00|2.50|47.50|Cash", Rows(Window)(1))
        ' All five messages, including the one with no RNO, now carry this recharge's ID.
        Assert.AreEqual("5", New Dao().GetSingleResult("Select Count(*) from SMS_OUT Where RNO=" & ID))
        Assert.AreEqual("0", New Dao().GetSingleResult("Select Disable from USERS Where User_Name='hill'"))
        ' A confirmation message is queued (status 0) to the customer's mobile under Customer_ID
        ' 0, the operator.
        Assert.AreEqual("9844444444 0 0", New Dao().GetSingleResult("Select Mobile_Number || ' ' || Sent_Status || ' ' || Customer_ID from SMS_OUT Where SMS_Message like '%recharged with Rs. 50.00%Cash%'"))
        ' After billing, nothing is left unbilled, and the balance is 97.50 + 50 = 147.50.
        Assert.AreEqual({"0", "0.00", "147.50"}, {Window.TxtConsumed.Text, Window.TxtConsumedRS.Text, Window.TxtCurrentBal.Text})
        Assert.IsEmpty(Recharge(Window, "10", "Again"))
        ' With nothing consumed, the next recharge records a credit of 0, and the balance becomes
        ' 147.50 + 10 = 157.50.
        Assert.AreEqual("0", New Dao().GetSingleResult("Select Credit from CUSTOMER_TRANSACTION Where Remarks='Again'"))
        Assert.AreEqual("157.50", Window.TxtCurrentBal.Text)
    End Sub

    <Test> Public Sub RechargeRefusesMissingCustomerAmountOrRemarks()
        Dim CustomerID As Integer = AddCustomer("Hillside Cooperative")
        Dim Window As Transaction = OpenRecharge(CustomerID)
        Dim Messages As New List(Of String)
        Messages.AddRange(Recharge(Window, "", "Cash"))
        Window.TxtAddRs.Text = "50"
        Window.TxtRemarks.Text = ""
        Messages.AddRange(AnswerDialogs(Sub() Window.CmdSave.PerformClick()))
        Window.TxtRemarks.Text = "Cash"
        ' Clearing the customer box is the last refusal checked.
        Window.TxtCustomerID.SelectedIndex = -1
        Messages.AddRange(AnswerDialogs(Sub() Window.CmdSave.PerformClick()))
        Assert.AreEqual({"Enter Recharge Amount.", "Enter some text as remarks.", "Select Customer ID from the list."}, Messages)
        ' None of the refused saves wrote a row.
        Assert.AreEqual("0", New Dao().GetSingleResult("Select Count(*) from CUSTOMER_TRANSACTION"))
    End Sub

    <Test> Public Sub SummaryListsCustomersTheOperatorAndTotalsAndExports()
        Dim Hill As Integer = AddCustomer("Hillside Cooperative")
        ' Hill is recharged 500 with a credit of 20 for 40 messages, and then has 46 sent messages
        ' unbilled in all.
        AddTransaction(Hill, "2026/01/01", 500, 20, 40)
        AddSent(Hill, 40 + 6)
        Dim Lake As Integer = AddCustomer("Lakeside Transport", 1)
        AddTransaction(Lake, "2026/01/02", 100)
        AddSent(Lake, 10)
        ' A disabled login for Lake is what marks its row Disabled; the customer itself stays
        ' enabled.
        Call New Dao().ExecuteDataTable("Insert into USERS(User_Name,Mobile,Password,Customer_ID,Disable) values('lake','9800000001','pw',?,1)", Lake)
        Dim River As Integer = AddCustomer("River School")
        AddTransaction(River, "2026/01/03", 100)
        AddSent(River, 20)
        ' A customer with no recharge gets no row.
        AddCustomer("Quiet Office")
        ' The operator's recharge, no credit recorded yet.
        Call New Dao().ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,Debit,Credit,Customer_ID,Remarks) values(900,'2026/01/01',1000,null,0,'Recharge')")
        MainForm.SummaryReportsToolStripMenuItem.PerformClick()
        Dim Window As Summary = Global.SMSNET.My.MyProject.Forms.Summary
        Window.CmdShow.PerformClick()
        ' Worked: Hill 46 x 0.5 = 23.00 and 500 - 23 = 477.00; Lake at rate 1 gives 10.00 and
        ' 90.00; River 20 x 0.5 = 10.00; the operator's null credit counts as 0; the totals are
        ' 1700, 76, 43.00 and 1657.00.
        Assert.AreEqual({Hill & "|Hillside Cooperative|9800000001|500.00|46|23.00|477.00|Active",
                         Lake & "|Lakeside Transport|9800000001|100.00|10|10.00|90.00|Disabled",
                         River & "|River School|9800000001|100.00|20|10.00|90.00|Active",
                         " |Current User Status| |1000.00|0|0.00|1000.00",
                         " |TOTAL| |1700.00|76|43.00|1657.00"}, Rows(Window))
        Dim List As ListView = Window.Controls.Find("LstMember", True)(0)
        ' Row colours: the first row keeps the list's own colour, the second is Aqua and the third
        ' Yellow.
        Assert.AreEqual({List.BackColor, Drawing.Color.Aqua, Drawing.Color.Yellow}, List.Items.Cast(Of ListViewItem)().Take(3).Select(Function(li) li.BackColor))
        ' The search keeps only Lake, yet the operator and total rows still follow, with totals
        ' now 100 + 1000 = 1100 and 1090.
        Window.TxtSearch.Text = "lake"
        Window.CmdShow.PerformClick()
        Assert.AreEqual({"Open Excel and Paste the data."}, AnswerDialogs(Sub() Window.CmdExport.PerformClick()))
        ' The clipboard gets a header line and tab-separated rows, without the status column.
        Assert.AreEqual(Replace(String.Join(vbNewLine, {"ID|Customer Name|Mobile_Number|Recharge Rs|SMS Unit|Consumption_Rs|Balance_Rs",
                                                        Lake & "|Lakeside Transport|9800000001|100.00|10|10.00|90.00",
                                                        " |Current User Status| |1000.00|0|0.00|1000.00",
                                                        " |TOTAL| |1100.00|10|10.00|1090.00"}), "|", vbTab), Clipboard.GetText())
        ' A list that cannot be filled says why.
        Call New Dao().ExecuteDataTable("Update CUSTOMER set PERSMSRS=null Where ID=?", Lake)
        ' A null rate makes the list fail to fill, and exactly one dialog reports it.
        Assert.AreEqual(1, AnswerDialogs(Sub() Window.CmdShow.PerformClick()).Count)
    End Sub

    <Test> Public Sub DailyReportsListsRechargesBetweenTwoDates()
        Dim Hill As Integer = AddCustomer("Hillside Cooperative")
        Dim Lake As Integer = AddCustomer("Lakeside Transport")
        AddTransaction(Hill, "2026/01/05", 100)
        AddTransaction(Lake, "2026/02/10", 250)
        AddTransaction(Hill, "2026/03/15", 50)
        MainForm.DailyTransactionReportsToolStripMenuItem.PerformClick()
        Dim Window As DailyReports = Global.SMSNET.My.MyProject.Forms.DailyReports
        ' The date boxes open on the earliest and latest recharge dates.
        Assert.AreEqual({"2026/01/05", "2026/03/15"}, {Window.TxtDateFrom.Text, Window.TxtDateTo.Text})
        Window.CmdShow.PerformClick()
        ' Three recharges plus the total row; 100 + 250 + 50 = 400.
        Assert.AreEqual(4, Rows(Window).Count)
        Assert.AreEqual(" | |Total| | |400.00", Rows(Window)(3))
        Window.TxtDateTo.Text = "2026/02/28"
        Window.TxtCustomerID.SelectedItem = Format(Hill, "000")
        Window.CmdShow.PerformClick()
        ' Limiting the range to the end of February and the customer to Hill leaves one row,
        ' numbered from 1.
        Assert.AreEqual({"1|2026/01/05|Hillside Cooperative|9800000001|Recharge|100.00", " | |Total| | |100.00"}, Rows(Window))
        ' Export shows one dialog and puts the header and the shown rows, tab-separated, on the
        ' clipboard.
        Assert.AreEqual({"Open Excel and Paste the data.", Replace(String.Join(vbNewLine, {"SN|Date|Customer|Mobile|Remarks|Recharge Rs", "1|2026/01/05|Hillside Cooperative|9800000001|Recharge|100.00", " | |Total| | |100.00"}), "|", vbTab)},
                        {AnswerDialogs(Sub() Window.CmdExport.PerformClick()).Single(), Clipboard.GetText()})
    End Sub

    ''' <summary>With no recharges yet both boxes hold today, so leaving one no longer sends the focus to and fro.</summary>
    <Test> Public Sub DailyReportsRefusesAnImpossibleDate()
        MainForm.DailyTransactionReportsToolStripMenuItem.PerformClick()
        Dim Window As DailyReports = Global.SMSNET.My.MyProject.Forms.DailyReports
        Assert.AreEqual({Format(Now, "yyyy/MM/dd"), Format(Now, "yyyy/MM/dd")}, {Window.TxtDateFrom.Text, Window.TxtDateTo.Text})
        Window.TxtDateFrom.Focus()
        ' Month 13 makes the text no date at all.
        Window.TxtDateFrom.Text = "2026/13/45"
        Assert.AreEqual({"Invalid date: 2026/13/45"}, AnswerDialogs(Sub() Window.TxtDateTo.Focus()))
        ' The refused box takes the focus back.
        Assert.IsTrue(Window.TxtDateFrom.Focused)
        Window.TxtDateFrom.Text = "2026/12/31"
        ' A real date passes with no dialog, and the focus moves on.
        Assert.IsEmpty(AnswerDialogs(Sub() Window.TxtDateTo.Focus()))
        Assert.IsTrue(Window.TxtDateTo.Focused)
    End Sub
End Class
