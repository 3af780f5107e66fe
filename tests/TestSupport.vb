''' <summary>Helpers shared by the tests.</summary>
Public Module TestSupport
    ''' <summary>
    ''' Runs action and answers each message box that opens meanwhile, as a user would: it presses the
    ''' button captioned with the next of answers, or the default button once they are used up.
    ''' Returns the texts of the message boxes in the order they opened.
    ''' </summary>
    Public Function AnswerDialogs(ByVal action As Action, ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick,
            Sub()
                Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains("MessageBox"))
                If box Is Nothing Then Exit Sub
                texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                Dim answer As String = If(texts.Count <= answers.Length, answers(texts.Count - 1), Nothing)
                Dim btn As IButtonControl = If(answer Is Nothing, box.AcceptButton, box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer))
                If btn Is Nothing Then box.Close() Else btn.PerformClick()
            End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Dispose()
        End Try
        Return texts
    End Function
    ''' <summary>
    ''' Empties the central tables (all but the administrator's account) and closes every window, so a
    ''' test starts from a new installation.
    ''' </summary>
    Public Sub ResetProgram()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
        Global.SMSNET.My.MyProject.Forms.Main = Nothing
        Global.SMSNET.My.MyProject.Forms.Security = Nothing
        Dim mDao As New Dao
        For Each tbl As String In {"SMS_IN", "SMS_OUT", "CUSTOMER", "CUSTOMER_TRANSACTION", "DATABASE_SETTING", "KEYPERSON", "MEMBERCAT", "MEMBER", "DMR"}
            mDao.ExecuteDataTable("Delete from " & tbl)
        Next
        mDao.ExecuteDataTable("Delete from USERS Where User_Name<>'admin'")
        CUSTOMER_ID = 0
        StrSoftType = ""
        CriticalMsg = ""
        AlertOK = False
    End Sub

    ''' <summary>
    ''' Adds a customer office of the software type, with a recharge of Balance, a user named after the type
    ''' (password "secret") and a database setting for the type's database on this machine (School: its Jet
    ''' file); logs that user in through the login window and returns the main window, its timer stopped so
    ''' that a test runs its ticks itself.
    ''' </summary>
    Public Function LogInCustomer(ByVal SoftType As String, Optional ByVal Balance As Double = 1000) As Main
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values(?,'Sample Town','','9800000001',0.5,0)", SoftType & " Office")
        Dim CustomerID As Integer = mDao.GetSingleResult("Select MAX(ID) from CUSTOMER")
        mDao.ExecuteDataTable("Insert into CUSTOMER_TRANSACTION(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) values(?,'2083/01/01',0,?,0,?,'Recharge')", CustomerID, Balance, CustomerID)
        mDao.ExecuteDataTable("Insert into USERS(User_Name,Mobile,Password,Customer_ID,Disable) values(?,'9800000001','secret',?,0)", LCase(SoftType), CustomerID)
        mDao.ExecuteDataTable("Insert into DATABASE_SETTING(Server_Name,Database_Name,User_Name,Password,Customer_ID,Send_By,Database_Type,Exam) values(?,?,'sa','SmsNet.sa',?,'TESTOFFICE',?,1)",
                              If(SoftType = "School", "C:\SMS\School.mdb", "localhost"), SoftType, CustomerID, SoftType)
        Return LogIn(LCase(SoftType), "secret")
    End Function

    ''' <summary>Logs the first administrator account in; returns the main window, its timer stopped.</summary>
    Public Function LogInAdministrator() As Main
        Return LogIn("admin", "admin")
    End Function

    Private Function LogIn(ByVal UserName As String, ByVal Password As String) As Main
        Dim Window As Security = Global.SMSNET.My.MyProject.Forms.Security
        Window.Show()
        Window.TxtUser.Text = UserName
        Window.TxtPassword.Text = Password
        AnswerDialogs(Sub() Window.CmdLogin.PerformClick())
        Dim MainForm As Main = Global.SMSNET.My.MyProject.Forms.Main
        CType(CallPrivate(MainForm, "get_tmrTime"), System.Windows.Forms.Timer).Enabled = False
        Return MainForm
    End Function

    ''' <summary>Calls a form's private member, such as an event handler, as the form itself would.</summary>
    Public Function CallPrivate(ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(Target, Args)
    End Function
End Module
