' Part of the SQL Server stand-in (see SqlServer.vb): the catalog queries that SqlConnection.GetSchema
' sends (Databases, Tables, Columns, Indexes, IndexColumns, ForeignKeys), answered from SQLite's
' own catalog with the columns SQL Server gives.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Partial Friend Class SqlEngine

    ''' <summary>The answer to a catalog query of GetSchema; Nothing for any other SQL.</summary>
    Private Function CatalogQuery(ByVal Sql As String, ByVal Parameters As List(Of KeyValuePair(Of String, Object))) As DataTable
        Dim restriction = Function(name As String) As String
                              Dim p = Parameters.FirstOrDefault(Function(x) x.Key.Equals(name, StringComparison.OrdinalIgnoreCase))
                              Return If(p.Value Is Nothing OrElse TypeOf p.Value Is DBNull, "", p.Value.ToString)
                          End Function
        Dim table As String = restriction("@Table") & restriction("@Name")
        If Sql.Contains("sysdatabases") Then
            ' Only master and the folder's .sqlite files are listed, with dbid as their place in
            ' this list and create_date as the file's creation time; SQL Server also lists tempdb,
            ' model and msdb.
            Dim dt As DataTable = NewTable("database_name", "dbid:Int16", "create_date:DateTime")
            Dim names As New List(Of String) From {"master"}
            names.AddRange(Directory.GetFiles(m_folder, "*.sqlite").Select(Function(f) Path.GetFileNameWithoutExtension(f)).Where(Function(n) n <> "master"))
            For i As Integer = 0 To names.Count - 1
                If table = "" OrElse names(i) = table Then dt.Rows.Add(names(i), i + 1, File.GetCreationTime(FileOf(names(i))))
            Next
            Return dt
        End If
        If Sql.Contains("INFORMATION_SCHEMA.TABLES") Then
            Dim dt As DataTable = NewTable("TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE")
            For Each t As String() In Tables()
                ' TABLE_SCHEMA is always dbo here, whatever schema SQL Server would report.
                If (table = "" OrElse t(0) = table) AndAlso (restriction("@TableType") = "" OrElse t(1) = restriction("@TableType")) Then dt.Rows.Add(Database, "dbo", t(0), t(1))
            Next
            Return dt
        End If
        If Sql.Contains("sp_columns_managed") Then
            Dim dt As DataTable = NewTable("TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME", "ORDINAL_POSITION:Int32", "COLUMN_DEFAULT", "IS_NULLABLE",
                                           "DATA_TYPE", "CHARACTER_MAXIMUM_LENGTH:Int32", "NUMERIC_PRECISION:Int16", "NUMERIC_SCALE:Int32")
            For Each t As String() In Tables().Where(Function(x) table = "" OrElse x(0) = table)
                For Each c As Object() In Pragma("table_info", t(0))
                    If restriction("@Column") <> "" AndAlso c(1).ToString <> restriction("@Column") Then Continue For
                    Dim m As Match = Regex.Match(c(2).ToString, "^\s*(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\))?")
                    Dim length As Object = DBNull.Value, precision As Object = DBNull.Value, scale As Object = DBNull.Value
                    If m.Groups(2).Success Then
                        If m.Groups(1).Value.ToUpperInvariant.Contains("CHAR") OrElse m.Groups(1).Value.ToUpperInvariant.Contains("BINARY") Then
                            length = If(m.Groups(2).Value = "2147483647", -1, CInt(m.Groups(2).Value))
                        Else
                            precision = CShort(m.Groups(2).Value)
                            If m.Groups(3).Success Then scale = CInt(m.Groups(3).Value)
                        End If
                    End If
                    dt.Rows.Add(Database, "dbo", t(0), c(1), CInt(c(0)) + 1, c(4), If(CInt(c(3)) = 0 AndAlso CInt(c(5)) = 0, "YES", "NO"),
                                m.Groups(1).Value.ToLowerInvariant, length, precision, scale)
                Next
            Next
            Return dt
        End If
        If Sql.Contains("sp_indexes_managed") OrElse Sql.Contains("sp_indexcolumns_managed") Then
            Dim columns As Boolean = Sql.Contains("sp_indexcolumns_managed")
            Dim dt As DataTable = If(columns, NewTable("constraint_catalog", "constraint_schema", "constraint_name", "table_catalog", "table_schema", "table_name", "column_name", "ordinal_position:Int32", "KeyType:Byte", "index_name"),
                                              NewTable("constraint_catalog", "constraint_schema", "constraint_name", "table_catalog", "table_schema", "table_name", "index_name", "type_desc"))
            Dim name As String = If(columns, restriction("@ConstraintName"), restriction("@Name"))
            For Each t As String() In Tables().Where(Function(x) table = "" OrElse x(0) = table)
                For Each i As Object() In Pragma("index_list", t(0))
                    If name <> "" AndAlso i(1).ToString <> name Then Continue For
                    If Not columns Then
                        ' Every index is reported as NONCLUSTERED here, where SQL Server reports a
                        ' clustered index as CLUSTERED.
                        dt.Rows.Add(Database, "dbo", i(1), Database, "dbo", t(0), i(1), "NONCLUSTERED")
                        Continue For
                    End If
                    For Each c As Object() In Pragma("index_info", i(1).ToString)
                        If restriction("@Column") = "" OrElse c(2).ToString = restriction("@Column") Then dt.Rows.Add(Database, "dbo", i(1), Database, "dbo", t(0), c(2), CInt(c(0)) + 1, 56, i(1))
                    Next
                Next
            Next
            Return dt
        End If
        If Sql.Contains("INFORMATION_SCHEMA.TABLE_CONSTRAINTS") AndAlso Sql.Contains("FOREIGN KEY") Then
            Dim dt As DataTable = NewTable("CONSTRAINT_CATALOG", "CONSTRAINT_SCHEMA", "CONSTRAINT_NAME", "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "CONSTRAINT_TYPE", "IS_DEFERRABLE", "INITIALLY_DEFERRED")
            For Each t As String() In Tables().Where(Function(x) table = "" OrElse x(0) = table)
                Dim names As New List(Of String)
                For Each item As String In Definition(t(0))
                    Dim named As Match = Regex.Match(item, "^CONSTRAINT\s+(\S+)\s+FOREIGN\s+KEY", RegexOptions.IgnoreCase)
                    If named.Success Then names.Add(named.Groups(1).Value.Trim("["c, "]"c))
                Next
                ' A foreign key with no CONSTRAINT name in its table's definition gets a made-up
                ' FK_table_referencedtable_id name here, and where any of a table's keys is named,
                ' the unnamed ones are left out; SQL Server keeps a stored name for every
                ' constraint.
                If names.Count = 0 Then names = Pragma("foreign_key_list", t(0)).Where(Function(x) CInt(x(1)) = 0).Select(Function(f) "FK_" & t(0) & "_" & f(2).ToString & "_" & f(0).ToString).ToList
                For Each constraint As String In names
                    If restriction("@Name") = "" OrElse constraint = restriction("@Name") Then dt.Rows.Add(Database, "dbo", constraint, Database, "dbo", t(0), "FOREIGN KEY", "NO", "NO")
                Next
            Next
            Return dt
        End If
        Return Nothing
    End Function

    ''' <summary>A table of text columns, or of the type after a colon ("dbid:Int16").</summary>
    Private Shared Function NewTable(ByVal ParamArray Columns() As String) As DataTable
        Dim dt As New DataTable
        For Each c As String In Columns
            Dim parts() As String = c.Split(":"c)
            dt.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
        Next
        Return dt
    End Function

    ''' <summary>The database's tables and views: name, and BASE TABLE or VIEW.</summary>
    Private Function Tables() As List(Of String())
        Dim list As New List(Of String())
        For Each row As Object() In Query("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name <> '" & ProcedureTable & "' ORDER BY name")
            list.Add(New String() {row(0).ToString, If(row(1).ToString = "view", "VIEW", "BASE TABLE")})
        Next
        Return list
    End Function

    Private Function Pragma(ByVal Name As String, ByVal Argument As String) As List(Of Object())
        Return Query("PRAGMA " & Name & "(""" & Argument.Replace("""", """""") & """)")
    End Function

    Private Function Query(ByVal Sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Using cmd As New SqliteCommand(Sql, m_connection)
            Using r As SqliteDataReader = cmd.ExecuteReader()
                Do While r.Read
                    Dim values(r.FieldCount - 1) As Object
                    r.GetValues(values)
                    rows.Add(values)
                Loop
            End Using
        End Using
        Return rows
    End Function

End Class
