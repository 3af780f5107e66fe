Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
''' <summary>
''' Wraps one OleDb connection that each query method opens and closes around its own call, and
''' builds SQL literals, insert statements, XML and HTML link columns from the results.
''' </summary>
Public Class NextDAO

    ''' <summary>
    ''' Stays Nothing when CUSTOMER_ID is 0 until TestConnection assigns one, and OpenConnection
    ''' fails on it until then.
    ''' </summary>
    Public Connection As OleDbConnection = Nothing

    Sub New()
        Try
            Dim dataAccess As New Dao
            Dim DB As String = ""
            ' The lookup runs through a separate Dao instance; if several rows match, the last
            ' row's value wins because each pass of the loop overwrites DB.
            If (CUSTOMER_ID <> 0) Then
                Dim sqlSetting As String = "SELECT Server_Name,Database_Name FROM Database_Setting Where Customer_ID=" & CUSTOMER_ID
                Dim dtDB As DataTable = dataAccess.ExecuteDataTable(sqlSetting)
                If (dtDB.Rows.Count > 0) Then
                    For Each dr As DataRow In dtDB.Rows
                        ' For School the Server_Name column becomes the Jet data source, otherwise
                        ' Database_Name becomes the catalog name passed to GetConnectionString.
                        If StrSoftType = "School" Then
                            DB = dr("Server_Name").ToString
                        Else
                            DB = dr("Database_Name").ToString
                        End If


                    Next
                End If
                Init(DB)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub Init(ByVal StrDB As String)
        Connection = New OleDbConnection(GetConnectionString(StrDB))
    End Sub
    ''' <summary>
    ''' Replaces the current connection with one built from ConString and opens it, so a bad string
    ''' surfaces as the thrown exception; DType is not read.
    ''' </summary>
    Public Sub TestConnection(ByVal DType As String, ByVal ConString As String)
        Try
            Connection = New OleDbConnection(ConString)
            OpenConnection()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub OpenConnection()
        Try
            ' Closing an already open connection first means every call starts from a fresh Open
            ' rather than reusing the previous state.
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If

            Connection.Open()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Errors on close are recorded in CriticalMsg instead of thrown, so the Finally blocks that
    ''' call this do not replace an exception already in flight.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If
        Catch ex As Exception
            CriticalMsg = ex.Message
        End Try
    End Sub

    Public Shared Function GetConnectionString(ByVal StrDB As String) As String
        Dim conString As String = ""
        ' Registration and every other type yield the same SQLOLEDB string, with StrDB as Initial
        ' Catalog and StrServer as Data Source.
        If StrSoftType = "School" Then
            conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & StrDB & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        ElseIf StrSoftType = "Registration" Then
            conString = "Provider=SQLOLEDB.1;Persist Security Info=False;User ID=" & StrUser.ToString & ";pwd=" & StrPassword.ToString & ";Initial Catalog=" & StrDB & ";Data Source=" & StrServer.ToString
        Else
            conString = "Provider=SQLOLEDB.1;Persist Security Info=False;User ID=" & StrUser.ToString & ";pwd=" & StrPassword.ToString & ";Initial Catalog=" & StrDB & ";Data Source=" & StrServer.ToString
        End If
        Return conString
    End Function

    Public Function ExecuteDataset(ByVal sql As String) As DataSet
        Dim ds As New DataSet

        Dim da As OleDbDataAdapter = Nothing

        Try
            ' The Finally block closes the connection again, so it is released on both success and
            ' failure; the second close does nothing because CloseConnection checks the state
            ' first.
            OpenConnection()

            da = New OleDbDataAdapter(sql, Connection)
            da.Fill(ds)
            da.Dispose()

            CloseConnection()
        Catch ex As Exception
            Throw ex
        Finally
            da = Nothing
            CloseConnection()
        End Try

        Return ds
    End Function

    Public Function ExecuteDataTable(ByVal sql As String) As DataTable
        Try
            Dim ds As DataSet = Me.ExecuteDataset(sql)
            ' Returns Nothing only when no table or a table without columns came back; a table
            ' with columns but no rows is returned as is.
            If ds Is Nothing Or ds.Tables.Count = 0 Then Return Nothing
            If ds.Tables(0).Columns.Count = 0 Then Return Nothing
            Return ds.Tables(0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Example: "O'Brien" passes through FilterQuote as "OBrien" and comes back as 'OBrien'; empty,
    ''' Nothing and the text null in any letter case come back as the bare word, so they go into SQL
    ''' as NULL.
    ''' </summary>
    Public Function FilterString(ByVal strVal) As String
        If String.IsNullOrEmpty(strVal) Then strVal = ""
        Dim str As String = FilterQuote(strVal)
        If str.ToLower <> "null" Then str = "'" & str & "'"
        Return str
    End Function
    ''' <summary>
    ''' Same path as FilterString but wraps the value in # delimiters, the date literal form used by
    ''' Jet SQL.
    ''' </summary>
    Public Function FilterDate(ByVal strVal) As String
        If String.IsNullOrEmpty(strVal) Then strVal = ""
        Dim str As String = FilterQuote(strVal)
        If str.ToLower <> "null" Then str = "#" & str & "#"
        Return str
    End Function
    ''' <summary>
    ''' Prefixes N to the quoted literal, so abc becomes N'abc'; the bare word null is left
    ''' unprefixed.
    ''' </summary>
    Public Function FilterStringUnicode(ByVal strVal) As String
        Dim str As String = FilterString(strVal)
        If str.ToLower <> "null" Then str = "N" & str
        Return str
    End Function

    Public Function ParseDbResult(ByVal sql As String) As DbResult
        Return ParseDbResult(ExecuteDataTable(sql))
    End Function
    ''' <summary>
    ''' Reads only the first row, positionally, as ErrorCode, Msg, Id and Extra; a row of "0",
    ''' "Saved", "42" sets the first three and leaves Extra untouched. No table or no rows gives
    ''' code "1", and any exception goes to CriticalMsg with the partly filled result still
    ''' returned.
    ''' </summary>
    Public Function ParseDbResult(ByVal dt As DataTable) As DbResult
        Dim result As New DbResult
        Try
            'ErrorCode, Msg, Id, Extra
            If dt Is Nothing Then
                result.ErrorCode = "1"
                result.Msg = "Internal error."
            ElseIf dt.Rows.Count = 0 Then
                result.ErrorCode = "1"
                result.Msg = "Internal error."
            ElseIf dt.Rows.Count > 0 Then
                result.ErrorCode = dt.Rows(0)(0).ToString
                If dt.Columns.Count > 1 Then
                    result.Msg = dt.Rows(0)(1).ToString
                    If dt.Columns.Count > 2 Then
                        result.Id = dt.Rows(0)(2).ToString
                        If dt.Columns.Count > 3 Then
                            result.Extra = dt.Rows(0)(3).ToString
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            CriticalMsg = ex.Message
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Removes every semicolon, double dash and single quote; empty or Nothing becomes the word
    ''' null, which the callers leave unquoted.
    ''' </summary>
    Public Function FilterQuote(ByVal str As String) As String
        If Not String.IsNullOrEmpty(str) Then
            str = str.Replace(";", "")
            str = str.Replace("--", "")
            str = str.Replace("'", "")
        Else
            str = "null"
        End If
        Return str
    End Function

    ''' <summary>
    ''' Case-insensitive match that returns an HTML selected attribute for an option tag, otherwise
    ''' an empty string.
    ''' </summary>
    Protected Function AutoSelect(ByVal str1 As String, ByVal str2 As String) As String
        If (str1.ToLower() = str2.ToLower()) Then
            Return "selected=""selected"""
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Same stripping as FilterQuote and same quoting as FilterString, but with a typed String
    ''' parameter.
    ''' </summary>
    Public Function FilterStringKeepComma(ByVal strVal As String) As String
        Dim str As String = strVal
        If Not String.IsNullOrEmpty(str) Then
            str = str.Replace(";", "")
            str = str.Replace("--", "")
            str = str.Replace("'", "")
        Else
            str = "null"
        End If
        If str.ToLower <> "null" Then str = "'" & str & "'"
        Return str
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text, or an empty string when no row comes
    ''' back; a DBNull value also becomes empty through ToString.
    ''' </summary>
    Public Function GetSingleResult(ByVal sql As String) As String
        Dim dt As DataSet = ExecuteDataset(sql)
        If dt Is Nothing OrElse dt.Tables.Count = 0 Then Return ""
        If dt.Tables(0).Rows.Count = 0 Then Return ""
        Return dt.Tables(0).Rows(0)(0).ToString
    End Function

    ''' <summary>
    ''' Returns the first row, still attached to its table, or Nothing when no rows come back.
    ''' </summary>
    Public Function ExecuteDataRow(ByVal sql As String) As DataRow
        Dim dt As DataSet = ExecuteDataset(sql)
        If dt Is Nothing OrElse dt.Tables.Count = 0 Then Return Nothing
        If dt.Tables(0).Rows.Count = 0 Then Return Nothing
        Return dt.Tables(0).Rows(0)
    End Function

    ''' <summary>
    ''' Runs all statements on one ReadCommitted transaction, so any failure rolls back every
    ''' earlier statement in the list and returns code "1" with the exception text; success returns
    ''' code "0".
    ''' </summary>
    Public Function ExecuteAsBatch(ByVal strSqls As List(Of String)) As DbResult
        Dim result As New DbResult

        Dim str As String = ""
        Dim tran As OleDbTransaction = Nothing

        Try
            Me.OpenConnection()

            Dim cmd As OleDbCommand = Connection.CreateCommand

            tran = Connection.BeginTransaction(IsolationLevel.ReadCommitted)

            cmd.Connection = Connection
            cmd.Transaction = tran

            For Each str In strSqls
                cmd.CommandText = str
                cmd.ExecuteNonQuery()
            Next

            tran.Commit()
            result.ErrorCode = "0"
            result.Msg = "Update completed successfully."
            Return result
        Catch ex As Exception

            CriticalMsg = ex.Message
            Try
                ' If opening failed, tran is still Nothing; that exception and any rollback error
                ' are swallowed so the failure result is still returned.
                tran.Rollback()
            Catch ex1 As Exception

            End Try

            result.ErrorCode = "1"
            result.Msg = ex.Message
            Return result
        Finally
            Me.CloseConnection()
        End Try
    End Function


    Public Function GetXMLData(ByVal sql As String)
        Dim tbl As DataTable = Me.ExecuteDataTable(sql)
        Return GetXMLData(tbl)
    End Function
    ''' <summary>
    ''' Each row becomes a self-closing row element with one attribute per column; values are
    ''' escaped with SecurityElement.Escape but column names are written as they are. Example:
    ''' column Name with value A&amp;B gives &lt;row  Name="A&amp;amp;B" /&gt;.
    ''' </summary>
    Public Function GetXMLData(ByRef dt As DataTable)
        Dim sb As New StringBuilder("<root>")
        For Each dr As DataRow In dt.Rows
            sb.Append("<row ")
            For Each col As DataColumn In dt.Columns
                sb.Append(" " & col.ColumnName & "=""" & System.Security.SecurityElement.Escape(dr(col).ToString) & """")
            Next
            sb.Append(" />")
        Next
        sb.Append("</root>")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Makes one query for all rows: ids starts with 0 so the IN list is never empty, and rows 5
    ''' and 7 give IN (0,5,7). The table needs a ServiceCallID column.
    ''' </summary>
    Public Sub AppendServiceDescription(ByRef dt As DataTable, Optional ByVal colName As String = "ContractServices")
        dt.Columns.Add(colName)
        Dim ids As String = "0"
        For Each dr As DataRow In dt.Rows
            ids &= "," & dr("ServiceCallID").ToString
        Next

        Dim sqlServiceDesc As String = "SELECT DISTINCT ServiceCallID, ServiceDesc FROM ServiceCallServiceTypes WHERE ServiceCallID IN (" & ids & ")"
        Dim dtServiceDesc As DataTable = ExecuteDataTable(sqlServiceDesc)

        For Each dr As DataRow In dt.Rows
            dr(colName) = GetDescription(dtServiceDesc, dr("ServiceCallID").ToString)
        Next

        dtServiceDesc = Nothing
    End Sub

    ''' <summary>
    ''' Joins every matching ServiceDesc with a comma and space, so two matches A and B give "A, B";
    ''' no match gives an empty string.
    ''' </summary>
    Private Function GetDescription(ByRef dt As DataTable, ByVal ServiceCallID As String) As String
        Dim dr() As DataRow = dt.Select("ServiceCallID=" & ServiceCallID)
        Dim desc As String = ""
        For Each r As DataRow In dr
            desc = desc & IIf(desc <> "", ", ", "") & r("ServiceDesc").ToString
        Next
        Return desc
    End Function

    Public Function ParseField(ByVal name As String, ByVal value As String) As FieldValue
        Dim f As New FieldValue
        f.Name = name
        f.Value = value
        Return f
    End Function

    ''' <summary>
    ''' Fields whose value filters to null are left out of both lists; A="x" and B="" with the
    ''' default flag give INSERT INTO [T]([A],[IsChanged])VALUES('x','1'). The IsChanged pair is
    ''' added to the caller's own list, so reusing that list adds it again.
    ''' </summary>
    Public Function ParseInsert(ByRef args As List(Of FieldValue), ByVal tableName As String, Optional ByVal HasChangedField As Boolean = True) As String
        If HasChangedField Then args.Add(ParseField("IsChanged", "1"))

        Dim sb As New StringBuilder("INSERT INTO [" & tableName & "](")
        Dim sb1 As New StringBuilder("VALUES(")

        Dim flag As Boolean = True

        For Each a As FieldValue In args
            Dim value As String = FilterString(a.Value)
            If value.ToUpper.Equals("NULL") Then
            Else
                sb.Append(IIf(flag, "", ",") & "[" & a.Name & "]")
                sb1.Append(IIf(flag, "", ",") & value)
                flag = False
            End If
        Next

        sb.Append(")")
        sb1.Append(")")
        Return sb.ToString & sb1.ToString
    End Function
    ''' <summary>
    ''' Values go in unfiltered, so each must already be a SQL literal; Nothing or NULL skips the
    ''' field, and IsChanged is added only when asked.
    ''' </summary>
    Public Function ParseInsertDirect(ByRef args As List(Of FieldValue), ByVal tableName As String, Optional ByVal HasChangedField As Boolean = False) As String
        If HasChangedField Then args.Add(ParseField("IsChanged", "1"))

        Dim sb As New StringBuilder("INSERT INTO [" & tableName & "](")
        Dim sb1 As New StringBuilder("VALUES(")

        Dim flag As Boolean = True
        For Each a As FieldValue In args
            Dim value As String = a.Value
            If value Is Nothing OrElse value.ToUpper.Equals("NULL") Then
            Else
                sb.Append(IIf(flag, "", ",") & "[" & a.Name & "]")
                sb1.Append(IIf(flag, "", ",") & value)
                flag = False
            End If
        Next

        sb.Append(")")
        sb1.Append(")")
        Return sb.ToString & sb1.ToString
    End Function

    Public Shared Sub AddEditDeleteLink(ByVal idField As String, ByRef dt As DataTable, ByVal type As LinkType, Optional ByVal customLink As String = "")
        Dim editLink As String = ""
        If (type = LinkType.EditOnly) Or (type = LinkType.Both) Then
            editLink = "<a class=""editLink"" onclick=""OpenEdit('@id');"">Edit</a>"
        End If
        If (type = LinkType.DeleteOnly) Or (type = LinkType.Both) Then
            editLink &= "<a class=""deleteLink"" onclick=""OpenDelete('@id');"">Delete</a>"
        End If
        editLink &= customLink

        ' Adding Link throws if the table already has that column, so this runs once per table.
        dt.Columns.Add("Link")
        For Each dr As DataRow In dt.Rows
            dr("Link") = editLink.Replace("@id", dr(idField))
        Next
    End Sub


    ''' <summary>
    ''' Every row gets Edit, Delete and Print links; Edit With Wizard is added only when
    ''' WizardQuoteID equals QuoteID as text, so 7 and 7 give four links and an empty WizardQuoteID
    ''' gives three.
    ''' </summary>
    Public Shared Sub AddEditDeleteLinkForQuoteGrid(ByRef dt As DataTable)
        Dim idField As String = "QuoteID"
        Dim customField As String = "WizardQuoteID"
        Dim editLink As String = ""
        Dim customlink = "<a class=""customLink"" onclick=""PrintQuote('@id');"">Print</a>"

        editLink = "<a class=""editLink"" onclick=""OpenEdit('@id');"">Edit</a>"
        editLink &= "<a class=""deleteLink"" onclick=""OpenDelete('@id');"">Delete</a>"
        editLink &= customlink

        dt.Columns.Add("Link")
        For Each dr As DataRow In dt.Rows
            Dim OtherLink As String = editLink
            If (dr(customField).ToString.Equals(dr(idField).ToString)) Then
                OtherLink &= "<a class=""customLink"" onclick=""OpenWizard('@id');"">Edit With Wizard</a>"
            End If
            dr("Link") = OtherLink.Replace("@id", dr(idField))

        Next
    End Sub

End Class
