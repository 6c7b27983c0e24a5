' Part of the SQL Server stand-in (see SqlServer.vb): the databases as SQLite files, the T-SQL
' that SQLite takes otherwise, and SQLite's errors as SQL Server's.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Partial Friend Class SqlEngine

    ''' <summary>An error with SQL Server's number for it.</summary>
    Public Class SqlError
        Inherits Exception
        Public ReadOnly Number As Integer
        Public Sub New(ByVal Number As Integer, ByVal Message As String)
            MyBase.New(Message)
            Me.Number = Number
        End Sub
    End Class

    Private ReadOnly m_folder As String
    Private m_connection As SqliteConnection
    Public Database As String = ""
    Public PreviousDatabase As String = ""

    Public Sub New(ByVal Folder As String)
        m_folder = Folder
    End Sub

    Private Function FileOf(ByVal Name As String) As String
        Return Path.Combine(m_folder, Name.Trim("["c, "]"c, """"c) & ".sqlite")
    End Function

    ''' <summary>Opens a database: "" when done, else the message of SQL Server's error 4060.</summary>
    Public Function Use(ByVal Name As String) As String
        Name = Name.Trim("["c, "]"c)
        If Name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Name = "master"
        If Not Name.Equals("master", StringComparison.OrdinalIgnoreCase) AndAlso Not File.Exists(FileOf(Name)) Then
            Return "Cannot open database """ & Name & """ requested by the login. The login failed."
        End If
        Close()
        m_connection = New SqliteConnection("Data Source=" & FileOf(Name))
        m_connection.Open()
        Query("PRAGMA foreign_keys = ON")
        Database = Name
        Return ""
    End Function

    Public Sub Close()
        If m_connection IsNot Nothing Then m_connection.Close()
        m_connection = Nothing
    End Sub

    ''' <summary>
    ''' Runs a batch; each result set goes to ResultSet. Returns the rows changed, -1 for a batch that
    ''' changes no rows (DDL). Logins, users and their roles are taken and kept nowhere: any login may
    ''' connect.
    ''' </summary>
    Public Function Execute(ByVal Sql As String, ByVal Parameters As List(Of KeyValuePair(Of String, Object)), ByVal ResultSet As Action(Of IDataReader)) As Long
        PreviousDatabase = Database
        Dim m As Match = Regex.Match(Sql, "^\s*(CREATE|DROP)\s+DATABASE\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim file As String = FileOf(m.Groups(2).Value)
            If m.Groups(1).Value.ToUpperInvariant = "CREATE" Then
                If IO.File.Exists(file) Then Throw New SqlError(1801, "Database '" & m.Groups(2).Value.Trim("["c, "]"c) & "' already exists. Choose a different database name.")
                Call New SqliteConnection("Data Source=" & file).Open()
            Else
                If Not IO.File.Exists(file) Then Throw New SqlError(3701, "Cannot drop the database '" & m.Groups(2).Value.Trim("["c, "]"c) & "', because it does not exist or you do not have permission.")
                ' DROP DATABASE deletes the file here with no check that it is the current
                ' database; SQL Server refuses to drop a database in use.
                SqliteConnection.ClearAllPools()
                IO.File.Delete(file)
            End If
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*USE\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim message As String = Use(m.Groups(1).Value)
            If message <> "" Then Throw New SqlError(911, "Database '" & m.Groups(1).Value.Trim("["c, "]"c) & "' does not exist. Make sure that the name is entered correctly.")
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*select @@trancount;\s*SET FMTONLY ON select \* from (.+?) SET FMTONLY OFF exec \.\.sp_tablecollations_\d+ N'.*'\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            Dim trancount As DataTable = NewTable("count:Int32")
            ' @@trancount is always answered 0 here, whatever transaction is open, where SQL
            ' Server gives the open count.
            trancount.Rows.Add(0)
            ResultSet(trancount.CreateDataReader())
            Dim columns As New List(Of String)
            Try
                Using cmd As New SqliteCommand("SELECT * FROM " & m.Groups(1).Value & " LIMIT 0", m_connection)
                    Using reader As SqliteDataReader = cmd.ExecuteReader()
                        ResultSet(reader)
                        For i As Integer = 0 To reader.FieldCount - 1
                            columns.Add(reader.GetName(i))
                        Next
                    End Using
                End Using
            Catch ex As SqliteException
                Throw AsSqlError(ex.Message)
            End Try
            Dim collations As DataTable = NewTable("colid:Int32", "name", "tds_collation", "collation_name")
            For i As Integer = 0 To columns.Count - 1
                ' Every collation column is NULL here, where SQL Server gives the collation of
                ' each character column.
                collations.Rows.Add(i + 1, columns(i), DBNull.Value, DBNull.Value)
            Next
            ResultSet(collations.CreateDataReader())
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*insert\s+bulk\s+(\S+)\s*\(", RegexOptions.IgnoreCase)
        If m.Success Then
            BulkTable = m.Groups(1).Value
            Return -1
        End If
        If Regex.IsMatch(Sql, "^\s*((CREATE|DROP)\s+(LOGIN|USER)\b|EXEC\s+sp_(add|drop)(srv)?rolemember\b)", RegexOptions.IgnoreCase) Then Return -1
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+(CONSTRAINT\s+\S+\s+FOREIGN\s+KEY\s*\(.*?)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            Dim table As String = m.Groups(1).Value.Trim("["c, "]"c)
            Dim items As List(Of String) = Definition(table)
            items.Add(Regex.Replace(m.Groups(2).Value, "SET\s+DEFAULT\s+\S+", "SET DEFAULT", RegexOptions.IgnoreCase))
            StoreDefinition(table, items)
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+DROP\s+CONSTRAINT\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim table As String = m.Groups(1).Value.Trim("["c, "]"c)
            Dim items As List(Of String) = Definition(table)
            If items.RemoveAll(Function(i) Regex.IsMatch(i, "^CONSTRAINT\s+" & Regex.Escape(m.Groups(2).Value) & "\s", RegexOptions.IgnoreCase)) > 0 Then
                StoreDefinition(table, items)
                Return -1
            End If
        End If
        m = Regex.Match(Sql, "^\s*CREATE\s+PROC(?:EDURE)?\s+(\S+)\s*(.*?)\s+AS\s+(.*?);?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            Query("CREATE TABLE IF NOT EXISTS [" & ProcedureTable & "] (name TEXT PRIMARY KEY, parameters TEXT, body TEXT)")
            Using cmd As New SqliteCommand("INSERT INTO [" & ProcedureTable & "] VALUES (@name, @parameters, @body)", m_connection)
                cmd.Parameters.AddWithValue("@name", m.Groups(1).Value.Trim("["c, "]"c).ToLowerInvariant)
                cmd.Parameters.AddWithValue("@parameters", m.Groups(2).Value)
                cmd.Parameters.AddWithValue("@body", m.Groups(3).Value)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw New SqlError(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
                End Try
            End Using
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*DROP\s+PROC(?:EDURE)?\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        If m.Success Then
            Procedure(m.Groups(1).Value)
            Query("DELETE FROM [" & ProcedureTable & "] WHERE name = '" & m.Groups(1).Value.Trim("["c, "]"c).ToLowerInvariant.Replace("'", "''") & "'")
            Return -1
        End If
        m = Regex.Match(Sql, "^\s*EXEC(?:UTE)?\s+(?!(?:sys\.)?sp_)(\S+?)\s*(\s.*?)?;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            Dim arguments As List(Of String) = If(m.Groups(2).Success AndAlso m.Groups(2).Value.Trim <> "", SplitTopLevel(m.Groups(2).Value), New List(Of String))
            Dim values As List(Of Object) = arguments.Select(Function(a) CObj(Regex.Replace(a.Trim, "^N?'(.*)'$|^\[(.*)\]$", "$1$2", RegexOptions.Singleline).Replace("''", "'"))).ToList
            ' Every argument reaches the body as a string with its quotes removed, numbers
            ' included, and a named argument such as @x = 1 is passed whole by position; SQL
            ' Server types literals and binds named arguments by name.
            Return CallProcedure(m.Groups(1).Value, values.Select(Function(v, i) New KeyValuePair(Of String, Object)("", v)).ToList, ResultSet)
        End If
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ALTER\s+COLUMN\s+(\S+)\s+(.*?);?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            AlterColumn(m.Groups(1).Value.Trim("["c, "]"c), m.Groups(2).Value.Trim("["c, "]"c), m.Groups(3).Value)
            Return -1
        End If
        Dim catalog As DataTable = CatalogQuery(Sql, Parameters)
        If catalog IsNot Nothing Then
            ResultSet(catalog.CreateDataReader())
            Return catalog.Rows.Count
        End If
        Try
            Sql = Translate(Sql)
            Using cmd As New SqliteCommand(Sql, m_connection)
                For Each p As KeyValuePair(Of String, Object) In Parameters
                    cmd.Parameters.AddWithValue(p.Key, p.Value)
                Next
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then ResultSet(reader)
                    Loop While reader.NextResult()
                    If Regex.IsMatch(Sql, "^\s*(CREATE|DROP|ALTER)\s", RegexOptions.IgnoreCase) Then Return -1
                    Return Math.Max(reader.RecordsAffected, 0)
                End Using
            End Using
        Catch ex As SqliteException
            Throw AsSqlError(ex.Message)
        End Try
    End Function

    ''' <summary>The table that the last INSERT BULK named, which the bulk load's rows go to.</summary>
    Public BulkTable As String = ""

    ''' <summary>Inserts the rows of a bulk load into BulkTable; returns how many.</summary>
    Public Function BulkInsert(ByVal Columns As List(Of String), ByVal Rows As List(Of Object())) As Long
        Dim sql As String = "INSERT INTO " & BulkTable & " (" & String.Join(",", Columns.Select(Function(c) "[" & c & "]").ToArray) & ") VALUES (" &
                            String.Join(",", Enumerable.Range(0, Columns.Count).Select(Function(i) "@p" & i).ToArray) & ")"
        Try
            Using tx As SqliteTransaction = m_connection.BeginTransaction()
                For Each row As Object() In Rows
                    Using cmd As New SqliteCommand(sql, m_connection, tx)
                        For i As Integer = 0 To Columns.Count - 1
                            cmd.Parameters.AddWithValue("@p" & i, row(i))
                        Next
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tx.Commit()
            End Using
        Catch ex As SqliteException
            Throw AsSqlError(ex.Message)
        End Try
        Return Rows.Count
    End Function

    ''' <summary>The items (columns and table constraints) of a table's stored CREATE statement.</summary>
    Private Function Definition(ByVal Table As String) As List(Of String)
        Dim rows As List(Of Object()) = Query("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = '" & Table.Replace("'", "''") & "'")
        If rows.Count = 0 Then Throw New SqlError(4902, "Cannot find the object """ & Table & """ because it does not exist or you do not have permissions.")
        Dim create As String = rows(0)(0).ToString
        Dim open As Integer = create.IndexOf("("c)
        Return SplitTopLevel(create.Substring(open + 1, create.LastIndexOf(")"c) - open - 1))
    End Function

    ''' <summary>
    ''' Stores a table's CREATE statement with new items, for what SQLite's ALTER TABLE lacks (ALTER
    ''' COLUMN, ADD and DROP of a foreign key): SQLite keeps the rows as they are.
    ''' </summary>
    Private Sub StoreDefinition(ByVal Table As String, ByVal Items As List(Of String))
        Dim version As Long = CLng(Query("PRAGMA schema_version")(0)(0))
        Using cmd As New SqliteCommand("PRAGMA writable_schema = ON; UPDATE sqlite_master SET sql = @sql WHERE type = 'table' AND name = @name; PRAGMA schema_version = " & (version + 1) & "; PRAGMA writable_schema = OFF;", m_connection)
            cmd.Parameters.AddWithValue("@sql", "CREATE TABLE [" & Table & "] (" & String.Join(", ", Items.ToArray) & ")")
            cmd.Parameters.AddWithValue("@name", Table)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub AlterColumn(ByVal Table As String, ByVal Column As String, ByVal Declaration As String)
        Dim items As List(Of String) = Definition(Table)
        Dim index As Integer = items.FindIndex(Function(i) Regex.IsMatch(i, "^[\[""]?" & Regex.Escape(Column) & "[\]""]?\s", RegexOptions.IgnoreCase))
        If index < 0 Then Throw New SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" & Column & "' does not exist in table '" & Table & "'.")
        items(index) = "[" & Column & "] " & Translate(Declaration)
        StoreDefinition(Table, items)
    End Sub

    ''' <summary>The table that keeps the procedures CREATE PROCEDURE makes: name, parameter list, body.</summary>
    Private Const ProcedureTable As String = "_StandIn_Procedures"

    ''' <summary>A stored procedure's parameter list and body; error 2812 where there is none.</summary>
    Private Function Procedure(ByVal Name As String) As String()
        Dim rows As List(Of Object()) = Nothing
        Try
            rows = Query("SELECT parameters, body FROM [" & ProcedureTable & "] WHERE name = '" & Name.Trim("["c, "]"c).ToLowerInvariant.Replace("'", "''") & "'")
        Catch ex As SqliteException
        End Try
        If rows Is Nothing OrElse rows.Count = 0 Then Throw New SqlError(2812, "Could not find stored procedure '" & Name.Trim("["c, "]"c) & "'.")
        Return New String() {rows(0)(0).ToString, rows(0)(1).ToString}
    End Function

    ''' <summary>Runs a stored procedure's body with its parameters: by name, or by position where the name is empty.</summary>
    Public Function CallProcedure(ByVal Name As String, ByVal Arguments As List(Of KeyValuePair(Of String, Object)), ByVal ResultSet As Action(Of IDataReader)) As Long
        Dim p() As String = Procedure(Name)
        Dim names As List(Of String) = Regex.Matches(p(0), "@\w+").Cast(Of Match).Select(Function(x) x.Value).ToList
        Dim bound As New List(Of KeyValuePair(Of String, Object))
        For i As Integer = 0 To Arguments.Count - 1
            Dim key As String = If(Arguments(i).Key <> "", Arguments(i).Key, If(i < names.Count, names(i), "@p" & i))
            bound.Add(New KeyValuePair(Of String, Object)(key, Arguments(i).Value))
        Next
        Return Execute(p(1), bound, ResultSet)
    End Function

    ''' <summary>SQLite's message as SQL Server's error for the same fault.</summary>
    Private Shared Function AsSqlError(ByVal Message As String) As SqlError
        Dim m As Match = Regex.Match(Message, "near ""([^""]*)"": syntax error")
        If m.Success Then Return New SqlError(102, "Incorrect syntax near '" & m.Groups(1).Value & "'.")
        m = Regex.Match(Message, "no such table: (\S+)")
        If m.Success Then Return New SqlError(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(Message, "no such column: (\S+)")
        If m.Success Then Return New SqlError(207, "Invalid column name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(Message, "table (\S+) already exists")
        If m.Success Then Return New SqlError(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
        If Message.Contains("FOREIGN KEY constraint failed") Then Return New SqlError(547, "The statement conflicted with a FOREIGN KEY constraint.")
        If Message.Contains("UNIQUE constraint failed") Then Return New SqlError(2627, "Violation of UNIQUE KEY constraint. Cannot insert duplicate key.")
        ' Any other SQLite fault comes out as number 50000 with SQLite's own message, not the
        ' number SQL Server would raise.
        Return New SqlError(50000, Message)
    End Function

    ''' <summary>What SQLite takes otherwise than SQL Server: TOP, N'' literals, the (MAX) types (as the longest length, which the catalog reports as -1), GETDATE(), NEWID() and ROWGUIDCOL, several columns in one ADD, ADD and DROP of a
    ''' primary-key or unique constraint (as a unique index), qualified columns of an INSERT
    ''' list and of an UPDATE's SET, UPDATE … FROM … INNER JOIN, SELECT … INTO, sp_rename.</summary>
    Public Shared Function Translate(ByVal Sql As String) As String
        Dim m As Match = Regex.Match(Sql, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?\s+", RegexOptions.IgnoreCase)
        If m.Success Then Sql = m.Groups(1).Value & Sql.Substring(m.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & m.Groups(2).Value
        Sql = Regex.Replace(Sql, "(?<![\w'])N'", "'")
        Sql = Regex.Replace(Sql, "\b(N?VARCHAR|VARBINARY)\s*\(\s*MAX\s*\)", "$1(2147483647)", RegexOptions.IgnoreCase)
        ' CURRENT_TIMESTAMP is UTC text in SQLite, where GETDATE() gives the server's local time
        ' as a datetime.
        Sql = Regex.Replace(Sql, "\bGETDATE\s*\(\s*\)", "CURRENT_TIMESTAMP", RegexOptions.IgnoreCase)
        ' NEWID() gives lowercase text of random hex digits in GUID layout, not a
        ' uniqueidentifier, and its version digits are random too.
        Sql = Regex.Replace(Sql, "\bNEWID\s*\(\s*\)", "(lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-'||lower(hex(randomblob(2)))||'-'||lower(hex(randomblob(2)))||'-'||lower(hex(randomblob(6))))", RegexOptions.IgnoreCase)
        Sql = Regex.Replace(Sql, "\s+ROWGUIDCOL\b", "", RegexOptions.IgnoreCase)
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+CONSTRAINT\s+(\S+)\s+(PRIMARY\s+KEY|UNIQUE)\s*(?:CLUSTERED|NONCLUSTERED)?\s*(\(.*\))\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        ' Made a unique index, a primary key here does not make its columns NOT NULL, and SQLite
        ' lets several NULLs in; SQL Server forbids NULL in a primary key and takes one NULL in a
        ' unique constraint.
        If m.Success Then Sql = "CREATE UNIQUE INDEX " & m.Groups(2).Value & " ON " & m.Groups(1).Value & " " & m.Groups(4).Value
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+\S+\s+DROP\s+CONSTRAINT\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        ' A constraint that is neither a stored foreign key nor an index is dropped silently here,
        ' where SQL Server raises an error for a constraint that does not exist.
        If m.Success Then Sql = "DROP INDEX IF EXISTS " & m.Groups(1).Value
        m = Regex.Match(Sql, "^(\s*UPDATE\s+(\S+)\s+SET\s+.*?)\s+FROM\s+\2\s+INNER\s+JOIN\s+(\S+)\s+ON\s+(.*?)(?:\s+WHERE\s+(.*))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then Sql = m.Groups(1).Value & " FROM " & m.Groups(3).Value & " WHERE (" & m.Groups(4).Value & ")" & If(m.Groups(5).Success, " AND (" & m.Groups(5).Value & ")", "")
        m = Regex.Match(Sql, "^\s*SELECT\s+(.*?)\s+INTO\s+(\S+)\s+(FROM\s+.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then Sql = "CREATE TABLE " & m.Groups(2).Value & " AS SELECT " & m.Groups(1).Value & " " & m.Groups(3).Value
        m = Regex.Match(Sql, "^\s*EXEC\s+sp_rename\s+'([^']*)'\s*,\s*'([^']*)'\s*(,\s*'COLUMN')?\s*$", RegexOptions.IgnoreCase)
        If m.Success AndAlso m.Groups(3).Success Then
            Dim dot As Integer = m.Groups(1).Value.LastIndexOf("."c)
            Sql = "ALTER TABLE " & m.Groups(1).Value.Substring(0, dot) & " RENAME COLUMN " & m.Groups(1).Value.Substring(dot + 1) & " TO [" & m.Groups(2).Value.Trim("["c, "]"c) & "]"
        ElseIf m.Success Then
            Sql = "ALTER TABLE " & m.Groups(1).Value & " RENAME TO [" & m.Groups(2).Value.Trim("["c, "]"c) & "]"
        End If
        m = Regex.Match(Sql, "^(\s*UPDATE\s+\S+\s+SET\s+)(.*?)(\s+(?:FROM|WHERE)\s+.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then Sql = m.Groups(1).Value & Regex.Replace(m.Groups(2).Value, "(?<=^|,)(\s*)(\[[^\]]*\]|\w+)\.(?=(\[[^\]]*\]|\w+)\s*=)", "$1") & m.Groups(3).Value
        m = Regex.Match(Sql, "^(\s*INSERT\s+INTO\s+\S+\s*)(\([^)]*\))", RegexOptions.IgnoreCase)
        If m.Success Then Sql = m.Groups(1).Value & Regex.Replace(m.Groups(2).Value, "(\[[^\]]*\]|\w+)\.", "") & Sql.Substring(m.Length)
        m = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+(?!CONSTRAINT\b)(.*?);?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            Dim table As String = m.Groups(1).Value
            Sql = String.Join(";" & vbLf, SplitTopLevel(m.Groups(2).Value).Select(Function(c)
                                                                                     ' SQLite adds no UNIQUE column: a unique index follows it.
                                                                                     If Not Regex.IsMatch(c, "\sUNIQUE\b", RegexOptions.IgnoreCase) Then Return "ALTER TABLE " & table & " ADD COLUMN " & c
                                                                                     Dim column As String = c.Split(" "c)(0)
                                                                                     Return "ALTER TABLE " & table & " ADD COLUMN " & Regex.Replace(c, "\s+UNIQUE\b", "", RegexOptions.IgnoreCase) & ";" & vbLf &
                                                                                            "CREATE UNIQUE INDEX [UQ_" & table.Trim("["c, "]"c) & "_" & column.Trim("["c, "]"c) & "] ON " & table & " (" & column & ")"
                                                                                 End Function).ToArray)
        End If
        Return Sql
    End Function

    ''' <summary>A list split at the commas outside parentheses and quotes.</summary>
    Private Shared Function SplitTopLevel(ByVal List As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim depth As Integer = 0, quoted As Boolean = False, start As Integer = 0
        For i As Integer = 0 To List.Length - 1
            Select Case List(i)
                Case "'"c : quoted = Not quoted
                Case "("c : If Not quoted Then depth += 1
                Case ")"c : If Not quoted Then depth -= 1
                Case ","c
                    If Not quoted AndAlso depth = 0 Then
                        parts.Add(List.Substring(start, i - start).Trim)
                        start = i + 1
                    End If
            End Select
        Next
        parts.Add(List.Substring(start).Trim)
        Return parts
    End Function

End Class
