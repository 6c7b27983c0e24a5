' Stand-in for Microsoft's Jet text driver ("Microsoft.Jet.OLEDB.4.0", "Extended Properties=Text"),
' a Windows component that Mono's OleDb can't reach. A data provider the program gets through
' DbProviderFactories.GetFactory("JetText") under Mono, once `install` has put TextFactory in
' Mono's machine.config under that name (Mono keeps "System.Data.OleDb" for its own OleDb).
' The connection's Data Source is a folder; a table is a CSV file in it, read as the folder's
' schema.ini describes it (Format=Delimited(x) / CSVDelimited / TabDelimited, ColNameHeader,
' CharacterSet, TextDelimiter, ColN=name type).
' It answers "SELECT <columns> FROM [file]", the query the program sends, with text values.

Public Class TextFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New TextFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New TextConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New TextCommand
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New TextDataAdapter
    End Function

End Class

Public Class TextDataAdapter
    Inherits DbDataAdapter
End Class

Public Class TextConnection
    Inherits DbConnection

    Private m_strConnectionString As String = ""
    Private m_state As ConnectionState = ConnectionState.Closed

    Public Overrides Property ConnectionString As String
        Get
            Return m_strConnectionString
        End Get
        Set(ByVal value As String)
            m_strConnectionString = If(value, "")
        End Set
    End Property

    ''' <summary>The folder of the CSV files: the connection string's Data Source.</summary>
    Public Overrides ReadOnly Property DataSource As String
        Get
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = m_strConnectionString}
            Return If(builder.ContainsKey("Data Source"), builder("Data Source").ToString, "")
        End Get
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return "4.0"
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return m_state
        End Get
    End Property

    Public Overrides Sub Open()
        If Not Directory.Exists(DataSource.Replace("\", "/")) Then Throw New DirectoryNotFoundException("'" & DataSource & "' is not a valid path.")
        m_state = ConnectionState.Open
    End Sub

    Public Overrides Sub Close()
        m_state = ConnectionState.Closed
    End Sub

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Throw New NotSupportedException
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        Throw New NotSupportedException
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New TextCommand With {.Connection = Me}
    End Function

    ''' <summary>A CSV file of the folder as a table of text columns, as schema.ini describes it.</summary>
    Friend Function ReadTable(ByVal FileName As String) As DataTable
        Dim folder As String = DataSource.Replace("\", "/")
        Dim file As String = Path.Combine(folder, FileName)
        If Not IO.File.Exists(file) Then Throw New FileNotFoundException("The table '" & FileName & "' does not exist.", file)
        Dim settings As Dictionary(Of String, String) = SchemaSection(folder, FileName)
        Dim setting = Function(key As String, fallback As String) If(settings.ContainsKey(key), settings(key), fallback)

        Dim format As String = setting("Format", "CSVDelimited")
        Dim delimiter As String = ","
        If format.StartsWith("Delimited(", StringComparison.OrdinalIgnoreCase) Then delimiter = format.Substring(10, format.Length - 11)
        If format.Equals("TabDelimited", StringComparison.OrdinalIgnoreCase) Then delimiter = vbTab
        Dim qualifier As String = setting("TextDelimiter", """")
        ' Any CharacterSet other than ANSI is read as UTF-8 here, while the Jet driver also
        ' honours OEM and code page numbers.
        Dim encoding As Encoding = If(setting("CharacterSet", "ANSI").ToUpperInvariant = "ANSI", Encoding.GetEncoding(1252), Encoding.UTF8)

        Dim rows As New List(Of String())
        Dim record As String = Nothing
        For Each line As String In IO.File.ReadAllLines(file, encoding)
            record = If(record Is Nothing, line, record & vbCrLf & line)
            ' A value inside qualifiers may hold line breaks: the record goes on while one is open.
            If qualifier <> "" AndAlso (record.Length - record.Replace(qualifier, "").Length) Mod 2 = 1 Then Continue For
            If record.Trim <> "" Then rows.Add(SplitLine(record, delimiter, qualifier))
            record = Nothing
        Next
        Dim names As New List(Of String)
        If setting("ColNameHeader", "True").ToUpperInvariant = "TRUE" AndAlso rows.Count > 0 Then
            names.AddRange(rows(0))
            rows.RemoveAt(0)
        End If
        ' ColN=name type in schema.ini names the columns in place of the header.
        For n As Integer = 1 To 255
            If Not settings.ContainsKey("Col" & n) Then Exit For
            Dim definition As String = settings("Col" & n).Trim
            Dim name As String = If(definition.StartsWith(""""), definition.Substring(1, definition.IndexOf(""""c, 1) - 1), definition.Split(" "c)(0))
            If n <= names.Count Then names(n - 1) = name Else names.Add(name)
        Next

        Dim table As New DataTable(FileName)
        For Each name As String In names
            ' Every column is String here, whatever type a ColN line declares; the Jet driver
            ' gives typed columns from ColN or from the rows it scans.
            table.Columns.Add(name.Trim, GetType(String))
        Next
        For Each fields As String() In rows
            For k As Integer = table.Columns.Count To fields.Length - 1
                table.Columns.Add("F" & (k + 1), GetType(String))
            Next
            table.Rows.Add(fields.Select(Function(f) If(f = "", CObj(DBNull.Value), f)).ToArray)
        Next
        Return table
    End Function

    ''' <summary>The key=value lines of the [FileName] section of the folder's schema.ini.</summary>
    Private Function SchemaSection(ByVal Folder As String, ByVal FileName As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim ini As String = Path.Combine(Folder, "schema.ini")
        If Not IO.File.Exists(ini) Then Return result
        Dim inSection As Boolean = False
        For Each line As String In IO.File.ReadAllLines(ini, Encoding.GetEncoding(1252))
            Dim t As String = line.Trim
            If t.StartsWith("[") Then
                inSection = t.Trim("["c, "]"c).Equals(FileName, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso t.Contains("=") Then
                result(t.Substring(0, t.IndexOf("=")).Trim) = t.Substring(t.IndexOf("=") + 1).Trim
            End If
        Next
        Return result
    End Function

    ''' <summary>The fields of a line; a field inside qualifiers may hold the delimiter and doubled qualifiers.</summary>
    Private Function SplitLine(ByVal Line As String, ByVal Delimiter As String, ByVal Qualifier As String) As String()
        Dim fields As New List(Of String)
        Dim field As New StringBuilder
        Dim quoted As Boolean = False
        Dim i As Integer = 0
        While i < Line.Length
            Dim c As String = Line(i)
            If Qualifier <> "" AndAlso c = Qualifier Then
                If quoted AndAlso i + 1 < Line.Length AndAlso Line(i + 1) = Qualifier Then
                    field.Append(c)
                    i += 1
                Else
                    quoted = Not quoted
                End If
            ElseIf Not quoted AndAlso c = Delimiter Then
                fields.Add(field.ToString)
                field.Clear()
            Else
                field.Append(c)
            End If
            i += 1
        End While
        fields.Add(field.ToString)
        Return fields.ToArray
    End Function

End Class

Public Class TextCommand
    Inherits DbCommand

    Private m_connection As TextConnection

    Public Overrides Property CommandText As String
    Public Overrides Property CommandTimeout As Integer
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return m_connection
        End Get
        Set(ByVal value As DbConnection)
            m_connection = CType(value, TextConnection)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            ' Parameters is Nothing here, so code that adds parameters fails; OleDbCommand always
            ' has a collection.
            Return Nothing
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction

    Public Overrides Sub Cancel()
    End Sub

    Public Overrides Sub Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        ' No parameter can be made here, unlike OleDb, which creates an OleDbParameter.
        Throw New NotSupportedException
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        ' Every statement that writes is refused here, while the Jet text driver takes an INSERT
        ' into a text file.
        Throw New NotSupportedException("The text driver only reads.")
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Dim table As DataTable = Query()
        Return If(table.Rows.Count > 0 AndAlso table.Columns.Count > 0, table.Rows(0)(0), Nothing)
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        ' The behavior argument is ignored here, so CommandBehavior.CloseConnection leaves the
        ' connection open, unlike OleDb.
        Return Query().CreateDataReader()
    End Function

    ''' <summary>SELECT * or a list of [file].[column] FROM [file]: the file's rows with those columns.</summary>
    Private Function Query() As DataTable
        ' Only a column list FROM one file is understood; a WHERE, ORDER BY or join, which Jet's
        ' SQL allows, makes the query fail here.
        Dim match As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(CommandText, _
            "^\s*SELECT\s+(?<cols>.+?)\s+FROM\s+\[?(?<file>[^\]]+?)\]?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
        If Not match.Success Then Throw New NotSupportedException("The text driver does not take: " & CommandText)
        Dim table As DataTable = m_connection.ReadTable(match.Groups("file").Value.Trim)
        Dim columns As New List(Of String)
        For Each part As String In Text.RegularExpressions.Regex.Split(match.Groups("cols").Value, ",(?![^\[]*\])")
            Dim name As String = part.Trim
            If name.Contains("].") Then name = name.Substring(name.LastIndexOf("].") + 2)
            name = name.Trim("["c, "]"c)
            If name = "*" Then
                columns.AddRange(table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            ElseIf table.Columns.Contains(name) Then
                columns.Add(name)
            Else
                Throw New ArgumentException("No column '" & name & "' in " & table.TableName & ".")
            End If
        Next
        Return table.DefaultView.ToTable(table.TableName, False, columns.ToArray)
    End Function

End Class
