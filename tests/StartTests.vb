''' <summary>
''' Tests the login window, the main window it opens and the Change Password window, using a
''' customer and user that the tests insert. CleanUp deletes them again. CleanUp also clears the
''' default Main and Security instances, so every later login builds new windows. The first test
''' calls CleanUp halfway through for that reason, before logging in as an administrator whose
''' Customer_ID is 0. Customer users get Change Password but not Tools, and the administrator gets
''' the reverse. Refused logins keep the login window shown and leave CUSTOMER_ID at the value set
''' before them.
''' </summary>
<TestFixture> Public Class StartTests
    ''' <summary>
    ''' Adds a customer office with the user starttests / secret; returns the customer's ID.
    ''' </summary>
    Private Function AddCustomer() As Integer
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values('StartTests','Sample Town','','9800000000',0.5,0)")
        ' MAX(ID) picks the row just inserted even if an earlier run left another customer with
        ' this name.
        Dim CustomerID As Integer = mDao.GetSingleResult("Select MAX(ID) from CUSTOMER Where Name='StartTests'")
        mDao.ExecuteDataTable("Insert into USERS(User_Name,Mobile,Password,Customer_ID,Disable) values('starttests','9800000000','secret',?,0)", CustomerID)
        Return CustomerID
    End Function

    <TearDown> Public Sub CleanUp()
        Global.SMSNET.My.MyProject.Forms.Main = Nothing
        Global.SMSNET.My.MyProject.Forms.Security = Nothing
        Dim mDao As New Dao
        ' The pattern removes both the customer's user and the administrator added by the first
        ' test.
        mDao.ExecuteDataTable("Delete from USERS Where User_Name like 'starttests%'")
        mDao.ExecuteDataTable("Delete from CUSTOMER Where Name='StartTests'")
    End Sub

    ''' <summary>
    ''' Types the pair into the login window and presses Login; returns the messages shown.
    ''' </summary>
    Private Function LogIn(ByVal UserName As String, ByVal Password As String) As List(Of String)
        Dim Window As Security = Global.SMSNET.My.MyProject.Forms.Security
        ' The window is shown before typing, so the later Visible checks reflect what Login did to
        ' it.
        Window.Show()
        Window.TxtUser.Text = UserName
        Window.TxtPassword.Text = Password
        Return AnswerDialogs(Sub() Window.CmdLogin.PerformClick())
    End Function

    <Test> Public Sub CustomerAndAdministratorLogInToMain()
        Dim CustomerID As Integer = AddCustomer()
        Assert.IsEmpty(LogIn("starttests", "secret"))
        Dim MainForm As Main = Global.SMSNET.My.MyProject.Forms.Main
        Assert.IsTrue(MainForm.Visible)
        Assert.IsFalse(Global.SMSNET.My.MyProject.Forms.Security.Visible)
        ' A successful login sets the global customer, user name and customer name from the user's
        ' and customer's rows.
        Assert.AreEqual(CustomerID, CUSTOMER_ID)
        Assert.AreEqual("starttests", StrUserName)
        Assert.AreEqual("StartTests", StrUName)
        Assert.AreEqual("StartTests, Sample Town", MainForm.Controls.Find("LblCustomer", True)(0).Text)
        Assert.IsFalse(MainForm.ToolsToolStripMenuItem.Enabled)
        Assert.IsTrue(MainForm.ChangePasswordToolStripMenuItem.Enabled)
        CleanUp()

        Call New Dao().ExecuteDataTable("Insert into USERS(User_Name,Mobile,Password,Customer_ID,Disable) values('starttests-admin','9800000000','secret',0,0)")
        Assert.IsEmpty(LogIn("starttests-admin", "secret"))
        MainForm = Global.SMSNET.My.MyProject.Forms.Main
        Assert.IsTrue(MainForm.Visible)
        Assert.AreEqual(0, CUSTOMER_ID)
        Assert.AreEqual("starttests-admin", MainForm.Controls.Find("LblCustomer", True)(0).Text)
        Assert.IsTrue(MainForm.ToolsToolStripMenuItem.Enabled)
        Assert.IsFalse(MainForm.ChangePasswordToolStripMenuItem.Enabled)
    End Sub

    <Test> Public Sub EmptyWrongAndDisabledAccountsAreRefused()
        AddCustomer()
        ' The value -1 is one no login sets, so finding it unchanged proves that each refused
        ' login left CUSTOMER_ID untouched.
        CUSTOMER_ID = -1
        Assert.AreEqual({"Enter User Name and Password."}, LogIn("starttests", ""))
        Assert.AreEqual({"Invalid User Name or Password."}, LogIn("starttests", "wrong"))
        Call New Dao().ExecuteDataTable("Update USERS set Disable=1 Where User_Name='starttests'")
        Assert.AreEqual({"User account is disabled."}, LogIn("starttests", "secret"))
        Assert.AreEqual(-1, CUSTOMER_ID)
        Assert.IsTrue(Global.SMSNET.My.MyProject.Forms.Security.Visible)
    End Sub

    <Test> Public Sub ChangePasswordRefusesAWrongOldPasswordAndStoresTheNew()
        CUSTOMER_ID = AddCustomer()
        StrUserName = "starttests"
        ' The globals are set directly instead of logging in, because Change Password checks the
        ' old password against the stored global.
        StrUserPassword = "secret"
        Dim Change As New ChangePassword
        Change.Show()
        Change.TxtOldPassword.Text = "wrong"
        Change.TxtNewPassword.Text = "newsecret"
        Change.TxtConfirmPassword.Text = "newsecret"
        Assert.AreEqual({"Old Password is not correct."}, AnswerDialogs(Sub() Change.CmdChange.PerformClick()))
        Change.TxtOldPassword.Text = "secret"
        Assert.AreEqual({"Password changed successfully."}, AnswerDialogs(Sub() Change.CmdChange.PerformClick()))
        Assert.AreEqual("newsecret", New Dao().GetSingleResult("Select Password from USERS Where User_Name='starttests'"))
        Assert.AreEqual("newsecret", StrUserPassword)
        ' After a successful change the window closes itself and is disposed.
        Assert.IsTrue(Change.IsDisposed)
    End Sub
End Class
