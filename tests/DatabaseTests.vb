''' <summary>
''' Runs Dao and GetCurrentBalance against the database. Each test inserts rows marked with the
''' name, message or remarks 'DatabaseTests' and deletes the rows so marked in Finally blocks.
''' </summary>
<TestFixture> Public Class DatabaseTests
    Private Sub AddTransaction(ByVal CustomerID As Integer, ByVal Debit As Double, ByVal Credit As Double)
        Dim mDao As New Dao
        ' A new transaction ID is one above the table's current highest.
        Dim ID As Integer = ParseInt(mDao.GetSingleResult("SELECT MAX(ID) FROM Customer_Transaction")) + 1
        mDao.ExecuteDataTable("Insert into Customer_Transaction(ID,Date,SMS_Count,Debit,Credit,Customer_ID,Remarks) Values(?,'2026/01/01',0,?,?,?,'DatabaseTests')", ID, Debit, Credit, CustomerID)
    End Sub
    Private Sub AddMessage(ByVal CustomerID As Integer, ByVal SentStatus As Integer, ByVal RNO As Integer, ByVal Credits As Integer)
        Call New Dao().ExecuteDataTable("INSERT INTO SMS_OUT(Mobile_Number,Sent_Date,Sent_Status,SMS_Message,SMS_To_Send_Date,Customer_ID,RNO,Credit_Consumed) VALUES('9800000000','2026-01-01 10:00:00',?,'DatabaseTests','2026-01-01 00:00:00',?,?,?)", SentStatus, CustomerID, RNO, Credits)
    End Sub
    Private Sub CleanUp(ByVal CustomerID As Integer)
        Dim mDao As New Dao
        mDao.ExecuteDataTable("Delete from Customer_Transaction Where Customer_ID=? and Remarks='DatabaseTests'", CustomerID)
        mDao.ExecuteDataTable("Delete from SMS_OUT Where Customer_ID=? and SMS_Message='DatabaseTests'", CustomerID)
        mDao.ExecuteDataTable("Delete from CUSTOMER Where ID=? and Name='DatabaseTests'", CustomerID)
    End Sub

    <Test> Public Sub CustomerBalanceIsRechargesLessBilledAndUnbilledMessages()
        Dim mDao As New Dao
        mDao.ExecuteDataset("Insert into CUSTOMER(Name,Address,Phone,Mobile,PERSMSRS,Disable) values('DatabaseTests','','','9800000000',0.5,0)")
        ' The highest ID among customers with this name is the one just inserted.
        Dim CustomerID As Integer = ParseInt(mDao.GetSingleResult("SELECT MAX(ID) FROM Customer Where Name='DatabaseTests'"))
        Try
            AddTransaction(CustomerID, 500, 0)
            AddTransaction(CustomerID, 300, 40)
            AddMessage(CustomerID, 1, 1, 1)  ' billed by a recharge
            AddMessage(CustomerID, 1, 0, 1)  ' sent, not yet billed
            AddMessage(CustomerID, 1, 0, 2)
            AddMessage(CustomerID, 0, 0, 1)  ' still queued
            ' 800 recharged - 40 billed - 3 unbilled credits x 0.5
            Assert.AreEqual(758.5, GetCurrentBalance(CustomerID))
        Finally
            CleanUp(CustomerID)
        End Try
    End Sub

    <Test> Public Sub OperatorBalanceIsItsRechargesLessConsumption()
        ' Customer 0 is the operator, whose balance may already include rows, so only the change
        ' is checked: 1000 recharged less 250 credited.
        Dim Before As Double = GetCurrentBalance(0)
        Try
            AddTransaction(0, 1000, 250)
            AddMessage(0, 1, 0, 3)  ' the operator's own messages carry no rate
            Assert.AreEqual(Before + 750, GetCurrentBalance(0))
        Finally
            CleanUp(0)
        End Try
    End Sub

    <Test> Public Sub ADatabaseErrorReachesTheCaller()
        Try
            ' The error must reach the caller as an exception, not only as a message; the table
            ' name is expected in lower case, as the server reports the unquoted name.
            StringAssert.Contains("nosuchtable", Assert.Catch(Sub() Call New Dao().ExecuteDataTable("Select * from NoSuchTable")).Message)
        Finally
            ' The error may leave text in CriticalMsg, which other tests expect to be empty, so it
            ' is cleared.
            CriticalMsg = ""
        End Try
    End Sub

    <Test> Public Sub XmlDataKeepsEveryCharacterOfAValue()
        Dim dt As New DataTable
        dt.Columns.Add("Name")
        ' Ampersand, quotes and angle brackets must all be escaped for the attribute to parse back
        ' to the same text, in both DAO classes.
        dt.Rows.Add("Tom & ""Jerry"" <Ltd>")
        For Each Xml As String In {New Dao().GetXMLData(dt), New NextDAO().GetXMLData(dt)}
            Assert.AreEqual("Tom & ""Jerry"" <Ltd>", XDocument.Parse(Xml).Root.Element("row").Attribute("Name").Value)
        Next
    End Sub
End Class
