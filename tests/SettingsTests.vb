''' <summary>
''' Drives the Settings menu windows of a logged-in Transport office (database setting, key persons,
''' SMS groups with their members, and key notices) through their buttons and checks both what each
''' window lists and what the tables keep. It also checks that the main form answers an incoming
''' request from the notices. SetUp logs in and keeps Main so that OpenFromSettings can press its
''' Settings entries, and TearDown resets the program. In the key person, group and notice windows,
''' CmdMDelete or CmdDelete stores the entry after Add or Edit is pressed. After a row is clicked,
''' the same button deletes that row, asking for confirmation where a test answers one.
''' </summary>
<TestFixture> Public Class SettingsTests
    Private MainForm As Main

    <SetUp> Public Sub LogIn()
        ResetProgram()
        MainForm = LogInCustomer("Transport")
    End Sub

    <TearDown> Public Sub CleanUp()
        ResetProgram()
    End Sub

    ''' <summary>Presses the entry of Main's Settings menu; returns the window it opened.</summary>
    Private Function OpenFromSettings(Of T As Form)(ByVal Item As String) As T
        ' Find searches nested controls, so the menu strip is reached wherever it sits. The menu
        ' entries are looked up by their item names, not by their captions.
        Dim Settings As ToolStripMenuItem = CType(MainForm.Controls.Find("menuStrip1", True)(0), MenuStrip).Items("settingToolStripMenuItem")
        Settings.DropDownItems(Item).PerformClick()
        ' Single throws unless exactly one window of the type is open, so each test opens any
        ' given window type only once.
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>Selects the list's row and clicks it, as a user would.</summary>
    Private Sub ClickRow(ByVal Window As Form, ByVal Row As Integer)
        Dim List As ListView = Window.Controls.Find("LstMember", True)(0)
        List.Items(Row).Selected = True
        ' Setting Selected does not raise Click, so the private handler is called directly, just
        ' as the user's click would fire it.
        CallPrivate(Window, "LstMember_Click", List, EventArgs.Empty)
    End Sub

    Private Function Names(ByVal Window As Form) As String()
        ' SubItems(1) is the name column of the member lists in both the key person and group
        ' windows.
        Return CType(Window.Controls.Find("LstMember", True)(0), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Test> Public Sub DatabaseSettingShowsSavesAndRecordsTheSettingsInNetSMS()
        ' Dropping NetSMS first makes the first save create the table, so the count of one row
        ' below shows that the second save kept one row rather than adding another.
        Call New NextDAO().ExecuteDataset("Drop Table If Exists NetSMS")
        Dim Window As DatabaseSetting = OpenFromSettings(Of DatabaseSetting)("databaseSettingToolStripMenuItem")
        ' These are the office's saved settings, loaded into the boxes when the window opens.
        Assert.AreEqual({"Transport", "localhost", "Transport", "sa", "SmsNet.sa", "TESTOFFICE"}, {Window.TxtStype.Text, Window.TxtServer.Text, Window.TxtDatabase.Text, Window.TxtUser.Text, Window.TxtPassword.Text, Window.TxtFooter.Text})
        Window.TxtFooter.Text = "NEW SENDER"
        Assert.AreEqual({"Record saved."}, AnswerDialogs(Sub() Window.CmdSave.PerformClick()))
        ' Saving twice must succeed both times and update the office's DATABASE_SETTING row, never
        ' adding a second one.
        Assert.AreEqual({"Record saved."}, AnswerDialogs(Sub() Window.CmdSave.PerformClick()))
        Dim Rows As DataTable = New Dao().ExecuteDataTable("Select Send_By from DATABASE_SETTING Where Customer_ID=?", CUSTOMER_ID)
        Assert.AreEqual(1, Rows.Rows.Count)
        Assert.AreEqual("NEW SENDER", Rows.Rows(0)("Send_By"))
        ' The global sender text changes with the save, not only the stored row.
        Assert.AreEqual("NEW SENDER", StrSender)
        ' Created by the first save; each save leaves the office's one row.
        Dim NetSMS As DataTable = New NextDAO().ExecuteDataTable("Select Database_Name,User_Name,Customer_ID,Database_Type from NetSMS")
        Assert.AreEqual(1, NetSMS.Rows.Count)
        Assert.AreEqual({"Transport", "sa", CUSTOMER_ID.ToString, "Transport"}, NetSMS.Rows(0).ItemArray.Select(Function(v) v.ToString).ToArray())
    End Sub

    <Test> Public Sub TestConnectionSucceedsOnlyWithTheRightPassword()
        Dim Window As DatabaseSetting = OpenFromSettings(Of DatabaseSetting)("databaseSettingToolStripMenuItem")
        Assert.AreEqual({"Test connection succeeded."}, AnswerDialogs(Sub() Window.CmdConnect.PerformClick()))
        ' A database name tried and refused leaves the office on the database it saved.
        Window.TxtDatabase.Text = "Nowhere"
        Assert.AreEqual({"Selected database not connected."}, AnswerDialogs(Sub() Window.CmdConnect.PerformClick()))
        ' The refused database must not replace NextDAO's connection, so a query on the saved
        ' database still runs.
        Assert.DoesNotThrow(Sub() Call New NextDAO().ExecuteDataTable("Select * from Tbl_Vehicle_MemberInfo"))
        Window.TxtDatabase.Text = "Transport"
        Window.TxtPassword.Text = "wrong"
        Assert.AreEqual({"Selected database not connected."}, AnswerDialogs(Sub() Window.CmdConnect.PerformClick()))
        ' An office that has not saved a setting yet, none loaded at the start, connects with the values typed in.
        Call New Dao().ExecuteDataTable("Delete from DATABASE_SETTING")
        ' Clearing the globals as well as the rows leaves the window no loaded setting, so the
        ' connection is built only from the boxes.
        StrServer = Nothing : StrDatabase = Nothing : StrUser = Nothing : StrPassword = Nothing
        Window.TxtPassword.Text = "SmsNet.sa"
        Assert.AreEqual({"Test connection succeeded."}, AnswerDialogs(Sub() Window.CmdConnect.PerformClick()))
    End Sub

    <Test> Public Sub KeyPersonsAreAddedSearchedEditedAndDeleted()
        Dim Window As KeyPerson = OpenFromSettings(Of KeyPerson)("keyPersonSettingToolStripMenuItem")
        For Each Person As String() In {New String() {"Ram Thapa", "Pokhara", "9800000011"}, New String() {"Sita Rai", "Butwal", "9800000022"}}
            ' CmdMAdd opens a blank entry, and CmdMDelete at the end of the loop stores it.
            Window.CmdMAdd.PerformClick()
            Window.TxtMName.Text = Person(0)
            Window.TxtMAddress.Text = Person(1)
            Window.TxtMMobile.Text = Person(2)
            ' Only the first person gets the box checked, which is stored as SendNotice 1 and
            ' checked at the end.
            Window.CheckBox1.Checked = (Person(1) = "Pokhara")
            Window.CmdMDelete.PerformClick()
        Next
        Assert.AreEqual({"Ram Thapa", "Sita Rai"}, Names(Window))
        ' The search matches the address regardless of case, so a lowercase search finds a
        ' capitalised address.
        Window.TxtSearch.Text = "butwal"
        Assert.AreEqual({"Sita Rai"}, Names(Window))
        ClickRow(Window, 0)
        Window.CmdMEdit.PerformClick()
        Window.TxtMMobile.Text = "9800000033"
        ' After Edit, the same button updates the clicked row in place; the query below proves the
        ' stored mobile changed.
        Window.CmdMDelete.PerformClick()
        Assert.AreEqual("9800000033", New Dao().GetSingleResult("Select Mobile from KeyPerson Where Name='Sita Rai'"))
        ClickRow(Window, 0)
        ' With the search still filtering, row 0 is the second person, so this deletes that
        ' person.
        Assert.AreEqual({"Are you to delete the record?"}, AnswerDialogs(Sub() Window.CmdMDelete.PerformClick(), "Yes"))
        Window.TxtSearch.Text = ""
        Assert.AreEqual({"Ram Thapa"}, Names(Window))
        Dim Rows As DataTable = New Dao().ExecuteDataTable("Select Name,SendNotice from KeyPerson Where Customer_ID=?", CUSTOMER_ID)
        Assert.AreEqual({"Ram Thapa", "1"}, Rows.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString).ToArray())
    End Sub

    <Test> Public Sub SMSGroupsAndTheirMembersAreKept()
        Dim Window As Registration = OpenFromSettings(Of Registration)("MemberRegistrationToolStripMenuItem")
        Window.CmdAdd.PerformClick()
        Window.TxtCategory.Text = "Drivers"
        ' The group is stored with a three-digit serial in front of its name, as the list item
        ' below shows.
        Window.CmdDelete.PerformClick()
        Window.ListBox1.SelectedIndex = 0
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Window.CmdEdit.PerformClick()
        Window.TxtCategory.Text = "Owners"
        Window.CmdDelete.PerformClick()
        ' Edit renames the one group rather than adding a second one.
        Assert.AreEqual({"001 Owners"}, Window.ListBox1.Items.Cast(Of String).ToArray())

        Window.ListBox1.SelectedIndex = 0
        ' A group must be picked before members are added; otherwise the save is refused, as the
        ' refusal test shows.
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        For Each Member As String() In {New String() {"Hari KC", "Pokhara", "9800000044"}, New String() {"Gita KC", "Butwal", "9800000055"}}
            Window.CmdMAdd.PerformClick()
            Window.TxtMName.Text = Member(0)
            Window.TxtMAddress.Text = Member(1)
            Window.TxtMMobile.Text = Member(2)
            Window.CmdMDelete.PerformClick()
        Next
        Assert.AreEqual({"Hari KC", "Gita KC"}, Names(Window))
        Window.TxtSearch.Text = "hari"
        ' The search covers both name and address, without regard to case.
        Assert.AreEqual({"Hari KC"}, Names(Window))
        Window.TxtSearch.Text = "butwal"
        Assert.AreEqual({"Gita KC"}, Names(Window))
        ClickRow(Window, 0)
        Window.CmdMEdit.PerformClick()
        Window.TxtMName.Text = "Gita Rana"
        Window.CmdMDelete.PerformClick()
        Assert.AreEqual({"Gita Rana"}, Names(Window))
        ClickRow(Window, 0)
        Window.CmdMDelete.PerformClick()
        Window.TxtSearch.Text = ""
        Assert.AreEqual({"Hari KC"}, Names(Window))
        ' The remaining member's Mid is 1, the serial of the one group it was added under.
        Assert.AreEqual("1", New Dao().GetSingleResult("Select Mid from Member Where MName='Hari KC'"))

        ' The group is still selected in the list, so clicking it again makes Delete act on the
        ' group itself.
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Assert.AreEqual({"Are you sure to delete record?"}, AnswerDialogs(Sub() Window.CmdDelete.PerformClick(), "Yes"))
        Assert.IsEmpty(Window.ListBox1.Items)
        Assert.IsEmpty(New Dao().ExecuteDataTable("Select * from MemberCAT").Rows)
    End Sub

    <Test> Public Sub MembersAreListedFromTheOfficesOwnGroups()
        Dim mDao As New Dao
        ' The second group belongs to another office, so its member must not appear in this
        ' office's search.
        mDao.ExecuteDataTable("Insert into MEMBERCAT(SN,Name,Customer_ID) values(1001,'2024 Batch',?),(2,'Others',?)", CUSTOMER_ID, CUSTOMER_ID + 1)
        mDao.ExecuteDataTable("Insert into MEMBER(SN,MID,MName,Address,Mobile) values(1,1001,'Hari KC','Pokhara','9800000044'),(2,2,'Ram Rai','Pokhara','9800000045')")
        Dim Window As Registration = OpenFromSettings(Of Registration)("MemberRegistrationToolStripMenuItem")
        ' No group picked: the search keeps to the office's groups.
        Window.TxtSearch.Text = "pokhara"
        Assert.AreEqual({"Hari KC"}, Names(Window))
        ' A group of four digits whose name starts with digits.
        Window.ListBox1.SelectedIndex = 0
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        ' The list item for this group begins with its four-digit serial, and the name itself also
        ' starts with digits; the category box must still show the whole name, and the group's
        ' member must be listed.
        Assert.AreEqual({"Hari KC", "2024 Batch"}, {Names(Window).Single(), Window.TxtCategory.Text})
    End Sub

    <Test> Public Sub KeyNoticesAreAddedDatedTodayEditedAndDeleted()
        Dim Window As KeyNotice = OpenFromSettings(Of KeyNotice)("KeyNoticeToolStripMenuItem")
        ' Notices are dated with today's date converted by BSUtility, which gives the date text
        ' the list and table are compared with.
        Dim Today As String = New BSUtility().GetADToBS(Date.Today)
        Window.CmdAdd.PerformClick()
        Window.TxtDetails.Text = "Rice Rs 80"
        Window.ChActive.Checked = True
        Window.CmdDelete.PerformClick()
        ' Notice serials are padded to four digits in the list.
        Assert.AreEqual({"0001 " & Today}, Window.ListBox1.Items.Cast(Of String).ToArray())
        Window.ListBox1.SelectedIndex = 0
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Assert.AreEqual({"Rice Rs 80", "True"}, {Window.TxtDetails.Text, Window.ChActive.Checked.ToString})
        Window.CmdEdit.PerformClick()
        Window.TxtDetails.Text = "Rice Rs 85"
        Window.ChActive.Checked = False
        Window.CmdDelete.PerformClick()
        Dim Rows As DataTable = New Dao().ExecuteDataTable("Select tDate,Details,Active from DMR Where Customer_ID=?", CUSTOMER_ID)
        ' Unchecking Active stores 0; the edit kept the single row and its date.
        Assert.AreEqual({Today, "Rice Rs 85", "0"}, Rows.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString).ToArray())
        Window.ListBox1.SelectedIndex = 0
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Assert.AreEqual({"Are you sure to delete record?"}, AnswerDialogs(Sub() Window.CmdDelete.PerformClick(), "Yes"))
        Assert.IsEmpty(Window.ListBox1.Items)
        ' Serials grow across all offices: one of five digits is read whole.
        Call New Dao().ExecuteDataTable("Insert into DMR(SN,tDate,Details,Active,Customer_ID) values(12345,'2082/01/02','Rice Rs 90',1,?)", CUSTOMER_ID)
        ' LoadData reloads the list so that the row inserted directly into the table appears.
        Window.LoadData()
        Window.ListBox1.SelectedIndex = 0
        CallPrivate(Window, "ListBox1_Click", Window.ListBox1, EventArgs.Empty)
        Assert.AreEqual({"Rice Rs 90", "2082/01/02"}, {Window.TxtDetails.Text, Window.TxtDate.Text})
    End Sub

    <Test> Public Sub MissingOrWrongFieldsAreRefused()
        Dim Setting As DatabaseSetting = OpenFromSettings(Of DatabaseSetting)("databaseSettingToolStripMenuItem")
        Setting.TxtUser.Text = ""
        Assert.AreEqual({"Enter Server Login UserName."}, AnswerDialogs(Sub() Setting.CmdSave.PerformClick()))
        ' The refused save leaves the stored user name unchanged.
        Assert.AreEqual("sa", New Dao().GetSingleResult("Select User_Name from DATABASE_SETTING"))

        Dim Persons As KeyPerson = OpenFromSettings(Of KeyPerson)("keyPersonSettingToolStripMenuItem")
        Persons.CmdMAdd.PerformClick()
        For Each Wrong As String() In {New String() {"", "Pokhara", "9800000011", "Enter Name."}, New String() {"Ram", "", "9800000011", "Enter Address."},
                                       New String() {"Ram", "Pokhara", "980000001", "Enter Mobile in 10 digits."}}
            Persons.TxtMName.Text = Wrong(0)
            Persons.TxtMAddress.Text = Wrong(1)
            Persons.TxtMMobile.Text = Wrong(2)
            ' Each case fills all three boxes with one of them wrong, and only that field's
            ' message is shown.
            Assert.AreEqual({Wrong(3)}, AnswerDialogs(Sub() Persons.CmdMDelete.PerformClick()))
        Next

        Dim Groups As Registration = OpenFromSettings(Of Registration)("MemberRegistrationToolStripMenuItem")
        Groups.CmdMAdd.PerformClick()
        Groups.TxtMName.Text = "Hari KC"
        Groups.TxtMAddress.Text = "Pokhara"
        Groups.TxtMMobile.Text = "9800000044"
        ' A member cannot be stored until a group has been picked in the list.
        Assert.AreEqual({"Select SMS Group from the list."}, AnswerDialogs(Sub() Groups.CmdMDelete.PerformClick()))
        Groups.CmdAdd.PerformClick()
        Assert.AreEqual({"Enter SMS group name."}, AnswerDialogs(Sub() Groups.CmdDelete.PerformClick()))

        Dim Notices As KeyNotice = OpenFromSettings(Of KeyNotice)("KeyNoticeToolStripMenuItem")
        Notices.CmdAdd.PerformClick()
        Assert.AreEqual({"Enter daily market rate."}, AnswerDialogs(Sub() Notices.CmdDelete.PerformClick()))

        For Each Tbl As String In {"KeyPerson", "MemberCAT", "Member", "DMR"}
            ' None of the refused entries reached any of the four tables; the table name is passed
            ' as the failure message.
            Assert.IsEmpty(New Dao().ExecuteDataTable("Select * from " & Tbl).Rows, Tbl)
        Next
    End Sub

    <Test> Public Sub DKNRequestIsAnsweredWithTheActiveNotice()
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into DMR(SN,tDate,Details,Active,Customer_ID) values(1,'2082/01/01','Rice Rs 75',0,?)", CUSTOMER_ID)
        mDao.ExecuteDataTable("Insert into DMR(SN,tDate,Details,Active,Customer_ID) values(2,'2082/01/02','Rice Rs 80',1,?)", CUSTOMER_ID)
        ' The request text carries this office's ID padded to three digits, so the main form
        ' matches it to this customer.
        mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message) values('9800000066',?)", "BNK " & Format(CUSTOMER_ID, "000") & "-DKN")
        ' ListMessages returns the number it answered.
        Assert.AreEqual("9800000066", MainForm.ListMessages())
        Dim Reply As DataTable = mDao.ExecuteDataTable("Select Mobile_Number,SMS_Message,Customer_ID from SMS_OUT")
        ' Only the active notice's details go out, as one SMS_OUT row for this office; the
        ' inactive notice is skipped.
        Assert.AreEqual({"9800000066", "Rice Rs 80", CUSTOMER_ID.ToString}, Reply.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString).ToArray())
        ' The incoming row's Process_Status becomes 1 once it has been answered.
        Assert.AreEqual("1", mDao.GetSingleResult("Select Process_Status from SMS_IN"))
    End Sub
End Class
