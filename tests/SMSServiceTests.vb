''' <summary>
''' The SMS Service window (SMS > SMS Service) and its Get Mobile Numbers window, as a Transport office uses them.
''' </summary>
<TestFixture> Public Class SMSServiceTests
    ''' <summary>
    ''' W is the SMS Service window that the menu click in OpenWindow shows, and every test drives
    ''' it through its own controls.
    ''' </summary>
    Private W As SMSService
    ''' <summary>
    ''' Copied from CUSTOMER_ID right after login, because ResetProgram sets CUSTOMER_ID back to 0
    ''' and the test's queries must keep the office's id.
    ''' </summary>
    Private CustomerID As Integer

    ''' <summary>
    ''' Each test starts from emptied tables and no windows, logs in a Transport office, and opens
    ''' the window through its menu item as a user would.
    ''' </summary>
    <SetUp> Public Sub OpenWindow()
        ResetProgram()
        Dim MainForm As Main = LogInCustomer("Transport")
        CustomerID = CUSTOMER_ID
        ' The menu item is reached through its private property getter by reflection, then
        ' clicked.
        CType(CallPrivate(MainForm, "get_sMSServiceToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' The test takes the default instance that the click showed, so W is the window on screen
        ' and not a new copy.
        W = Global.SMSNET.My.MyProject.Forms.SMSService
    End Sub

    <TearDown> Public Sub CloseWindows()
        ' The IsGetData flag is cleared before the reset, so the next test does not start with it
        ' set.
        IsGetData = False
        ResetProgram()
    End Sub

    ''' <summary>Types the numbers and the message, presses Send and answers Yes; returns the messages shown.</summary>
    Private Function Send(ByVal Mobile As String, ByVal Message As String) As List(Of String)
        W.TxtMobile.Text = Mobile
        W.TxtMessage.Text = Message
        ' Only the first message box gets "Yes"; AnswerDialogs presses the default button of any
        ' later box. The returned texts let the tests check which check stopped the send.
        Return AnswerDialogs(Sub() W.CmdSend.PerformClick(), "Yes")
    End Function

    ''' <summary>The numbers of the customer's SMS_OUT rows, oldest first.</summary>
    Private Function Queued() As String()
        ' Filtering by customer leaves out the other office's draft that AddMessages inserts, and
        ' ordering by ID gives insertion order.
        Return New Dao().ExecuteDataTable("Select Mobile_Number from SMS_OUT Where Customer_ID=? order by ID", CustomerID).Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray()
    End Function

    ''' <summary>A list of the window, by name.</summary>
    Private Function Lst(ByVal Name As String) As ListView
        ' Find searches nested controls, because the lists sit inside tab pages; a wrong name
        ' fails with an index error on the empty result.
        Return W.Controls.Find(Name, True)(0)
    End Function

    ''' <summary>The Mobile Number column of a list.</summary>
    Private Function Listed(ByVal Name As String) As String()
        ' SubItems(2) is the third column, because the item's Text holds the Index and SubItems(1)
        ' the SN, as the export titles Index|SN|Mobile Number show.
        Return Lst(Name).Items.Cast(Of ListViewItem)().Select(Function(li) li.SubItems(2).Text).ToArray()
    End Function

    ''' <summary>One sent message and two drafts of this customer, a draft of another, a message to this office and one to another.</summary>
    Private Sub AddMessages()
        Dim mDao As New Dao
        ' Sent_Status 1 marks the sent row and 0 marks a draft; the later draft of this customer
        ' is listed first on the Drafts tab.
        For Each Row As Object() In New Object()() {New Object() {"9800000041", "2026-01-04 09:00", 1, CustomerID}, New Object() {"9800000042", "2026-01-05 09:00", 0, CustomerID},
                                                    New Object() {"9800000043", "2026-01-06 09:00", 0, CustomerID}, New Object() {"9800000044", "2026-01-06 09:00", 0, CustomerID + 1}}
            mDao.ExecuteDataTable("Insert into SMS_OUT(Mobile_Number,SMS_Message,Sent_Date,Sent_Status,Customer_ID) values(?,'Notice',?,?,?)", Row)
        Next
        ' The second inbox row belongs to another office, so the Received tab must show only the
        ' first.
        mDao.ExecuteDataTable("Insert into SMS_IN(Mobile_Number,SMS_Message,Office_Code) values('9800000045','YBS',?),('9800000046','YBS',?)", CustomerID, CustomerID + 1)
    End Sub

    ''' <summary>Clicks the first row of a list, as the user picks a message.</summary>
    Private Sub ClickFirst(ByVal Name As String)
        ' Setting Selected raises no Click event, so the private handler is invoked directly once
        ' the row is selected.
        Lst(Name).Items(0).Selected = True
        CallPrivate(W, Name & "_Click", Lst(Name), EventArgs.Empty)
    End Sub

    <Test> Public Sub SendQueuesEachNumberWhileTheBalanceIsAbove20()
        Assert.AreEqual({"Enter Valid mobile numbers with 10 digits."}, Send("", "Hello"))
        Assert.AreEqual({"Enter Valid mobile numbers with 10 digits."}, Send("980000001", "Hello"))
        ' The count label counts entries typed, whether or not they are valid: the single 9-digit
        ' entry gives 1.
        StringAssert.StartsWith("1 Message(s) Prepared.", W.LblCount.Text)
        Assert.AreEqual({"Enter text as message."}, Send("9800000011,9800000012", ""))
        Assert.IsEmpty(Queued())
        ' The confirmation names the send date from TxtSENDDATE, and after it the two numbers are
        ' queued in the order typed and the box is emptied.
        Assert.AreEqual({"Are you sure to send the message on : " & W.TxtSENDDATE.Text}, Send("9800000011,9800000012", "Hello"))
        Assert.AreEqual({"9800000011", "9800000012"}, Queued())
        Assert.AreEqual("2 message(s) sent.", W.LblStatus.Text)
        Assert.AreEqual("", W.TxtMobile.Text)

        ' On a machine whose dates read day first.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under a day-first culture the send must still raise just the one confirmation and store
        ' today's date, not one with day and month swapped.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.AreEqual(1, Send("9800000014", "Hello").Count)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.AreEqual(Date.Today, New Dao().ExecuteDataTable("Select Sent_Date from SMS_OUT Where Mobile_Number='9800000014'").Rows(0)(0).Date)

        ' Sets the recharge row's Debit to 20, a balance at which the test expects nothing more to
        ' be queued.
        Call New Dao().ExecuteDataTable("Update CUSTOMER_TRANSACTION set Debit=20 Where Customer_ID=?", CustomerID)
        Send("9800000013", "Hello")
        Assert.AreEqual("0 message(s) sent.", W.LblStatus.Text)
        Assert.AreEqual(3, Queued().Length)
    End Sub

    <Test> Public Sub NumbersFromATextFileAreSentWithoutTheEmptyLastLine()
        Dim FileName As String = IO.Path.Combine(IO.Path.GetTempPath(), "SMSServiceTests.txt")
        ' The trailing CRLF leaves an empty last line, which must not become a third number.
        IO.File.WriteAllText(FileName, "9800000021" & vbCrLf & "9800000022" & vbCrLf)
        ' The open file dialog, answered as a user would: the file's name typed in, then Open. It starts
        ' in the user's Desktop folder when the folder it last used is gone, and stops there if that is missing too.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        ' ShowDialog blocks the test, so a UI-thread timer polls every 100 ms for the visible
        ' window captioned "Open".
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick,
            Sub()
                Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Text = "Open")
                If Dialog Is Nothing Then Exit Sub
                tmr.Stop()
                ' The editable combo box is the file-name box; the drop-down-list combo is
                ' skipped.
                Dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                Dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
            End Sub
        tmr.Start()
        ' PerformClick returns only after the timer has answered the dialog.
        W.CmdFromText.PerformClick()
        tmr.Dispose()
        ' Each line gets a trailing comma, so the text ends with one, yet Send below queues
        ' exactly two rows.
        Assert.AreEqual("9800000021,9800000022,", W.TxtMobile.Text)
        Send(W.TxtMobile.Text, "Hello")
        Assert.AreEqual({"9800000021", "9800000022"}, Queued())
        Assert.AreEqual("2 message(s) sent.", W.LblStatus.Text)
        IO.File.Delete(FileName)
    End Sub

    ''' <summary>Opens Get Mobile Numbers, lists the group (Nothing: the key persons) and returns the window.</summary>
    Private Function Pick(ByVal Group As String) As AcDetails
        W.CmdBrowse.PerformClick()
        Dim Window As AcDetails = Global.SMSNET.My.MyProject.Forms.AcDetails
        ' ChAll is checked before a group is picked; with Nothing the window shows its default
        ' list, the key persons.
        If Group IsNot Nothing Then
            Window.ChAll.Checked = True
            Window.TxtGroup.SelectedItem = Group
        End If
        Window.CmdShow.PerformClick()
        Return Window
    End Function

    <Test> Public Sub GetMobileNumbersSubmitsKeyPersonsAndAppendsGroups()
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into KEYPERSON(SN,Name,Address,Mobile,Customer_ID) values(1,'Ram','Town','9800000031',?),(2,'Hari','Town','9800000032',?)", CustomerID, CustomerID)
        mDao.ExecuteDataTable("Insert into MEMBERCAT(SN,Name,Customer_ID) values(123,'Drivers',?)", CustomerID)
        mDao.ExecuteDataTable("Insert into MEMBER(SN,MID,MName,Address,Mobile,Customer_ID) values(1,123,'Sita','Town','9700000033',?)", CustomerID)
        ' The vehicle table is reached through NextDAO in one batch; ErrorCode "0" confirms both
        ' statements ran.
        Assert.AreEqual("0", New NextDAO().ExecuteAsBatch(New List(Of String) From {"Delete from Tbl_Vehicle_MemberInfo",
            "Insert into Tbl_Vehicle_MemberInfo(Vehicle_No,VnoEng,Mobile,RepEng) values('1','BA 1 KHA 1','9800000034','Gita'),('2','BA 1 KHA 2','01444','Gita')"}).ErrorCode)
        W.TxtMobile.Text = "9800000030"
        Pick(Nothing).CmdSubmit.PerformClick()
        ' Submit replaces the box's earlier number and lists the key persons by SN, highest first.
        Assert.AreEqual("9800000032,9800000031", W.TxtMobile.Text)
        ' Appending the group opens no message box, and its member is added after the key persons.
        Assert.IsEmpty(AnswerDialogs(Sub() Pick("123 Drivers").CmdAppend.PerformClick()))
        Pick("Vehicles").CmdAppend.PerformClick()
        ' Vehicles adds only the 10-digit mobile; the shorter number is left out.
        Assert.AreEqual("9800000032,9800000031,9700000033,9800000034", W.TxtMobile.Text)
        ' Submit and Append both close the Get Mobile Numbers window.
        Assert.IsEmpty(Application.OpenForms.OfType(Of AcDetails)())
    End Sub

    <Test> Public Sub EachTabListsItsRowsAndDraftsByDate()
        AddMessages()
        ' The sent message gets both CRLF and a bare LF, which the export must turn into spaces.
        Call New Dao().ExecuteDataTable("Update SMS_OUT set SMS_Message=? Where Mobile_Number='9800000041'", "Notice" & vbCrLf & "Today" & vbLf & "Now")
        W.TabControl1.SelectedIndex = 1
        Assert.AreEqual({"9800000041"}, Listed("LstSend"))
        ' The item's Text is the row's ID.
        Assert.AreEqual(New Dao().GetSingleResult("Select ID from SMS_OUT Where Mobile_Number='9800000041'"), Lst("LstSend").Items(0).Text)
        W.TabControl1.SelectedIndex = 2
        Assert.AreEqual({"9800000045"}, Listed("LstReceive"))
        W.TabControl1.SelectedIndex = 3
        Assert.AreEqual({"9800000043", "9800000042"}, Listed("LstDraft"))
        ' The date filter lists only this customer's draft dates, newest first, written with
        ' slashes.
        Assert.AreEqual({"2026/01/06", "2026/01/05"}, W.TxtDate.Items)
        W.TxtDate.SelectedItem = "2026/01/05"
        Assert.AreEqual({"9800000042"}, Listed("LstDraft"))
        ' Each tab's Export to Excel: its list, titles first, pasted into the Excel stand-in (the row's ID and date, new each run, named).
        Dim Pasted As String = IO.Path.GetTempFileName()
        ' STUB_OUT names the file into which the export's paste is written.
        Environment.SetEnvironmentVariable("STUB_OUT", Pasted)
        Dim Excel As New List(Of String)
        For Each Tab As Object() In New Object()() {New Object() {3, "LstDraft", W.CmdDraftExport}, New Object() {1, "LstSend", W.CmdSendExport}, New Object() {2, "LstReceive", W.CmdReceiveExport}}
            W.TabControl1.SelectedIndex = Tab(0)
            IO.File.WriteAllText(Pasted, "")
            Dim Texts As List(Of String) = AnswerDialogs(Sub() CType(Tab(2), Button).PerformClick())
            Dim Limit As Date = Now.AddSeconds(10)
            ' The paste arrives after the click returns, so the test pumps messages for up to ten
            ' seconds until the file has text.
            Do Until IO.File.ReadAllText(Pasted) <> "" OrElse Now > Limit
                Application.DoEvents()
            Loop
            Dim Row As ListViewItem = Lst(Tab(1)).Items(0)
            ' The row's ID and date are replaced by fixed words, tabs by | and line breaks by ~,
            ' so one string per tab can be compared.
            Excel.Add(String.Join("~", Texts) & "~" & IO.File.ReadAllText(Pasted).Replace(vbCrLf & Row.Text & vbTab, vbCrLf & "ID" & vbTab).Replace(Row.SubItems(4).Text, "DATE").Replace(vbTab, "|").Replace(vbCrLf, "~"))
        Next
        IO.File.Delete(Pasted)
        ' The Drafts export holds only the older draft, because the date filter chosen above still
        ' applies.
        Assert.AreEqual({"9800000042|Notice|DATE|0", "9800000041|Notice Today Now|DATE|1", "9800000045|YBS|DATE|0"}.Select(Function(r) "Press CTRL+V to paste data.~Index|SN|Mobile Number|Message|DateTime|Status~ID|1|" & r), Excel)
    End Sub

    <Test> Public Sub DeleteRemovesTheClickedRowOnEachTab()
        AddMessages()
        For Each Tab As Object() In New Object()() {New Object() {1, "LstSend", W.CmdSendDelete, "SMS_OUT"}, New Object() {2, "LstReceive", W.CmdReceiveDelete, "SMS_IN"}, New Object() {3, "LstDraft", W.CmdDraftDelete, "SMS_OUT"}}
            W.TabControl1.SelectedIndex = Tab(0)
            ClickFirst(Tab(1))
            Dim Mobile As String = Lst(Tab(1)).Items(0).SubItems(2).Text
            ' Answering "No" must leave the clicked row both listed and stored.
            Assert.AreEqual({"Are you sure to delete record?"}, AnswerDialogs(Sub() CType(Tab(2), Button).PerformClick(), "No"))
            Assert.Contains(Mobile, Listed(Tab(1)))
            AnswerDialogs(Sub() CType(Tab(2), Button).PerformClick(), "Yes")
            Assert.IsFalse(Listed(Tab(1)).Contains(Mobile))
            ' The table name in Tab(3) checks that the row is gone from storage and not only from
            ' the list.
            Assert.AreEqual("0", New Dao().GetSingleResult("Select count(*) from " & Tab(3) & " Where Mobile_Number='" & Mobile & "'"))
        Next
        ' The Drafts delete took the newest draft, so only the older one is left.
        Assert.AreEqual({"9800000042"}, Listed("LstDraft"))
    End Sub

    <Test> Public Sub DraftsAreResentAndRemovedAll()
        AddMessages()
        W.TabControl1.SelectedIndex = 3
        ClickFirst("LstDraft")
        W.CmdReSend.PerformClick()
        ' Resend queues a new row with the clicked draft's number, so that number appears twice.
        Assert.AreEqual({"9800000041", "9800000042", "9800000043", "9800000043"}, Queued())
        ' The new row is listed as a draft too, newest first, and keeps the text "Notice".
        Assert.AreEqual({"9800000043", "9800000043", "9800000042"}, Listed("LstDraft"))
        Assert.AreEqual("Notice", Lst("LstDraft").Items(0).SubItems(3).Text)

        Assert.AreEqual({"Are you sure to delete all records?"}, AnswerDialogs(Sub() W.CmdRemoveAll.PerformClick(), "Yes"))
        Assert.IsEmpty(Listed("LstDraft"))
        ' Remove All deletes only this customer's drafts: the sent row stays.
        Assert.AreEqual({"9800000041"}, Queued())
        ' The other office's draft is not touched.
        Assert.AreEqual("1", New Dao().GetSingleResult("Select count(*) from SMS_OUT Where Mobile_Number='9800000044'"))
    End Sub
End Class
