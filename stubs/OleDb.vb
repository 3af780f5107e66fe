' Stand-in for System.Data.OleDb (SQL Server through SQLOLEDB, the School Jet/Access file), which Mono does not
' implement. Only the members the program calls; it hands on to PostgreSQL through Npgsql (see stubs/database.sh)
' and turns the program's T-SQL / Jet SQL into PostgreSQL. Compiled only on builds that are not for Windows.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Public ConnectionString As String
        Friend Pg As Npgsql.NpgsqlConnection

        Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Pg Is Nothing, ConnectionState.Closed, Pg.State)
            End Get
        End Property
        ' SQLOLEDB: Data Source=host[,port];Initial Catalog=db;User ID;pwd|Password. Jet: Data Source=...\NAME.mdb is
        ' database NAME on this machine, as role "Admin" (Jet's default user) with the Jet database password.
        Public Sub Open()
            Dim k As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part As String In ConnectionString.Split(";"c)
                If part.Contains("=") Then k(part.Substring(0, part.IndexOf("=")).Trim) = part.Substring(part.IndexOf("=") + 1).Trim
            Next
            Dim b As New Npgsql.NpgsqlConnectionStringBuilder With {.Host = "localhost"}
            If k("Provider").StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase) Then
                b.Database = IO.Path.GetFileNameWithoutExtension(k("Data Source").Replace("\", "/"))
                b.Username = "Admin"
                k.TryGetValue("Jet OLEDB:Database Password", b.Password)
            Else
                Dim hostPort() As String = k("Data Source").Split(","c)
                b.Host = hostPort(0)
                If hostPort.Length > 1 Then b.Port = hostPort(1)
                b.Database = k("Initial Catalog")
                b.Username = k("User ID")
                If Not k.TryGetValue("pwd", b.Password) Then k.TryGetValue("Password", b.Password)
            End If
            Pg = New Npgsql.NpgsqlConnection(b.ConnectionString)
            Pg.Open()
        End Sub
        Public Sub Close()
            If Pg IsNot Nothing Then Pg.Close()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function
        ''' <summary>
        ''' This stub makes no check that a command carries the pending transaction, unlike
        ''' System.Data.OleDb, which throws InvalidOperationException when a command without its
        ''' Transaction runs on a connection that has one.
        ''' </summary>
        Public Function BeginTransaction(ByVal level As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction With {.Pg = Pg.BeginTransaction(level)}
        End Function
        ' GetSchema("Tables", {catalog, schema, name, type}): the tables named restrictions(2).
        Public Function GetSchema(ByVal collection As String, ByVal restrictions() As String) As DataTable
            Dim dt As New DataTable
            Dim cmd As OleDbCommand = CreateCommand()
            ' The collection name and every restriction but the table name are ignored here,
            ' unlike System.Data.OleDb, which honours them.
            cmd.CommandText = "Select * from Information_Schema.Tables Where Table_Name=?"
            cmd.Parameters.AddWithValue("?", restrictions(2))
            Call New OleDbDataAdapter(cmd).Fill(dt)
            Return dt
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Pg As Npgsql.NpgsqlTransaction
        Public Sub Commit()
            Pg.Commit()
        End Sub
        Public Sub Rollback()
            Pg.Rollback()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)
        ''' <summary>
        ''' The name is ignored and nothing is returned, unlike System.Data.OleDb, whose
        ''' AddWithValue returns the new OleDbParameter; values still bind by position, as ?
        ''' placeholders do there.
        ''' </summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Connection As OleDbConnection
        Public Transaction As OleDbTransaction
        Public CommandText As String
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Return ToPg().ExecuteNonQuery()
        End Function
        ' The ? placeholders become @p1, @p2...; values go as untyped text, so the server types them by their use,
        ' as SQL Server converts them.
        Friend Function ToPg() As Npgsql.NpgsqlCommand
            ' The command text is rewritten by Dialect before it is sent, and Booleans become 1 or
            ' 0 and dates become text; System.Data.OleDb sends the text as written and the values
            ' with their own types.
            Dim c As New Npgsql.NpgsqlCommand(Dialect.Translate(CommandText), Connection.Pg, If(Transaction Is Nothing, Nothing, Transaction.Pg))
            For i As Integer = 0 To Parameters.Count - 1
                Dim v As Object = Parameters(i)
                If TypeOf v Is Boolean Then v = If(v, 1, 0)
                If TypeOf v Is Date Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff")
                c.Parameters.Add(New Npgsql.NpgsqlParameter("p" & (i + 1), NpgsqlTypes.NpgsqlDbType.Unknown) With {
                    .Value = If(v Is Nothing OrElse IsDBNull(v), DBNull.Value, CObj(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))})
            Next
            Return c
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly Command As OleDbCommand

        Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Command = New OleDbCommand With {.CommandText = sql, .Connection = connection}
        End Sub
        Sub New(ByVal command As OleDbCommand)
            Me.Command = command
        End Sub
        Public Function Fill(ByVal ds As DataSet) As Integer
            Return New Npgsql.NpgsqlDataAdapter(Command.ToPg()).Fill(ds)
        End Function
        Public Function Fill(ByVal dt As DataTable) As Integer
            Return New Npgsql.NpgsqlDataAdapter(Command.ToPg()).Fill(dt)
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' T-SQL / Jet SQL to PostgreSQL. String literals are set aside first, so no rule touches them.
    Friend Module Dialect
        Private ReadOnly Rules(,) As String = {
            {"\?", "@p"},                                               ' OleDb placeholders (numbered below)
            {"\bN(?=\x01)", ""},                                        ' N'...' -> '...'
            {"\[(\w+)\]", "$1"},                                        ' [name] -> name
            {"\bisnull\s*\(", "coalesce("},
            {"\blike\b", "ILIKE"},                                      ' SQL Server's default collation ignores case
            {"\b(Table_Name)\s*=\s*(\S+)", "lower($1)=lower($2)"},      ' Information_Schema lookups, too
            {"^\s*exec\s+(\w+)\s*(.*?)\s*$", "SELECT * FROM $1($2)"},  ' Exec proc args
            {"^(.*?\bselect\s+)top\s+(\d+)\s+(.*?)\s*$", "$1$3 LIMIT $2"}}

        Function Translate(ByVal sql As String) As String
            Dim literals As New List(Of String)
            Dim s As String = Text.RegularExpressions.Regex.Replace(sql, "'(?:[^']|'')*'",
                Function(m)
                    literals.Add(m.Value)
                    Return ChrW(1) & (literals.Count - 1) & ChrW(2)
                End Function)
            For i As Integer = 0 To Rules.GetUpperBound(0)
                s = Text.RegularExpressions.Regex.Replace(s, Rules(i, 0), Rules(i, 1), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            Next
            Dim n As Integer = 0
            s = Text.RegularExpressions.Regex.Replace(s, "@p(?!\d)",
                Function(m)
                    n += 1
                    Return "@p" & n
                End Function)
            s = SelectAliases(s)
            Return Text.RegularExpressions.Regex.Replace(s, "\x01(\d+)\x02", Function(m) literals(CInt(m.Groups(1).Value)))
        End Function

        ' Select items written alias=expr become expr AS alias (innermost select first).
        Private Function SelectAliases(ByVal s As String) As String
            Dim selects = Text.RegularExpressions.Regex.Matches(s, "\bselect\b", Text.RegularExpressions.RegexOptions.IgnoreCase)
            For i As Integer = selects.Count - 1 To 0 Step -1
                Dim start As Integer = selects(i).Index + 6, depth As Integer = 0, cuts As New List(Of Integer) From {start - 1}
                Dim finish As Integer = s.Length
                For Each t As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(s.Substring(start), "[(),]|\bfrom\b", Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If t.Value = "(" Then depth += 1 Else If t.Value = ")" Then depth -= 1
                    If depth < 0 OrElse (depth = 0 AndAlso t.Value.Length = 4) Then finish = start + t.Index : Exit For
                    If depth = 0 AndAlso t.Value = "," Then cuts.Add(start + t.Index)
                Next
                cuts.Add(finish)
                Dim items As New List(Of String)
                For c As Integer = 0 To cuts.Count - 2
                    items.Add(Text.RegularExpressions.Regex.Replace(s.Substring(cuts(c) + 1, cuts(c + 1) - cuts(c) - 1), "^(\s*)(\w+)\s*=(.*?)(\s*)$", "$1$3 AS $2$4", Text.RegularExpressions.RegexOptions.Singleline))
                Next
                s = s.Substring(0, start) & String.Join(",", items) & s.Substring(finish)
            Next
            Return s
        End Function
    End Module
End Namespace
