Imports System.Data.OleDb
Public Class Dao
    ''' <summary>
    ''' Shared by all the query methods below; each one opens it itself and closes it again in a
    ''' Finally block, so it is only open during a call.
    ''' </summary>
    Public Connection As OleDbConnection = Nothing

    Sub New()
        Init()
    End Sub
    Private Sub Init()
        ' The connection is created closed; nothing connects until OpenConnection runs.
        Connection = New OleDbConnection(GetConnectionString(""))
    End Sub
    Public Sub OpenConnection()
        Try
            ' An already open connection is closed and reopened, so each query starts on a freshly
            ' opened connection.
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If
            Connection.Open()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub CloseConnection()
        Try
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Reads the connection string stored under a fixed name in the application's configuration
    ''' file.
    ''' </summary>
    Public Shared Function GetConnectionString(ByVal StrDB As String) As String
        Dim strConnectionString As String = System.Configuration.ConfigurationManager.ConnectionStrings("Obtelio_SMS").ConnectionString
        Return strConnectionString

    End Function
    ''' <summary>
    ''' Fills one DataSet with every result set that sql returns. The connection is closed in
    ''' Finally even when Fill fails.
    ''' </summary>
    Public Function ExecuteDataset(ByVal sql As String) As DataSet
        Dim ds As New DataSet()
        Dim da As OleDbDataAdapter = Nothing
        Try
            OpenConnection()
            da = New OleDbDataAdapter(sql, Connection)
            da.Fill(ds)
            da.Dispose()
            CloseConnection()
        Catch ex As Exception
            ' An error is rethrown only while GlobalSub.CriticalMsg is empty. Otherwise it is
            ' swallowed, and the caller gets the DataSet as filled so far, which can have no
            ' tables.
            If GlobalSub.CriticalMsg = "" Then
                Throw ex
            End If
        Finally
            da = Nothing
            CloseConnection()
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Runs sql with its ? placeholders filled from values, in order; returns the rows it selects.
    ''' </summary>
    Public Function ExecuteDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Try
            OpenConnection()
            Dim DbCommand = Connection.CreateCommand
            DbCommand.CommandText = sql
            ' OleDb parameters are positional, so the name "?" plays no part: each value binds to
            ' the next ? in sql. For example, "SELECT * FROM T WHERE A=? AND B=?" with values 5,
            ' "x" binds A to 5 and B to "x". With no Catch, errors reach the caller unchanged.
            For Each value As Object In values
                DbCommand.Parameters.AddWithValue("?", value)
            Next
            Dim da As New OleDbDataAdapter(DbCommand)
            da.Fill(dt)
        Finally
            CloseConnection()
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns Nothing when no table came back or the first table has no columns. Since
    ''' ExecuteDataset swallows errors once CriticalMsg is set, a failing query can arrive here as
    ''' Nothing rather than an exception.
    ''' </summary>
    Public Function ExecuteDataTable(ByVal sql As String) As DataTable
        Try
            Dim ds As DataSet = ExecuteDataset(sql)
            If ds Is Nothing Or ds.Tables.Count = 0 Then
                Return Nothing
            End If
            If ds.Tables(0).Columns.Count = 0 Then
                Return Nothing
            End If
            Return ds.Tables(0)
        Catch ex As Exception
            ' Records the message before rethrowing, which switches ExecuteDataset into its
            ' swallowing mode for later calls.
            GlobalSub.CriticalMsg = ex.Message
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Strips ; -- and ' through FilterQuote, then wraps the result in single quotes, so "O'Brien;"
    ''' becomes 'OBrien'. Nothing, empty and the text null in any case come back as a bare, unquoted
    ''' null keyword. On error it records the message and returns Nothing.
    ''' </summary>
    Public Function FilterString(ByVal strVal) As String
        Try
            If String.IsNullOrEmpty(strVal) Then
                strVal = ""
            End If
            Dim strFilterString As String = FilterQuote(strVal)
            If strFilterString.ToLower <> "null" Then
                strFilterString = "'" & strFilterString & "'"
            End If
            Return strFilterString
        Catch ex As Exception
            GlobalSub.CriticalMsg = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same steps as FilterString, but the result is wrapped in # delimiters instead of quotes, so
    ''' a value v becomes #v#; null stays bare.
    ''' </summary>
    Public Function FilterDate(ByVal strVal) As String
        Try
            If String.IsNullOrEmpty(strVal) Then
                strVal = ""
            End If
            Dim strFilterString As String = FilterQuote(strVal)
            If strFilterString.ToLower <> "null" Then
                strFilterString = "#" & strFilterString & "#"
            End If
            Return strFilterString
        Catch ex As Exception
            GlobalSub.CriticalMsg = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Prefixes N to the quoted literal, so 'abc' becomes N'abc' and null stays bare. If
    ''' FilterString returned Nothing, ToLower throws and the Catch returns Nothing.
    ''' </summary>
    Public Function FilterStringUnicode(ByVal strVal) As String
        Try
            Dim result As String = FilterString(strVal)
            If result.ToLower <> "null" Then
                result = "N" & result
            End If
            Return result
        Catch ex As Exception
            GlobalSub.CriticalMsg = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs sql and reads the first row of its result as a status record.
    ''' </summary>
    Public Function ParseDbResult(ByVal sql As String) As DbResult
        Return ParseDbResult(ExecuteDataTable(sql))
    End Function
    ''' <summary>
    ''' Columns 0 to 3 of the first row fill ErrorCode, Msg, Id and Extra, as far as the table has
    ''' columns. For example, a row ("0","Saved","42") gives ErrorCode "0", Msg "Saved", Id "42",
    ''' and Extra stays "". A missing or empty table gives the "1" / "Internal error." failure.
    ''' </summary>
    Public Function ParseDbResult(ByVal dt As DataTable) As DbResult
        Dim result As New DbResult
        Try
            If dt Is Nothing Then
                result.ErrorCode = "1"
                result.Msg = "Internal error."
            ElseIf dt.Rows.Count = 0 Then
                result.ErrorCode = "1"
                result.Msg = "Internal error."
            Else
                If dt.Rows.Count > 0 Then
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
            End If

        Catch ex As Exception
            ' A failure while reading only records the message; the partly filled result is still
            ' returned.
            GlobalSub.CriticalMsg = ex.Message
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Removes ; -- and '
    ''' </summary>
    Public Function FilterQuote(ByVal str As String) As String
        ' Nothing or empty becomes the text null, which the quoting helpers recognise and leave
        ' unquoted.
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
    ''' Compares case-insensitively and returns the HTML selected attribute for an option element,
    ''' or "" when the strings differ. It throws if either argument is Nothing.
    ''' </summary>
    Protected Function AutoSelect(ByVal str1 As String, ByVal str2 As String) As String
        If str1.ToLower = str2.ToLower Then
            Return "selected=""selected"""
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Filter string without removing  comma
    ''' Just keep comma
    ''' </summary>
    Public Function FilterStringKeepComma(ByVal strVal As String) As String
        ' Repeats FilterQuote's removals and FilterString's quoting inline, and gives the same
        ' output as FilterString for the same string. It has no Catch, so errors propagate.
        Dim str As String = strVal
        If Not String.IsNullOrEmpty(str) Then
            str = str.Replace(";", "")
            str = str.Replace("--", "")
            str = str.Replace("'", "")

        Else
            str = "null"
        End If
        If str.ToLower <> "null" Then
            str = "'" & str & "'"
        End If
        Return str
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row as text. No row, and a DBNull cell, both give "".
    ''' </summary>
    Public Function GetSingleResult(ByVal sql As String) As String
        Dim ds As DataSet = ExecuteDataset(sql)
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            Return ""
        End If
        Return ds.Tables(0).Rows(0)(0).ToString

    End Function
    ''' <summary>
    ''' Returns Nothing when no row came back; the row returned still belongs to its DataTable.
    ''' </summary>
    Public Function ExecuteDataRow(ByVal sql As String) As DataRow
        Dim ds As DataSet = ExecuteDataset(sql)
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            Return Nothing
        End If
        Return ds.Tables(0).Rows(0)
    End Function

    ''' <summary>
    ''' Runs the statements in order on one command inside a single ReadCommitted transaction.
    ''' Either all of them commit, or the first failure skips the rest and rolls everything back.
    ''' Failures come back as ErrorCode "1" with the exception message instead of being thrown.
    ''' </summary>
    Public Function ExecuteAsBatch(ByVal strSqls As List(Of String)) As DbResult
        Dim Result As New DbResult
        Dim Trans As OleDbTransaction = Nothing
        Try
            OpenConnection()
            Dim DbCommand = Connection.CreateCommand
            Trans = Connection.BeginTransaction(IsolationLevel.ReadCommitted)
            ' A command on a connection with a pending OleDb transaction must have that
            ' transaction set, or ExecuteNonQuery throws.
            DbCommand.Connection = Connection
            DbCommand.Transaction = Trans
            For Each strSql As String In strSqls
                DbCommand.CommandText = strSql
                DbCommand.ExecuteNonQuery()
            Next
            Trans.Commit()
            Result.ErrorCode = "0"
            Result.Msg = "Update completed successfully."
            Return Result
        Catch ex As Exception
            Try
                ' Trans is still Nothing if opening or BeginTransaction failed. The inner Try
                ' swallows that error and any rollback error, so the original message is the one
                ' reported.
                Trans.Rollback()
            Catch ex2 As Exception
            End Try
            Result.ErrorCode = "1"
            Result.Msg = ex.Message
            Return Result
        Finally
            CloseConnection()
        End Try
    End Function

    ''' <summary>
    ''' Convert datatable to XML format
    ''' so that data can be used by the OpenXML function
    ''' </summary>
    Public Function GetXMLData(ByVal sql As String)
        ' Runs sql and serialises its first result table.
        Dim dt As DataTable = ExecuteDataTable(sql)
        Return GetXMLData(dt)
    End Function
    Public Function GetXMLData(ByRef dt As DataTable)
        ' Writes one row element per DataRow, with one attribute per column named after the column
        ' and holding its escaped text. For example, Id=1, Name=a&b gives <row  Id="1"
        ' Name="a&amp;b" />. Column names go in as-is, so they must be valid XML names, and DBNull
        ' gives an empty attribute.
        Dim sb As New Text.StringBuilder("<root>")
        For Each dr As DataRow In dt.Rows
            sb.Append("<row ")
            For Each c As DataColumn In dt.Columns
                sb.Append(" " & c.ColumnName & "=""" & System.Security.SecurityElement.Escape(dr(c).ToString) & """")
            Next
            sb.Append(" />")
        Next
        sb.Append("</root>")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Add a new column into data table
    ''' Get ServiceDescription from a list of ServiceCallID where ServiceDescription is string joined with ,
    ''' </summary>
    Public Sub AppendServiceDescription(ByRef dt As DataTable, Optional ByVal colName As String = "ContractServices")
        ' The new column is added first, then every ServiceCallID is collected into a single IN
        ' list. The list starts with 0 so it is never empty: rows 7 and 9 give IN (0,7,9). The IDs
        ' go in unquoted, so they must be numeric.
        dt.Columns.Add(colName)
        Dim sServiceCallIDs As String = "0"
        For Each dr As DataRow In dt.Rows
            sServiceCallIDs = sServiceCallIDs & "," & dr("ServiceCallID").ToString
        Next
        Dim sql As String = "SELECT DISTINCT ServiceCallID, ServiceDesc FROM ServiceCallServiceTypes WHERE ServiceCallID IN (" & sServiceCallIDs & ")"
        Dim dtRef As DataTable = ExecuteDataTable(sql)
        ''Loop trough rows and set values
        For Each dr As DataRow In dt.Rows
            dr(colName) = GetDescription(dtRef, dr("ServiceCallID").ToString)
        Next
        dtRef = Nothing
    End Sub
    Private Function GetDescription(ByRef dt As DataTable, ByVal ServiceCallID As String) As String
        ' Matches the id as an unquoted number and joins the matching descriptions with ", ".
        ' Repair and Install give "Repair, Install"; no match gives "".
        Dim drs() As DataRow = dt.Select("ServiceCallID=" & ServiceCallID)

        Dim sResult As String = ""
        For Each dr As DataRow In drs
            sResult &= IIf(sResult <> "", ", ", "") & dr("ServiceDesc").ToString
        Next
        Return sResult
    End Function

    Public Function ParseField(ByVal name As String, ByVal value As String) As FieldValue
        Dim f As New FieldValue
        f.Name = name
        f.Value = value
        Return f
    End Function
    ''' <summary>
    ''' Builds INSERT INTO [T]([a],[b])VALUES('x','y'), with each value passed through FilterString.
    ''' Fields whose value becomes null are left out of the statement. By default IsChanged '1' is
    ''' appended to the caller's list itself, so reusing the list adds it again.
    ''' </summary>
    Public Function ParseInsert(ByRef args As List(Of FieldValue), ByVal tableName As String, Optional ByVal HasChangedField As Boolean = True) As String
        If (HasChangedField) Then
            args.Add(ParseField("IsChanged", "1"))
        End If
        Dim sFields As New Text.StringBuilder("INSERT INTO [" & tableName & "](")
        Dim sValues As New Text.StringBuilder("VALUES(")

        Dim first = True
        For Each item As FieldValue In args
            Dim value As String = FilterString(item.Value)
            If value.ToUpper.Equals("NULL") Then

            Else

                sFields.Append(IIf(first, "", ",") & "[" & item.Name & "]")
                sValues.Append(IIf(first, "", ",") & value)
                first = False
            End If
        Next
        sFields.Append(")")
        sValues.Append(")")
        Return sFields.ToString & sValues.ToString
    End Function

    ''' <summary>
    ''' Like ParseInsert, but values go in exactly as given, so callers pass ready SQL literals such
    ''' as 'abc' or 5. Nothing and NULL are skipped; an empty string is not.
    ''' </summary>
    Public Function ParseInsertDirect(ByRef args As List(Of FieldValue), ByVal tableName As String, Optional ByVal HasChangedField As Boolean = False) As String
        If (HasChangedField) Then
            args.Add(ParseField("IsChanged", "1"))
        End If
        Dim sFields As New Text.StringBuilder("INSERT INTO [" & tableName & "](")
        Dim sValues As New Text.StringBuilder("VALUES(")

        Dim first = True
        For Each item As FieldValue In args
            Dim value As String = item.Value
            If value Is Nothing OrElse value.ToUpper.Equals("NULL") Then

            Else

                sFields.Append(IIf(first, "", ",") & "[" & item.Name & "]")
                sValues.Append(IIf(first, "", ",") & value)
                first = False
            End If
        Next
        sFields.Append(")")
        sValues.Append(")")
        Return sFields.ToString & sValues.ToString
    End Function

    Public Shared Sub AddEditDeleteLink(ByVal idField As String, ByRef dt As DataTable, ByVal type As LinkType, Optional ByVal customLink As String = "")
        Dim link As String = ""
        If type = LinkType.EditOnly Or type = LinkType.Both Then
            link = "<a class=""editLink"" onclick=""OpenEdit('@id');"">Edit</a>"
        End If
        If type = LinkType.DeleteOnly Or type = LinkType.Both Then
            link &= "<a class=""deleteLink"" onclick=""OpenDelete('@id');"">Delete</a>"
        End If
        link &= customLink
        dt.Columns.Add("Link")
        For Each dr As DataRow In dt.Rows
            dr("Link") = link.Replace("@id", dr(idField))
        Next
    End Sub

    ''' <summary>
    ''' Every row gets Edit, Delete and Print links for its QuoteID.
    ''' </summary>
    Public Shared Sub AddEditDeleteLinkForQuoteGrid(ByRef dt As DataTable)
        Dim idField As String = "QuoteID"
        Dim WizardQuoteIDField As String = "WizardQuoteID"
        Dim link As String = ""
        Dim translationLink As String = "<a class=""customLink"" onclick=""PrintQuote('@id');"">Print</a>"

        link = "<a class=""editLink"" onclick=""OpenEdit('@id');"">Edit</a>"

        link &= "<a class=""deleteLink"" onclick=""OpenDelete('@id');"">Delete</a>"
        link &= translationLink

        dt.Columns.Add("Link")
        For Each dr As DataRow In dt.Rows
            Dim rowLink As String = link
            ''Check WizardQuoteID colomn
            If dr(WizardQuoteIDField).ToString.Equals(dr(idField).ToString) Then
                ' Added only where WizardQuoteID equals QuoteID as text; both columns must exist.
                rowLink &= "<a class=""customLink"" onclick=""OpenWizard('@id');"">Edit With Wizard</a>"
            End If
            dr("Link") = rowLink.Replace("@id", dr(idField))
        Next
    End Sub

End Class
