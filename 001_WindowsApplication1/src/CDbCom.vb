Imports System.Data.SqlClient

''' <summary>
''' Provider-neutral data-access helper for the program's SQL Server, Access, CSV and in-memory
''' stores. Most public methods take three things: a provider number (2 and 5 select SQL Server, 1
''' Access, 6 in-memory, 7 CSV, as mapped by GetDbProvider_from_Nr), a factory invariant name and a
''' connection string. They join their ArrayList arguments into SQL text through
''' CString.ArrayList_to_String and run it through DirectCommand, FillDataTable or OneResult. Errors
''' are mostly shown in a MessageBox and swallowed, so callers get a default result instead: 0, the
''' text error, an empty table or False.
''' </summary>
Class CDbCom

    ''' <summary>
    ''' Shared settings for the whole process. CopyTable and BuildNewTableEnvironment read
    ''' g_Providernummer, g_ProviderSystemName and g_ConnectionString instead of their own
    ''' parameters, so these must be set before either of them runs.
    ''' </summary>
    Public Shared g_Path As String
    Public Shared g_ConnectionString As String
    Public Shared g_ProviderSystemName As String
    Public Shared g_Database As String
    Public Shared g_Current_User As String
    Public Shared g_Server As String
    ''' <summary>
    ''' Uses the numbering of GetDbProvider_from_Nr. The SQL-building methods switch on this number,
    ''' and 2 and 5 select their SQL Server paths.
    ''' </summary>
    Public Shared g_Providernummer As Integer

    ''' <summary>
    ''' Per-call ADO.NET objects. ProviderInitalize creates the factory, connection, command and
    ''' adapter, and ObjectMemoryClean disposes and clears the last three. They are valid only
    ''' between those two calls. That is why many methods run nested work on a new CDbCom instead of
    ''' on Me, which keeps the caller's set intact.
    ''' </summary>
    Private m_provider As System.Data.Common.DbProviderFactory
    Private m_conn As System.Data.Common.DbConnection
    Private m_da As System.Data.Common.DbDataAdapter
    Private m_cmd As System.Data.Common.DbCommand
    ''' <summary>
    ''' Set only by FillDataReader and handed to the caller, who must close it. ObjectMemoryClean
    ''' does not touch it.
    ''' </summary>
    Private m_dr As System.Data.Common.DbDataReader
    Private m_ds As New DataSet
    ''' <summary>
    ''' Returned by SelectWhere, which stores FillDataTable's result here; for an unsupported
    ''' provider SelectWhere returns whatever table this field already holds. The Fill methods
    ''' declare locals with these same names, and those locals hide the fields inside them.
    ''' </summary>
    Private m_dt As New DataTable
    Private m_disposed As Boolean = False

#Region "Public Enumerations"
    ''' <summary>
    ''' The values match the ConstraintTypeNr cases of the database CreateIndex: 1 adds PRIMARY KEY,
    ''' 2 adds UNIQUE and 3 adds FOREIGN KEY.
    ''' </summary>
    Public Enum eIndexType
        PrimaryKey = 1
        Unique = 2
        ForeignKey = 3
    End Enum

    ''' <summary>
    ''' CreateIndex turns these into ON DELETE and ON UPDATE rules: 1 gives CASCADE, 2 NO ACTION, 3
    ''' SET DEFAULT followed by the caller's default text, and 4 SET NULL. Any other value also
    ''' becomes SET NULL.
    ''' </summary>
    Public Enum eFKConstraint
        Cascade = 1
        NoAction = 2
        SetDefault = 3
        SetNull = 4
    End Enum

    ''' <summary>
    ''' GetAggregateValue maps each member to the SQL aggregate of the same name.
    ''' </summary>
    Public Enum eAggregateType
        Max = 1
        Min = 2
        Count = 3
        AVG = 4
    End Enum
#End Region

#Region "Public class for CommandObject"

#Region "CommandObject - class"
    Public Class CommandObject
        ''' <summary>
        ''' Command timeout in seconds, which is the unit of DbCommand.CommandTimeout. The query and
        ''' command methods of this class apply it, and so does the asynchronous SqlCommand. Because
        ''' it is Shared, a change affects every later call in the process.
        ''' </summary>
        Public Shared Timeout As Integer = 300
    End Class

    Public Class BulkCopyObject
        ''' <summary>
        ''' Number of seconds given to SqlBulkCopy.BulkCopyTimeout in BulkCopyColumns. It is Shared,
        ''' like CommandObject.Timeout.
        ''' </summary>
        Public Shared Timeout As Integer = 2000
    End Class

#End Region

#End Region

    ''' <summary>
    ''' Turns a provider number into the provider name that Build_ConnString switches on. 6 and 7
    ''' give the pseudo-names Memory and CSV_TextFile rather than OLE DB provider names. An unknown
    ''' number shows an error box and returns the text Error. If that text is passed on,
    ''' Build_ConnString answers with its own no-connection-string message and an empty string.
    ''' </summary>
    Public Function GetDbProvider_from_Nr(ByVal ProviderNr As Integer) As String
        Select Case ProviderNr
            Case 1
                GetDbProvider_from_Nr = "Microsoft.Jet.OLEDB.4.0"
            Case 9
                GetDbProvider_from_Nr = "SQLOLEDB.1"
            Case 3
                GetDbProvider_from_Nr = "MSIDXS.1"
            Case 4
                GetDbProvider_from_Nr = "MSDAORA.1"
            ' 2 and 5 share the same provider, and throughout the class this pair selects the SQL
            ' Server branches.
            Case 2, 5
                GetDbProvider_from_Nr = "SQLNCLI"
            Case 6
                GetDbProvider_from_Nr = "Memory"
            Case 7
                GetDbProvider_from_Nr = "CSV_TextFile"
            Case Else
                MessageBox.Show("Provider ungültig!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                GetDbProvider_from_Nr = "Error"
        End Select
    End Function

    ''' <summary>
    ''' Builds a connection string by plain concatenation, keyed on a name from
    ''' GetDbProvider_from_Nr. The SQLNCLI form carries no Provider= key, so it fits SqlClient,
    ''' which GetProviderSystemname pairs with numbers 2 and 5. The Jet and SQLOLEDB forms include
    ''' Provider= for OleDb. Example: SQLNCLI with data source S, user U, password P and database D
    ''' gives Data Source=S;Initial Catalog=D;User ID=U;Password=P; and its trailing semicolon lets
    ''' the asynchronous DirectCommand append Async=true; directly.
    ''' </summary>
    Public Function Build_ConnString(ByVal Provider As String, ByVal DataSource As String, _
                         Optional ByVal User As String = "", Optional ByVal _
                         Password As String = "", _
                         Optional ByVal DatenbankName As String = "") As String

        Select Case Provider
            Case "Microsoft.Jet.OLEDB.4.0"
                Build_ConnString = "Provider=" & Provider & ";Data Source=" & DataSource & ";" & _
                                     "User ID=" & User & ";Password=" & Password & ";"
            Case "SQLOLEDB.1"
                Build_ConnString = "Provider=" & Provider & ";Data Source=" & DataSource & ";Initial Catalog=" & _
                                             DatenbankName & ";User ID=" & User & ";Password=" & Password & ";"
            Case "SQLNCLI"
                Build_ConnString = "Data Source=" & DataSource & ";Initial Catalog=" & _
                                             DatenbankName & ";User ID=" & User & ";Password=" & Password & ";"
            ' Provider 6 works on DataTables in memory (see the in-memory CreateTable and
            ' AddColumns overloads), so no connection string is built.
            Case "Memory"
                'Für die Datenbank Buffering_DB
                Build_ConnString = ""
            ' Text files are opened through the Jet engine with Extended Properties=Text, under
            ' which each file in the Data Source folder is read as a table. SelectWhere and
            ' BulkCopyColumns accept provider 7 for this.
            Case "CSV_TextFile"
                Build_ConnString = "Provider=Microsoft.Jet.OLEDB.4.0 " & _
                            ";Data Source=" & DataSource & ";" & _
                            "Extended Properties=Text;" 'Data Source muss der Path sein

            Case Else
                Dim Msg As String = ""
                Msg = "The program can't find a connectionstring for " & Provider & "."
                MessageBox.Show(Msg, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Build_ConnString = ""

        End Select

    End Function

    ''' <summary>
    ''' Turns a provider number into the invariant name that ProviderInitalize hands to
    ''' DbProviderFactories.GetFactory. 1, 7 and 9 go through System.Data.OleDb, and 2 and 5 through
    ''' System.Data.SqlClient. 3 and 4 show a message, 6 gives none, and all three return an empty
    ''' string; that empty string makes GetFactory throw inside ProviderInitalize.
    ''' </summary>
    Public Function GetProviderSystemname(ByVal Providernr As Integer) As String
        Select Case Providernr
            Case 1
                GetProviderSystemname = "System.Data.OleDb"
            ' 9 reaches SQL Server through OleDb and the SQLOLEDB provider, unlike 2 and 5, which
            ' use the managed SqlClient.
            Case 9
                GetProviderSystemname = "System.Data.OleDb"
            Case 3
                MessageBox.Show("Provider ungültig!")
                GetProviderSystemname = ""
            Case 4
                MessageBox.Show("Provider ungültig!")
                GetProviderSystemname = ""
            Case 2, 5
                GetProviderSystemname = "System.Data.SqlClient"
            ' 6 returns an empty string without a message. The in-memory overloads for provider 6
            ' never call ProviderInitalize.
            Case 6
                GetProviderSystemname = ""
            Case 7
                GetProviderSystemname = "System.Data.OleDb"
                ' Mono keeps this name for its own OleDb, which has no Jet: the Jet text driver's
                ' stand-in (stubs/JetText) stands under its own name there.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then GetProviderSystemname = "JetText"
            Case Else
                MessageBox.Show("Provider ungültig!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                GetProviderSystemname = ""
        End Select

    End Function

    ''' <summary>
    ''' Creates a fresh factory, connection, command and adapter in the instance fields. Every
    ''' method that works through these fields calls this first and ObjectMemoryClean at the end;
    ''' calling it again without cleanup simply replaces the fields. GetFactory throws
    ''' ArgumentException for a name that is empty or not registered with DbProviderFactories. That
    ''' error is shown and rethrown, which makes it the one setup failure that reaches callers of
    ''' DirectCommand and the Fill methods instead of becoming a default result.
    ''' </summary>
    Private Sub ProviderInitalize(ByVal ProviderSystemname As String)
        Try
            m_provider = System.Data.Common.DbProviderFactories.GetFactory(ProviderSystemname)
            m_conn = m_provider.CreateConnection()
            m_cmd = m_provider.CreateCommand()
            m_da = m_provider.CreateDataAdapter()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Throw keeps the original stack trace. Without it the caller would continue with
            ' Nothing in m_conn and fail later with a less telling NullReferenceException.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Disposes and clears the adapter, command and connection. Precondition: all three are set,
    ''' meaning ProviderInitalize has run since the last cleanup. m_provider and m_dr are left as
    ''' they are.
    ''' </summary>
    Private Sub ObjectMemoryClean()
        m_da.Dispose()
        m_da = Nothing

        m_cmd.Dispose()
        m_cmd = Nothing

        m_conn.Dispose()
        m_conn = Nothing
    End Sub

#Region "FillDataTable-subs and functions"
    ''' <summary>
    ''' Runs a query into a table named tab1 inside a temporary DataSet and returns that table. The
    ''' connection is opened explicitly, so Fill leaves it open and the Finally block closes it. On
    ''' failure the error is shown and swallowed. If opening failed, tab1 was never added and the
    ''' result is Nothing; if Fill failed, the partly filled tab1 is returned.
    ''' </summary>
    Public Function FillDataTable_mit_dataset(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As System.Data.DataTable

        'Alternative
        'FillDataTable or by using 2 datasets

        Dim m_ds As New DataSet
        ' These locals hide the instance fields m_ds and m_dt for the rest of the method.
        Dim m_dt As New DataTable

        ProviderInitalize(ProviderSystemname)

        m_conn.ConnectionString = Constr
        m_cmd.Connection = m_conn
        m_cmd.CommandText = sql_str
        m_cmd.CommandTimeout = CommandObject.Timeout
        m_da.SelectCommand = m_cmd

        Try
            m_conn.Open()

            m_ds.Tables.Add("tab1")

            m_ds.EnforceConstraints = False

            ' BeginLoadData suspends notifications, index maintenance and constraint checks while
            ' Fill adds rows. EndLoadData restores them, and that is where a constraint violation
            ' among the loaded rows would surface.
            m_ds.Tables("tab1").BeginLoadData()

            m_da.Fill(m_ds.Tables("tab1"))

            m_ds.Tables("tab1").EndLoadData()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' This runs on success and on failure alike. ObjectMemoryClean then frees the per-call
            ' objects, so the instance is ready for its next call.
            m_conn.Close()
            ObjectMemoryClean()
            '
            '******************************************************************
            '* Die Funktion wird geschlossen
            '* Garbage Collector kann die dataset-objecte freigeben.
            '******************************************************************
            '
        End Try

        ' The table object is taken out before the DataSet is disposed, and it is what the caller
        ' receives.
        m_dt = m_ds.Tables("tab1")
        m_ds.Dispose()
        m_ds = Nothing

        Return m_dt

    End Function

    ''' <summary>
    ''' Fills a new DataTable directly with the adapter and never opens the connection itself,
    ''' because DbDataAdapter.Fill opens a closed connection and closes it again when done.
    ''' SelectWhere and ExecuteProcedureQuery read through here. On error the box is shown and the
    ''' table comes back with whatever rows arrived, so an empty table can mean either no rows or a
    ''' failed query.
    ''' </summary>
    Public Function FillDataTable(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As System.Data.DataTable

        '3-Schichten-Methode
        'Immer geeignet für MS SQL-Datenerhalt

        Dim m_ds As New DataSet
        Dim m_dt As New DataTable

        ProviderInitalize(ProviderSystemname)

        m_conn.ConnectionString = Constr
        m_cmd.Connection = m_conn
        m_cmd.CommandText = sql_str
        m_cmd.CommandTimeout = CommandObject.Timeout
        m_da.SelectCommand = m_cmd

        Try
            m_dt.Clear()

            m_dt.BeginLoadData()

            ' Fill(DataTable) loads only the first result set of the command; any further result
            ' sets are ignored.
            m_da.Fill(m_dt)

            m_dt.EndLoadData()

        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            m_conn.Close()
            ObjectMemoryClean()
            '
            '******************************************************************
            '* Die Funktion wird geschlossen
            '* Garbage Collector kann die dataset-objecte freigeben.
            '******************************************************************
            '
        End Try

        FillDataTable = m_dt

    End Function

    ''' <summary>
    ''' Fills a DataTable through SqlClient objects created here, whatever invariant name is passed,
    ''' so Constr must be a SqlClient connection string. ProviderInitalize still runs with the given
    ''' name, which must therefore resolve, and its field objects are what ObjectMemoryClean
    ''' disposes at the end. Fill opens and closes the local connection itself.
    ''' </summary>
    Public Function FillDataTable_DirektInDataTable_mitSQLObj(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As System.Data.DataTable

        ' Mit DataAdapter FILL und dann evtl. mit pk Spalte setzen
        ' DB für das Anwendungsfenser bereit stellen

        '1 Schicht Methode
        'Funktioniert immer bei Tabellen mit PK
        'Dabei ist es egal ob es sich um reine PK Tabellen handelt oder mit anderen FK gemischte PKs.
        'Bei Views kann ein Fehler auftreten außer man setzt einen Primärschlüssel.
        'Aber bei VIEWS sollte der Primärschlüssel nicht gesetzt werden, 
        'weil hier die Originaltabelle verändert werden soll und nicht der View.

        'Direkt Füllen mit Datatable

        Dim m_ds As New DataSet
        Dim m_dt As New DataTable
        ' These SqlClient locals hide the fields of the same names. The Finally block's Close
        ' therefore works on the local connection, while ObjectMemoryClean works on the fields.
        Dim m_conn As System.Data.SqlClient.SqlConnection
        Dim m_cmd As System.Data.SqlClient.SqlCommand
        Dim m_da As System.Data.SqlClient.SqlDataAdapter

        ProviderInitalize(ProviderSystemname)

        m_conn = New System.Data.SqlClient.SqlConnection()
        m_cmd = New System.Data.SqlClient.SqlCommand()
        m_da = New System.Data.SqlClient.SqlDataAdapter()

        m_conn.ConnectionString = Constr
        m_cmd.Connection = m_conn
        m_cmd.CommandText = sql_str
        m_cmd.CommandTimeout = CommandObject.Timeout
        m_da.SelectCommand = m_cmd

        Try
            m_da.Fill(m_dt)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            m_conn.Close()
            ObjectMemoryClean()
            '
            '******************************************************************
            '* Die Funktion wird geschlossen
            '* Garbage Collector kann die dataset-objecte freigeben.
            '******************************************************************
            '
        End Try

        Return m_dt

    End Function

    ''' <summary>
    ''' Fills a new DataSet with one table per result set the query returns; Fill names them Table,
    ''' Table1 and so on. MissingSchemaAction.AddWithKey makes Fill also load key information, so
    ''' the tables arrive with PrimaryKey and unique constraints and support Rows.Find. Setup errors
    ''' and query errors are shown and swallowed, and the DataSet then comes back empty or partly
    ''' filled.
    ''' </summary>
    Public Function FillDataSet(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As System.Data.DataSet

        'Alternative
        'FillDataTable or by using 2 datasets

        Dim m_ds As New DataSet

        ProviderInitalize(ProviderSystemname)

        Try
            m_conn.ConnectionString = Constr
            m_cmd.Connection = m_conn
            m_cmd.CommandText = sql_str
            m_cmd.CommandTimeout = CommandObject.Timeout
            m_da.SelectCommand = m_cmd
            m_da.MissingSchemaAction = System.Data.MissingSchemaAction.AddWithKey
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Try
            m_conn.Open()
            m_da.Fill(m_ds)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            m_conn.Close()
            ObjectMemoryClean()
        End Try

        FillDataSet = m_ds

    End Function

    ''' <summary>
    ''' Returns an open DbDataReader that the caller must read to the end and close.
    ''' CommandBehavior.CloseConnection closes the connection when the reader is closed, so this
    ''' method neither closes the connection nor runs ObjectMemoryClean; disposing the command or
    ''' connection now would cut the reader off. On failure the error is shown, the connection is
    ''' closed, and the m_dr field is returned as it was, which is Nothing on a fresh instance.
    ''' </summary>
    Public Function FillDataReader(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As System.Data.Common.DbDataReader

        'Conn und Cmd und DataReader verwenden
        'Bei kleineren Datenmengen sehr effektive Methode,
        'da der Garbage Collector die Objekte sofort löschen kann.
        'Und von der Datenbank auch sofort die Kommunikationsleitungen freigegeben werden.
        'VSTHEDR.chm 

        'NICHT MEINE LÖSUNG . NUR EIN BEISPIEL FÜR DEN DATAREADER 2007_12_06

        ProviderInitalize(ProviderSystemname)

        m_conn.ConnectionString = Constr
        m_cmd.Connection = m_conn
        m_cmd.CommandText = sql_str
        m_cmd.CommandTimeout = CommandObject.Timeout
        m_da.SelectCommand = m_cmd

        Try
            m_conn.Open()
            'hier wird der einzige Datareader verwendet
            m_dr = m_cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            m_conn.Close()
        Finally
            '
            '******************************************************************
            '* Der Connection-Pool wird hier nicht geschlossen
            '******************************************************************
            '
        End Try

        FillDataReader = m_dr

    End Function

#End Region

    ''' <summary>
    ''' Runs one statement with ExecuteNonQuery and returns its count as a Double; nearly every DDL
    ''' and DML method below goes through here. ExecuteNonQuery gives the number of affected rows
    ''' for INSERT, UPDATE and DELETE, and -1 for statements without a row count such as CREATE or
    ''' DROP. This method returns 0 when opening or executing throws, because that error is
    ''' swallowed. Example: a successful DROP TABLE gives -1, a failed one gives 0, and an UPDATE
    ''' changing 3 rows gives 3.
    ''' </summary>
    Public Function DirectCommand(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As Double

        'Anwendungbeispiel.
        '*******************************
        'Wird z.B. verwendet um temporäre Session-Tables zu löschen.

        Dim rowsaffected As Double = 0.0

        ProviderInitalize(ProviderSystemname)

        Try
            m_conn.ConnectionString = Constr
            m_cmd.Connection = m_conn
            m_cmd.CommandText = sql_str
            m_cmd.CommandTimeout = CommandObject.Timeout
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Try
            m_conn.Open()
            ' rowsaffected keeps its 0.0 if Open or ExecuteNonQuery throws, and callers that test
            ' for -1 then report failure.
            rowsaffected = m_cmd.ExecuteNonQuery()

        Catch ex As Exception
            '-1 bedeutet, dass alle Befehle erfolgreich durchlaufen sind.
        Finally
            m_conn.Close()
            ObjectMemoryClean()
            '
            '******************************************************************
            '* Die Funktion wird geschlossen
            '* Garbage Collector kann die cmd-object freigeben.
            '******************************************************************
            '
        End Try

        DirectCommand = rowsaffected

    End Function

    ''' <summary>
    ''' Asynchronous variant for SqlClient provider numbers 2 and 5. It opens a new SqlConnection,
    ''' starts the statement with BeginExecuteNonQuery and returns the IAsyncResult at once;
    ''' AsyncCommandCompleted later ends the call, closes the connection and disposes the command.
    ''' Other provider numbers only show a message. With Asynchronous_Processing False it runs the
    ''' synchronous overload instead, drops the row count and returns Nothing. It also returns
    ''' Nothing whenever the asynchronous start fails.
    ''' </summary>
    Public Function DirectCommand(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                                    ByVal Constr As String, ByVal sql_str As String, _
                                                    Optional ByVal Asynchronous_Processing As Boolean = True) As IAsyncResult

        'MSDN-Library
        'Run a Transact-SQL statement against a connection
        'http://msdn2.microsoft.com/en-us/library/kb9xkut0(VS.80).aspx


        'Options in System.Data.SQLClient
        'BeginExecuteNonQuery
        'BeginExecuteReader


        Dim result As System.IAsyncResult = Nothing


        If Asynchronous_Processing = True Then
            Select Case ProviderNr
                Case 2, 5
                    Dim m_conn As System.Data.SqlClient.SqlConnection
                    Dim m_cmd As System.Data.SqlClient.SqlCommand
                    m_conn = New System.Data.SqlClient.SqlConnection()
                    m_cmd = New System.Data.SqlClient.SqlCommand()

                    'Note :
                    'Asynchronous processing is not supported on System.Data.OleDb, 
                    'so you cannot use the BeginExecuteNonQuery and EndExecuteNonQuery methods on any OleDbConnections. Attempting to do so will result in an InvalidOperationException.

                    Try
                        ' Async=true is appended without a separator, so Constr has to end with a
                        ' semicolon, as Build_ConnString's strings do. SqlClient reads Async as
                        ' its asynchronous-processing keyword for the Begin/End command methods.
                        m_conn.ConnectionString = Constr & "Async=true;"
                        m_cmd.Connection = m_conn
                        m_cmd.CommandText = sql_str
                        m_cmd.CommandTimeout = CommandObject.Timeout

                    Catch ex As Exception
                        MessageBox.Show(ex.ToString)
                    End Try

                    Try
                        m_conn.Open()
                        ' The command itself travels as AsyncState, which is the only way the
                        ' callback reaches it and its connection, since both are locals of this
                        ' method.
                        result = m_cmd.BeginExecuteNonQuery(AddressOf AsyncCommandCompleted, m_cmd)
                    Catch ex As Exception
                        MessageBox.Show(ex.ToString)
                        m_conn.Close()
                    End Try
                Case Else
                    MessageBox.Show("Asynchronous processing is not able for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        Else
            ' The synchronous overload initializes and cleans this instance's fields itself, so
            ' m_conn is Nothing again afterwards.
            DirectCommand(ProviderSystemname, Constr, sql_str)

        End If

        ' This reads the instance field, not the Case-local connection, so the running
        ' asynchronous statement is not disturbed. The field is set only when an earlier call on
        ' this instance, such as FillDataReader, left objects behind.
        If m_conn IsNot Nothing Then ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann die cmd und conn-object freigeben.
        '* Siehe auch BeginExecuteReader,...
        '******************************************************************
        '

        Return result

    End Function

    ''' <summary>
    ''' Completion callback, Shared because it needs no instance state. EndExecuteNonQuery collects
    ''' the outcome, and both the row count and any exception are discarded. The Finally block
    ''' closes the connection and disposes the command even when the statement failed. It runs on a
    ''' thread-pool thread, so UI controls must not be touched from here.
    ''' </summary>
    Private Shared Sub AsyncCommandCompleted(ByVal ar As IAsyncResult)
        Dim cmd As System.Data.SqlClient.SqlCommand = DirectCast(ar.AsyncState, System.Data.SqlClient.SqlCommand)
        Try
            cmd.EndExecuteNonQuery(ar)
        Catch ex As Exception
        Finally
            cmd.Connection.Close()
            cmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as text through ExecuteScalar; GetAggregateValue
    ''' and ExecuteProcedureOneResult read through it. Any failure during open or execution yields
    ''' the literal text error, which callers must compare against. An empty result set makes
    ''' ExecuteScalar return Nothing, and CStr passes that on as a Nothing string. A NULL value
    ''' comes back as DBNull, which CStr cannot convert, so that case also yields error.
    ''' </summary>
    Public Function OneResult(ByVal ProviderSystemname As String, ByVal Constr As String, ByVal sql_str As String) As String

        'Anwendungbeispiel.
        '*******************************
        'Wird z.B. verwendet um rowcount - Anzahl zu bestimmen
        'Compute-Abfragen ( eine Spalte, eine Zeile )
        'sp_executesql @statement = N' SELECT Max(Pnum) as Maxpnum FROM Pendulum '

        ProviderInitalize(ProviderSystemname)

        Dim overview As String

        Try
            m_conn.ConnectionString = Constr
            m_cmd.Connection = m_conn
            m_cmd.CommandText = sql_str
            m_cmd.CommandTimeout = CommandObject.Timeout
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Try
            m_conn.Open()
            overview = CStr(m_cmd.ExecuteScalar())
        Catch ex As Exception
            overview = "error"
        End Try

        ' Close and cleanup sit after the Try rather than in a Finally. They are still reached
        ' because the Catch above takes every exception.
        m_conn.Close()
        ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann die cmd-object freigeben.
        '******************************************************************
        '

        OneResult = overview

    End Function

    ''' <summary>
    ''' Renames a SQL Server table with sp_rename for provider numbers 2 and 5, and returns True
    ''' only when DirectCommand reports -1. The old name is the code-1 text of TableOld and the new
    ''' name is item 0 of TableNew. Both pass through ApostropheReplace because they end up inside
    ''' quoted literals. Any other provider shows a message, intResult stays 0 and the result is
    ''' False.
    ''' </summary>
    Public Function RenameTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TableOld As System.Collections.ArrayList, _
                                                ByVal TableNew As System.Collections.ArrayList) As Boolean


        'MS Access: Table(s) can't be renamed

        Dim DBCom_Modul As New CDbCom()
        Dim intResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString
        RenameTable = False

        Dim sTable As String
        Dim sTableNew As String
        Select Case ProviderNr
            Case 2, 5
                'USP_RENAME_TABLE
                'Logic, was passiert bei Rename einer Tabelle im System:
                'I. MS SQL
                'Constraints und Indexnamen bleiben gleich. Index werden jedoch auf die neue Tabelle umgebogen. 
                'Die defaults und Constraints werden gemäß des Orginalnamens der Tabelle umbenannt.

                'Microsoft.SqlServer.Management.Smo 
                'hat weitere Renamefunktion, die umbenennen in anderes Datenobject usw.

                sTable = String_Modul.ArrayList_to_String(ProviderNr, TableOld, 1, ",", "[", "]")
                ' Item 0 is used without bracket formatting. This matters because sp_rename takes
                ' its second argument as the literal new name, so brackets would become part of
                ' it.
                sTableNew = TableNew.Item(0).ToString
                sTable = String_Modul.ApostropheReplace(sTable)
                sTableNew = String_Modul.ApostropheReplace(sTableNew)

                sql_str = "EXEC sp_rename '" & sTable & "','" & sTableNew & "'"
                intResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))


            Case Else
                MessageBox.Show("No renamecommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select

        ' -1 is ExecuteNonQuery's value for a statement without a row count, while the 0 of a
        ' swallowed failure leaves the result False.
        If intResult = -1 Then
            RenameTable = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Renames a column with sp_rename and the COLUMN object type for provider numbers 2 and 5,
    ''' returning True only on -1. The old column is the code-4 text of ColumnOld and the new name
    ''' is item 1 of ColumnNew, so that list is read from index 1. sp_rename needs the column given
    ''' together with its table. The statement here is built from sCol and sNewCol only; the
    ''' formatted sTable is not placed in it.
    ''' </summary>
    Public Function RenameColumn(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
                                        ByVal ColumnOld As System.Collections.ArrayList, _
                                        ByVal ColumnNew As System.Collections.ArrayList) As Boolean

        ' http://msdn.microsoft.com/library/
        'Exec sp_RenameWithRefresh UserTable, column_New, Column
        'Select from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = 'UserTable'

        Dim DBCom_Modul As New CDbCom()
        Dim intResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString()
        RenameColumn = False

        Dim sCol As String
        Dim sNewCol As String
        Select Case ProviderNr
            Case 2, 5

                Dim sTable As String
                sTable = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
                sCol = String_Modul.ArrayList_to_String(ProviderNr, ColumnOld, 4, ",", "[", "]")
                ' Left unformatted for the same reason as the new table name in RenameTable:
                ' sp_rename stores its second argument literally.
                sNewCol = ColumnNew(1).ToString
                sCol = String_Modul.ApostropheReplace(sCol)
                sNewCol = String_Modul.ApostropheReplace(sNewCol)

                sql_str = "EXEC sp_rename '" & sCol & "','" & sNewCol & "', 'COLUMN'"

                intResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No renamecommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If intResult = -1 Then
            RenameColumn = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' In-memory rename for provider 6 tables. Item 1 of ColumnOld names the existing DataTable
    ''' column and item 1 of ColumnNew the new name; ProviderNr and Table are not consulted. The
    ''' given table is changed in place and returned. An unknown column makes Columns.Item return
    ''' Nothing, so the assignment throws; a name already used by another column raises
    ''' DuplicateNameException. Both cases show the rename message and leave the table unchanged.
    ''' </summary>
    Public Function RenameColumn(ByVal ProviderNr As Integer, ByVal DT_Table As DataTable, ByVal Table As System.Collections.ArrayList, _
                                        ByVal ColumnOld As System.Collections.ArrayList, _
                                        ByVal ColumnNew As System.Collections.ArrayList) As DataTable

        'MS Access Tests

        Dim DBCom_Modul As New CDbCom()
        Dim sCol As String
        Dim String_Modul As New CString()
        Dim bolResult As Boolean

        sCol = ""
        bolResult = False
        sCol = ColumnOld(1).ToString

        Try
            DT_Table.Columns.Item(sCol).ColumnName = ColumnNew(1).ToString
        Catch ex As Exception
            MessageBox.Show("Rename problem in memory.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return DT_Table

    End Function

    ''' <summary>
    ''' Runs CREATE DATABASE for provider numbers 2 and 5 and returns True only on -1. For Access
    ''' and other providers sql_str stays empty, but DirectCommand still runs. ExecuteNonQuery
    ''' rejects the empty command text, the error is swallowed and the result is False. constr must
    ''' open a connection the server accepts before the new database exists.
    ''' </summary>
    Public Function CreateDatabaseSimple(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                ByVal Database As System.Collections.ArrayList) As Boolean

        'Useful to call the Function SERVER.CreateDatabaseSimple(g_ConnectionString) with Try-Statement


        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString
        Dim sDatabase As String
        dblResult = 0.0
        CreateDatabaseSimple = False

        sDatabase = String_Modul.ArrayList_to_String(ProviderNr, Database, 1, ",", "[", "]")

        Select Case ProviderNr
            Case 1
                MessageBox.Show("No CreateDatabasecommand found for Access-provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)

            Case 2, 5
                sql_str = "CREATE DATABASE " & sDatabase & ""
            Case Else
                MessageBox.Show("No CreateDatabasecommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)
        If dblResult = -1.0 Then
            CreateDatabaseSimple = True
        Else
            CreateDatabaseSimple = False
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Mirror of CreateDatabaseSimple with DROP DATABASE. SQL Server refuses to drop a database
    ''' that is in use, including use by this connection, so constr must open a different database.
    ''' </summary>
    Public Function DropDatabase(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                  ByVal Database As System.Collections.ArrayList) As Boolean
        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString
        Dim sDatabase As String
        dblResult = 0.0
        DropDatabase = False

        sDatabase = String_Modul.ArrayList_to_String(ProviderNr, Database, 1, ",", "[", "]")
        Select Case ProviderNr
            Case 2, 5
                sql_str = "DROP DATABASE " & sDatabase & ""
            Case Else
                MessageBox.Show("No DropDatabasecommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)
        If dblResult = -1.0 Then
            DropDatabase = True
        Else
            DropDatabase = False
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing
    End Function

#Region "GetSchemas - funktionen"

    ''' <summary>
    ''' Returns index schema rows from DbConnection.GetSchema. Restriction(3) declares four slots,
    ''' indexes 0 to 3, and a Nothing slot means no filter. For Access (1) the Indexes collection is
    ''' read unfiltered, and rows of other tables are then marked Deleted rather than removed, so
    ''' readers must skip Deleted rows, as GetIndexColumnnames does. For SQL Server the IndexColumns
    ''' collection is filtered by the table name in the third slot and gives one row per indexed
    ''' column. Other providers get an empty table.
    ''' </summary>
    Public Function Get_IndexSchemaTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                                ByVal constr As String, Optional ByVal Tablename As String = "") As DataTable


        'Indexes (VS 7.1.3300)
        'TABLE_CATALOG	Provider-specific.	Provider-specific.
        'TABLE_SCHEMA	Provider-specific.	Provider-specific.
        'TABLE_NAME	Provider-specific.	Provider-specific.
        'INDEX_CATALOG	Provider-specific.	Provider-specific.
        'INDEX_SCHEMA	Provider-specific.	Provider-specific.
        'INDEX_NAME	Provider-specific.	Provider-specific.
        'PRIMARY_KEY	Provider-specific.	Provider-specific.
        'UNIQUE	Provider-specific.	Provider-specific.
        'CLUSTERED	Provider-specific.	Provider-specific.
        'TYPE	Provider-specific.	Provider-specific.
        'FILL_FACTOR	Provider-specific.	Provider-specific.
        'INITIAL_SIZE	Provider-specific.	Provider-specific.
        'NULLS	Provider-specific.	Provider-specific.
        'SORT_BOOKMARKS	Provider-specific.	Provider-specific.
        'AUTO_UPDATE	Provider-specific.	Provider-specific.
        'NULL_COLLATION	Provider-specific.	Provider-specific.
        'ORDINAL_POSITION	Provider-specific.	Provider-specific.
        'COLUMN_NAME	Provider-specific.	Provider-specific.
        'COLUMN_GUID	Provider-specific.	Provider-specific.
        'COLUMN_PROPID	Provider-specific.	Provider-specific.
        'COLLATION	Provider-specific.	Provider-specific.
        'CARDINALITY	Provider-specific.	Provider-specific.
        'PAGES	Provider-specific.	Provider-specific.
        'FILTER_CONDITION	Provider-specific.	Provider-specific.
        'INTEGRATED	Provider-specific.	Provider-specific.

        Dim Restriction(3) As String
        Dim bolSearch_Index As Boolean = False

        Dim String_Modul As New CString()

        Dim dtIndex As New DataTable
        ProviderInitalize(ProviderSystemname)

        Try
            m_conn.ConnectionString = constr
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Select Case ProviderNr
            Case 1
                Restriction(0) = Nothing
                Restriction(1) = Nothing
                Restriction(2) = Nothing
                Restriction(3) = Nothing

                Try
                    m_conn.Open()
                    dtIndex = m_conn.GetSchema("Indexes", Restriction)
                    m_conn.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Dim dr As DataRow
                Dim sIndexName As String

                ' Delete on a row that is not in Added state only marks it Deleted and leaves it
                ' in Rows, so the For Each enumeration continues over all rows. With the default
                ' empty Tablename every row differs from it, so all rows are marked.
                For Each dr In dtIndex.Rows
                    sIndexName = dr.Item("TABLE_NAME").ToString

                    If dr.Item("TABLE_NAME").ToString <> Tablename Then
                        dr.Delete()
                    End If
                Next

            Case 2, 5
                Restriction(0) = Nothing
                Restriction(1) = Nothing
                If Tablename = "" Then
                    Restriction(2) = Nothing
                Else
                    Restriction(2) = Tablename
                End If
                Restriction(3) = Nothing

                Try
                    m_conn.Open()
                    dtIndex = m_conn.GetSchema("IndexColumns", Restriction)
                    m_conn.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

        End Select


        ' On success the connection was already closed inside the Try. After a failure it stays
        ' open until this disposal.
        ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann das datatable-object freigeben.
        '******************************************************************
        '


        String_Modul = Nothing

        Return dtIndex
    End Function

    ''' <summary>
    ''' Reads the ForeignKeys schema collection for providers 1, 2 and 5, with the table name in the
    ''' third restriction slot when given and no filter otherwise. Any other provider gets an empty
    ''' table. Open or GetSchema errors are shown and the empty table is returned.
    ''' </summary>
    Public Function Get_ForeignKeysSchemaTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                               ByVal constr As String, Optional ByVal Tablename As String = "") As DataTable


        'FOREIGN_KEYS (VS 7.1.3300)
        'Column name	Description
        'TABLE_CATALOG	Provider-specific.	Provider-specific.
        'TABLE_SCHEMA	Provider-specific.	Provider-specific.
        'TABLE_NAME	Provider-specific.	Provider-specific.
        'CONSTRAINT_CATALOG	Provider-specific.	Provider-specific.
        'CONSTRAINT_SCHEMA	Provider-specific.	Provider-specific.
        'CONSTRAINT_NAME	Provider-specific.	Provider-specific.
        'CONSTRAINT_TYPE	Provider-specific.	Provider-specific.
        'CHECK_CLAUSE	Provider-specific.	Provider-specific.
        'IS_DEFERRABLE	Provider-specific.	Provider-specific.
        'INITIALLY_DEFERRED	Provider-specific.	Provider-specific.
        'DESCRIPTION	Provider-specific.	Provider-specific.

        Dim Restriction(3) As String
        Dim bolSearch_Index As Boolean = False
        Dim String_Modul As New CString()
        Dim dtFK As New DataTable

        ProviderInitalize(ProviderSystemname)

        Try
            m_conn.ConnectionString = constr
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Select Case ProviderNr
            Case 1, 2, 5
                Restriction(0) = Nothing
                Restriction(1) = Nothing
                If Tablename = "" Then
                    Restriction(2) = Nothing
                Else
                    Restriction(2) = Tablename
                End If
                Restriction(3) = Nothing

                Try
                    m_conn.Open()
                    dtFK = m_conn.GetSchema("ForeignKeys", Restriction)
                    m_conn.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

        End Select


        ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann das datatable-object freigeben.
        '******************************************************************
        '


        String_Modul = Nothing

        Return dtFK
    End Function

    ''' <summary>
    ''' Lists databases through the Databases schema collection, without restrictions. DataBaseExist
    ''' compares against the first column, which for SqlClient holds the database name.
    ''' </summary>
    Public Function Get_DatabasesSchemaTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                               ByVal constr As String) As DataTable

        'Diese Funktion zeigt alle Datenbanken an,
        'die bisher im Server angelegt worden sind.
        'Es darf nur ein kurzzeitiger Connectionstring übergeben werden,
        'da hier noch keine Datenbank bekannt ist

        Dim bolSearch_Index As Boolean = False

        Dim dtIndex As New DataTable

        ProviderInitalize(ProviderSystemname)

        Try
            m_conn.ConnectionString = constr
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Try
            m_conn.Open()
            dtIndex = m_conn.GetSchema("Databases")
            m_conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann das datatable-object freigeben.
        '******************************************************************
        '
        Return dtIndex
    End Function

    ''' <summary>
    ''' Reads the Tables schema collection, filtered to one name when Tablename is given. The fourth
    ''' slot, the table type, stays Nothing, so views come back along with base tables. TableExist
    ''' relies on the third column holding the name.
    ''' </summary>
    Public Function Get_TablesSchemaTable_from_CurrentDB(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                            ByVal constr As String, Optional ByVal Tablename As String = "") As DataTable


        'TableName : Restriction Value for TABLE_NAME column.
        'TableType : Restriction Value for TABLE_TYPE column.

        'Anwendung :
        'Wird bei Exists - Overviews verwendet.
        'Diese Funktion gibt alle User Tables aus,
        'die bisher in der Datenbank angelegt worden sind.

        Dim Restriction(3) As String
        Dim dtSchemaTable As New DataTable

        Dim String_Modul As New CString()

        ProviderInitalize(ProviderSystemname)

        ' Unlike in the other schema methods, this assignment is outside a Try, so a malformed
        ' connection string throws straight to the caller.
        m_conn.ConnectionString = constr

        Restriction(0) = Nothing
        Restriction(1) = Nothing
        If Tablename <> "" Then
            Restriction(2) = Tablename
        Else
            Restriction(2) = Nothing
        End If


        'Könnte bei AccessDB auch noch vorgesehen werden.


        Try
            m_conn.Open()
            dtSchemaTable = m_conn.GetSchema("Tables", Restriction)
            m_conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


        ObjectMemoryClean()
        '
        '******************************************************************
        '* Die Funktion wird geschlossen
        '* Garbage Collector kann das datatable-object freigeben.
        '******************************************************************
        '


        String_Modul = Nothing

        Return dtSchemaTable

    End Function

    ''' <summary>
    ''' Reads the Columns schema collection, one row per column, filtered to one table when a name
    ''' is given. IsNullableColumn, GetDatatype, GetMaxLength, GetColumnnames and ColumnExist all
    ''' work on this table by COLUMN_NAME. Without a table name the rows cover every table, so one
    ''' column name can appear several times.
    ''' </summary>
    Public Function Get_ColumnsSchemaTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                            ByVal constr As String, Optional ByVal Tablename As String = "") As DataTable

        'TableName : Restriction Value for TABLE_NAME column.
        'For either the base table 
        'or view or other object, the column.

        'TableType : Restriction Value for TABLE_TYPE column.
        'The type of the table. Must be one of the following:
        'ALIAS
        'TABLE
        'SYNONYM
        'SYSTEM TABLE
        'VIEW
        'GLOBAL TEMPORARY
        'LOCAL TEMPORARY
        'If TableType is null, all table types are returned.

        'Return Values

        'A DataTable instance that contains the schema information.
        'Restrict Values

        'The ADO.NET objects include restriction collections for each of the standard retrieve-by-name interfaces. The following table shows the columns in the GetSchema("Columns") DataTable.
        'Column Name
        'TABLE_CATALOG	Provider-specific.	Provider-specific
        'TABLE_SCHEMA	Provider-specific.	Provider-specific
        'TABLE_NAME	Provider-specific.	Provider-specific
        'COLUMN_NAME	Provider-specific.	Provider-specific
        'COLUMN_GUID	Provider-specific.	Provider-specific
        'COLUMN_PROPID	Provider-specific.	Provider-specific
        'ORDINAL_POSITION	Provider-specific.	Provider-specific
        'COLUMN_HASDEFAULT	Provider-specific.	Provider-specific
        'COLUMN_DEFAULT	Provider-specific.	Provider-specific
        'COLUMN_FLAGS	Provider-specific.	Provider-specific
        'IS_NULLABLE	Provider-specific.	Provider-specific
        'DATA_TYPE	Provider-specific.	Provider-specific
        'TYPE_GUID	Provider-specific.	Provider-specific
        'CHARACTER_MAXIMUM_LENGTH	Provider-specific.	Provider-specific
        'CHARACTER_OCTET_LENGTH	Provider-specific.	Provider-specific
        'NUMERIC_PRECISION	Provider-specific.	Provider-specific
        'NUMERIC_SCALE	Provider-specific.	Provider-specific
        'DATETIME_PRECISION	Provider-specific.	Provider-specific
        'CHARACTER_SET_CATALOG	Provider-specific.	Provider-specific
        'CHARACTER_SET_SCHEMA	Provider-specific.	Provider-specific
        'CHARACTER_SET_NAME	Provider-specific.	Provider-specific
        'COLLATION_CATALOG	Provider-specific.	Provider-specific
        'COLLATION_SCHEMA	Provider-specific.	Provider-specific
        'COLLATION_NAME	Provider-specific.	Provider-specific
        'DOMAIN_CATALOG	Provider-specific.	Provider-specific
        'DOMAIN_SCHEMA	Provider-specific.	Provider-specific
        'DOMAIN_NAME	Provider-specific.	Provider-specific
        'DESCRIPTION	Provider-specific.	Provider-specific

        Dim Restriction(3) As String
        Dim bolSearch_Index As Boolean = False
        Dim String_Modul As New CString()

        Dim dtSchemaTable As New DataTable

        ProviderInitalize(ProviderSystemname)

        m_conn.ConnectionString = constr

        Restriction(0) = Nothing
        Restriction(1) = Nothing
        ' For an empty name the slot keeps its initial Nothing, which means no filter; this branch
        ' clears the parameter, not the slot.
        If Tablename = "" Then
            Tablename = Nothing
        Else
            Restriction(2) = Tablename
        End If

        Try
            m_conn.Open()
            dtSchemaTable = m_conn.GetSchema("Columns", Restriction)
            m_conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ObjectMemoryClean()

        String_Modul = Nothing

        Return dtSchemaTable

    End Function

    ''' <summary>
    ''' Returns False only when the column's IS_NULLABLE value, upper-cased and trimmed, reads NO.
    ''' In every other case, including an unknown column or a failed lookup, the result stays True.
    ''' COLUMN_NAME is made the schema table's primary key so that Rows.Find can search by name.
    ''' That assignment throws if a name occurs twice, which happens when Tablename is empty and
    ''' columns of several tables come back.
    ''' </summary>
    Public Function IsNullableColumn(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                            ByVal constr As String, ByVal Tablename As String, ByVal ColumnName As String) As Boolean

        'IS_NULLABLE	Provider-specific.	Provider-specific


        Dim m_dt As New DataTable
        Dim m_dr As DataRow
        Dim sresult As String = ""

        ' The array has two slots, and only the first is set. The PrimaryKey setter stops at the
        ' first Nothing entry, so the key is COLUMN_NAME alone.
        Dim m_dc(1) As DataColumn
        Dim m_DBCom_Modul As New CDbCom()
        Dim m_String_Modul As New CString()

        IsNullableColumn = True
        ' A separate instance runs the schema query, so this instance's fields stay free.
        m_dt = m_DBCom_Modul.Get_ColumnsSchemaTable(ProviderNr, ProviderSystemname, constr, Tablename)

        Select Case ProviderNr
            Case 1, 2, 5

                m_dc(0) = m_dt.Columns.Item("COLUMN_NAME")
                m_dt.PrimaryKey = m_dc

                Try
                    ' Find returns Nothing for an unknown name. The Item call below then throws,
                    ' the error is shown and sresult stays empty.
                    m_dr = m_dt.Rows.Find(ColumnName)
                    sresult = CStr(m_dr.Item("IS_NULLABLE"))

                Catch ex As Exception
                    MessageBox.Show(ex.ToString)

                End Try

                ' SqlClient's Columns collection reports YES or NO here, and the comparison
                ' ignores case and surrounding spaces.
                If Trim(sresult.ToUpper) = "NO" Then
                    IsNullableColumn = False
                End If

        End Select

        m_DBCom_Modul = Nothing
        m_String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Returns a column's type from the Columns schema, optionally with its length. SqlClient
    ''' reports DATA_TYPE as a type name such as nvarchar, which is returned as is. OleDb reports a
    ''' numeric type code, which the Access branch turns into a display name for the codes it lists.
    ''' MaxLength comes from GetMaxLength, which reads the schema a second time.
    ''' </summary>
    Public Function GetDatatype(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                       ByVal constr As String, ByVal Tablename As String, ByVal ColumnName As String, _
                       Optional ByVal DatatypeWithMaxLength As Boolean = False) As String

        'DATA_TYPE	Provider-specific.	Provider-specific
        'CHARACTER_MAXIMUM_LENGTH	Provider-specific.	Provider-specific



        Dim m_dt As New DataTable
        Dim m_dr As DataRow
        Dim sresult As String = ""
        Dim m_dc(1) As DataColumn
        Dim m_DBCom_Modul As New CDbCom()
        Dim m_String_Modul As New CString()
        Dim MaxLength As String = ""
        m_dt = m_DBCom_Modul.Get_ColumnsSchemaTable(ProviderNr, ProviderSystemname, constr, Tablename)

        Select Case ProviderNr
            Case 1

                m_dc(0) = m_dt.Columns.Item("COLUMN_NAME")
                m_dt.PrimaryKey = m_dc
                m_dr = m_dt.Rows.Find(ColumnName)

                Try
                    'WICHTIGE ~~~~~~~~~~~~~~~~~~~~~~~~~
                    sresult = CStr(m_dr.Item("DATA_TYPE"))
                    '
                    '
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)

                End Try

                ' MaxLength is needed in this branch to tell Text from Memo, and again below for
                ' the optional length suffix.
                MaxLength = m_DBCom_Modul.GetMaxLength(ProviderNr, ProviderSystemname, constr, Tablename, ColumnName)

                'Werden in STRINGs umgewandelt (OleDbtypeEnumeration)
                'Private Integer Long 3
                'Private AdDate Date 7
                'Private AdCurrency Currency 6
                'Private AdBoolean Shortyesno 11 (wird hier nur als True/False angezeigt)
                'OLE-Objekte (128)
                ' TEXT 0
                ' MEMO 130

                Select Case sresult
                    Case "3"
                        sresult = "Long"
                    Case "7"
                        sresult = "Date"
                    Case "6"
                        sresult = "Currency"
                    Case "11"
                        sresult = "Bit"
                    Case "128"
                        sresult = "OLE-Objekt"
                    Case "130"
                        ' Code 130 is split by the reported length. Exactly 0 gives Memo, and any
                        ' other text, including an empty one, gives Text, because Case Is <> "0"
                        ' is tested first.
                        Select Case MaxLength
                            Case Is <> "0"
                                sresult = "Text"
                            Case "0"
                                sresult = "Memo"
                            Case Else
                                MessageBox.Show("No Typedefintion found for maxlength.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
                        End Select
                    ' Any other code shows a message, and sresult keeps the code as text.
                    Case Else
                        MessageBox.Show("No Typedefintion found for DataTypenumber.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
                End Select

                'Weitere :

                'A variable-length stream of binary data (Oracle LongRaw data) 204 adLongVarBinary
                'A long string value (Res.DataTypes.String) 201 adLongVarChar
                'A long null-terminated Unicode string value 203 adLongVarWChar
                'A numeric value with floating decimal point 131 adNumeric
                'An indication of no value at all 0 adEmpty
                'A fixed length binary value 132 adUserDefined
                'A variant 12 adVariant
                'A boolean value 11 adBoolean
                'A string value containing a hierarchical chapter 136 adChapter
                'A status value 19 adError
                'An integer variant 20 adBigInt
                'An unsigned integer variant 21 adUnsignedBigInt
                'A date value 133 adDBDate
                'A date/time stamp 135 adDBTimeStamp
                'A time value 134 adDBTime
                'A 128 Bit globally unique identifier - GUID 72 adGUID
                'A object value 9 adIDispatch
                '4 byte signed integer 3 adInteger
                'An object value 13 adIUnknown
                'A fixed length decimal value 14 adDecimal
                'A null-terminated character value 200 adVarChar  NCHAR, Char
                'A Unicode character string 202 adVarWChar
                'Unicode NCHAR 130 Null-terminated character value
                'A variable-length stream of binary data 128 adBinary



                'Access Data Types, 
                'ADO and ADOX Enumerated Constants 
                '
                'Name	            Value	    adoType	    Value
                'adTinyInt	        16	        TINYINT	    3
                'adSmallInt	        2	        SMALLINT	2
                'adInteger	        3	        INTEGER	    4
                'adBigInt	        20	        BIGINT	    20
                'adUnsignedTinyInt	17	        -	        -
                'adUnsignedSmallInt	18	        -	        -
                'adUnsignedInt	    19	        -	        -
                'adUnsignedBigInt	21	        -	        -
                'adSingle	        4	        SINGLE	    4
                'adDouble	        5	        DOUBLE	    5
                'adCurrency	        6	        MONEY	    6
                'adDecimal	        14	        DECIMAL	    14
                'adNumeric	        131	        NUMERIC	    131
                'adBoolean	        11	        YN	        11
                'adError	        10	        -	        -
                'adUserDefined	    132	        -	        -
                'adVariant	        12	        SQL_VARIANT	12
                'adIDispatch	    9	        -	        -
                'adIUnknown	        13	        -	        -
                'adGUID	            72	        UNIQUEIDENTIFIER	72
                'adDate	            7	        DATETIME	7
                'adDBDate	        133	        SMALLDATETIME	133
                'adDBTime	        134	        -	        -
                'adDBTimeStamp	    135	        TIMESTAMP	135
                'adBSTR	            8	        CHAR	    129
                'adChar	            129	        CHAR	    129
                'adVarChar	        200	        VARCHAR	    200
                'adLongVarChar	    201	        TEXT	    203
                'adWChar	        130	        NCHAR	    130
                'adVarWChar	        202	        NVARCHAR	202
                'adLongVarWChar	    203	        NTEXT	    203
                'adBinary	        128	        BINARY	    128
                'adVarBinary	    204	        VARBINARY	204
                'adLongVarBinary	205	        IMAGE	    205


            Case 2, 5

                ' Same COLUMN_NAME key and lookup as the Access branch, but with Find inside the
                ' Try. DATA_TYPE is already a SQL Server type name here.
                m_dc(0) = m_dt.Columns.Item("COLUMN_NAME")
                m_dt.PrimaryKey = m_dc

                Try
                    m_dr = m_dt.Rows.Find(ColumnName)
                    'WICHTIGE ~~~~~~~~~~~~~~~~~~~~~~~~~
                    sresult = CStr(m_dr.Item("DATA_TYPE"))
                    '
                    '
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try

                MaxLength = m_DBCom_Modul.GetMaxLength(ProviderNr, ProviderSystemname, constr, Tablename, ColumnName)

            Case Else
                MessageBox.Show("No GetDatatypeCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        ' How the length suffix is built: MaxLength 50 on nvarchar gives nvarchar(50). -1, which
        ' SQL Server reports for MAX columns, gives nvarchar(MAX) or varchar(MAX). 0, an empty
        ' value, or -1 on any other type adds nothing, so int stays int. For Access a Text column
        ' of length 255 gives Text(255).
        If DatatypeWithMaxLength Then
            If MaxLength <> "0" And MaxLength <> "" And MaxLength <> "-1" Then
                sresult += "(" & MaxLength & ")"
            ElseIf (sresult.ToUpper = "NVARCHAR" Or sresult.ToUpper = "VARCHAR") _
                    And MaxLength = "-1" Then
                MaxLength = "MAX"
                sresult += "(" & MaxLength & ")"
            End If
        End If

        m_DBCom_Modul = Nothing
        m_String_Modul = Nothing
        Return sresult

    End Function

    ''' <summary>
    ''' Classifies a column by the bare type name from GetDatatype. For Access, Long, Currency and
    ''' Integer count as numerical. For SQL Server the listed integer, money, real, decimal and
    ''' numeric names count, and float does not. Comparisons ignore case. The result stays at its
    ''' default False when nothing matches or the provider is unsupported.
    ''' </summary>
    Public Function IsNumericalDatatype(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                        ByVal constr As String, ByVal Tablename As String, ByVal ColumnName As String) As Boolean


        Dim dtype As String = GetDatatype(ProviderNr, ProviderSystemname, constr, Tablename, ColumnName, False)

        Select Case ProviderNr
            Case 1
                If dtype.ToUpper = "LONG" Or dtype.ToUpper = "CURRENCY" Or _
                    dtype.ToUpper = "INTEGER" Then
                    IsNumericalDatatype = True
                End If
            Case 2, 5

                If dtype.ToUpper = "TINYINT" Or dtype.ToUpper = "BIGINT" Or _
                    dtype.ToUpper = "SMALLINT" Or dtype.ToUpper = "INT" Or _
                    dtype.ToUpper = "SMALLMONEY" Or dtype.ToUpper = "MONEY" Or _
                    dtype.ToUpper = "REAL" Or dtype.ToUpper = "DECIMAL" Or _
                    dtype.ToUpper = "NUMERIC" Then
                    IsNumericalDatatype = True
                End If

            Case Else
                MessageBox.Show("No IsNumericalDatatypeCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

    End Function

    ''' <summary>
    ''' SQL Server only: char, nchar, varchar and nvarchar count as character types, while text and
    ''' ntext do not. For provider 1 it merely breaks into an attached debugger and returns False.
    ''' </summary>
    Public Function IsCharacterDatatype(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                        ByVal constr As String, ByVal Tablename As String, _
                                        ByVal ColumnName As String) As Boolean

        Dim dtype As String = GetDatatype(ProviderNr, ProviderSystemname, constr, Tablename, _
                                            ColumnName, False)

        Select Case ProviderNr
            Case 1
                If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
            Case 2, 5

                If dtype.ToUpper = "CHAR" Or dtype.ToUpper = "NCHAR" Or _
                    dtype.ToUpper = "VARCHAR" Or dtype.ToUpper = "NVARCHAR" Then
                    IsCharacterDatatype = True
                End If

            Case Else
                MessageBox.Show("No IsCharacterDatatypeCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

    End Function

    ''' <summary>
    ''' Returns CHARACTER_MAXIMUM_LENGTH as text. DBNull.ToString gives an empty string, so
    ''' non-character columns, an unknown column (after the error is shown) and unsupported
    ''' providers all return empty. SQL Server MAX columns return -1. GetDatatype and CreateIndex
    ''' use the empty string to decide that no length is appended.
    ''' </summary>
    Public Function GetMaxLength(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                       ByVal constr As String, ByVal Tablename As String, _
                                       ByVal ColumnName As String) As String

        Dim m_dt As New DataTable
        Dim m_dr As DataRow
        Dim sresult As String = ""
        Dim m_dc(1) As DataColumn
        Dim m_DBCom_Modul As New CDbCom()
        Dim m_String_Modul As New CString()

        m_dt = m_DBCom_Modul.Get_ColumnsSchemaTable(ProviderNr, ProviderSystemname, constr, Tablename)

        Select Case ProviderNr
            Case 1, 2, 5

                m_dc(0) = m_dt.Columns.Item("COLUMN_NAME")
                m_dt.PrimaryKey = m_dc
                Try
                    ' The Item call throws for an unknown name because Find returned Nothing; the
                    ' error is then shown and sresult stays empty.
                    m_dr = m_dt.Rows.Find(ColumnName)

                    'The varchar data type will automatically expand up to 8000 characters also the char data type to 255. 

                    sresult = m_dr.Item("CHARACTER_MAXIMUM_LENGTH").ToString

                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try

            Case Else
                MessageBox.Show("No GetMaxLengthCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        m_dt.Dispose()
        m_dt = Nothing

        m_DBCom_Modul = Nothing
        m_String_Modul = Nothing
        Return sresult

    End Function

    ''' <summary>
    ''' Returns the COLUMN_NAME of every index row of a table, in schema order. A column that
    ''' belongs to several indexes appears once per index. For Access the rows that
    ''' Get_IndexSchemaTable marked Deleted are skipped, because reading Item on a deleted row
    ''' throws DeletedRowInaccessibleException.
    ''' </summary>
    Public Function GetIndexColumnnames(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                            ByVal constr As String, ByVal Tablename As String) As System.Collections.ArrayList

        Dim m_dt As New DataTable
        Dim sresult As String = ""
        Dim m_DBCom_Modul As New CDbCom()
        Dim m_String_Modul As New CString()
        Dim arrlstReturnValue As New System.Collections.ArrayList

        m_dt = m_DBCom_Modul.Get_IndexSchemaTable(ProviderNr, ProviderSystemname, constr, Tablename)

        Select Case ProviderNr
            Case 1
                Dim n As Long = 0
                Dim drAccess As DataRow
                sresult = ""
                For Each drAccess In m_dt.Rows
                    ' The row is re-read by position with n, which stays in step with the For Each
                    ' because both advance once per pass.
                    drAccess = m_dt.Rows.Item(CInt(n))

                    If drAccess.RowState <> DataRowState.Deleted Then
                        arrlstReturnValue.Add(drAccess.Item("COLUMN_NAME").ToString)
                    End If

                    n = n + 1
                Next

            Case 2, 5
                Dim n As Long = 0
                Dim drSql As DataRow
                sresult = ""
                For Each drSql In m_dt.Rows
                    drSql = m_dt.Rows.Item(CInt(n))
                    arrlstReturnValue.Add(drSql.Item("COLUMN_NAME").ToString)
                    n = n + 1
                Next
            Case Else
                MessageBox.Show("No IndexColumnnamesCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select



        m_dt.Dispose()
        m_dt = Nothing
        m_DBCom_Modul = Nothing
        m_String_Modul = Nothing

        Return arrlstReturnValue

    End Function

    ''' <summary>
    ''' Collects the COLUMN_NAME of every Columns schema row; with an empty table name this includes
    ''' the columns of all tables. No rows are deleted in this schema table, so both branches read
    ''' every row.
    ''' </summary>
    Public Function GetColumnnames(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                    ByVal constr As String, ByVal Tablename As String) As System.Collections.ArrayList

        Dim m_dt As New DataTable
        Dim sresult As String = ""
        Dim m_DBCom_Modul As New CDbCom()
        Dim m_String_Modul As New CString()
        Dim arrlstReturnValue As New System.Collections.ArrayList

        m_dt = m_DBCom_Modul.Get_ColumnsSchemaTable(ProviderNr, ProviderSystemname, constr, Tablename)

        Select Case ProviderNr
            Case 1
                Dim n As Long = 0
                Dim drAccess As DataRow
                sresult = ""
                For Each drAccess In m_dt.Rows
                    drAccess = m_dt.Rows.Item(CInt(n))
                    arrlstReturnValue.Add(drAccess.Item("COLUMN_NAME").ToString)
                    n = n + 1
                Next

            Case 2, 5
                Dim n As Long = 0
                Dim drSql As DataRow
                sresult = ""
                For Each drSql In m_dt.Rows
                    drSql = m_dt.Rows.Item(CInt(n))
                    arrlstReturnValue.Add(drSql.Item("COLUMN_NAME").ToString)
                    n = n + 1
                Next
            Case Else
                MessageBox.Show("No IndexColumnnamesCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        m_dt.Dispose()
        m_dt = Nothing
        m_DBCom_Modul = Nothing
        m_String_Modul = Nothing

        Return arrlstReturnValue

    End Function
#End Region

#Region "Exists - functions"

    ''' <summary>
    ''' Returns True when the column appears in any index row of the table, with no distinction
    ''' between primary key, unique and other indexes. The table name is item 0 of Table and the
    ''' column is item 1 of Column, so the column list carries a leading element. The loop checks
    ''' all names even after a match.
    ''' </summary>
    Public Function IsIndex(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
                ByVal Column As System.Collections.ArrayList) As Boolean

        Dim arrlstTable_to_compare As New System.Collections.ArrayList
        Dim Table_to_compare As String
        Dim Column_to_compare As String
        Dim i As Integer
        Dim n As Integer
        Dim String_Modul As New CString()
        IsIndex = False

        'Eine Überprüfung, ob Tabellen und Spaltenname übergeben worden ist, erfolgt eigentlich nur, wenn neue Tabellen oder Spalten hinzugefügt werden, ob es diese schon gibt.
        'Diese Überprüfung beträgt leider auch Mill. Sekunden.

        Table_to_compare = Table.Item(0).ToString
        Column_to_compare = Column.Item(1).ToString

        arrlstTable_to_compare = GetIndexColumnnames(ProviderNr, ProviderSystemname, constr, Table_to_compare)

        n = arrlstTable_to_compare.Count

        For i = 0 To n - 1

            If arrlstTable_to_compare.Item(i).ToString = Column_to_compare Then
                IsIndex = True
            End If

        Next

    End Function

    ''' <summary>
    ''' Requests the Tables schema for the name in item 0 of Table and compares the third column
    ''' exactly, case included. A name spelled with different case therefore reports False, even on
    ''' a server that ignores case. No match leaves the result at its default False.
    ''' </summary>
    Public Function TableExist(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                 ByVal constr As String, ByVal Table As System.Collections.ArrayList) As Boolean

        Dim DT_TablesExist As New DataTable
        Dim dr As DataRow
        Dim sTable_to_compare As String
        Dim lstExist As New System.Collections.ArrayList
        Dim sResult As String = ""
        Dim column As DataColumn
        Dim DBCom_Modul As New CDbCom()
        Dim String_Modul As New CString()

        'Query: User-Tabellen auf dem Server suchen
        sTable_to_compare = Table.Item(0).ToString
        DT_TablesExist = DBCom_Modul.Get_TablesSchemaTable_from_CurrentDB(ProviderNr, ProviderSystemname, constr, sTable_to_compare)

        Dim row As DataRow
        For Each row In DT_TablesExist.Rows
            column = DT_TablesExist.Columns.Item(2)
            sResult = row.Item(2).ToString
            If row.Item(2).ToString = sTable_to_compare Then
                TableExist = True
            End If
        Next

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Compares item 0 of DataBase with the first column of each Databases schema row, exactly and
    ''' case-sensitively. No match leaves the result False.
    ''' </summary>
    Public Function DataBaseExist(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                 ByVal constr As String, ByVal DataBase As System.Collections.ArrayList) As Boolean

        Dim DT_TablesExist As DataTable
        Dim dr As DataRow
        Dim sResult As String = ""
        Dim sDataBase_to_compare As String
        Dim lstExist As New System.Collections.ArrayList
        Dim column As DataColumn
        Dim DBCom_Modul As CDbCom = New CDbCom()
        Dim String_Modul As New CString()

        sDataBase_to_compare = DataBase.Item(0).ToString
        DT_TablesExist = DBCom_Modul.Get_DatabasesSchemaTable(ProviderNr, ProviderSystemname, constr)

        Dim row As DataRow
        For Each row In DT_TablesExist.Rows
            If row.Item(0).ToString = sDataBase_to_compare Then
                DataBaseExist = True
            End If
        Next

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Compares the trimmed COLUMN_NAME of each Columns row of table item 0 with item 1 of Column.
    ''' Any exception, for example a Column list with a single item, shows the message and returns
    ''' False.
    ''' </summary>
    Public Function ColumnExist(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
             ByVal constr As String, ByVal Table As System.Collections.ArrayList, ByVal Column As System.Collections.ArrayList) As Boolean

        Dim DT_ColumnsExist As DataTable
        Dim dr As DataRow
        Dim sCol_to_compare As String
        Dim lstExist As New System.Collections.ArrayList
        Dim sResult As String = ""
        Dim columnDataColumn As DataColumn
        Dim DBCom_Modul As New CDbCom()
        Dim Bolresult As Boolean = False
        Dim sTable_to_compare As String
        Dim String_Modul As New CString()

        Try
            sTable_to_compare = Table.Item(0).ToString
            sCol_to_compare = Column.Item(1).ToString

            DT_ColumnsExist = DBCom_Modul.Get_ColumnsSchemaTable(ProviderNr, ProviderSystemname, constr, sTable_to_compare)

            Dim row As DataRow
            For Each row In DT_ColumnsExist.Rows
                columnDataColumn = DT_ColumnsExist.Columns.Item(2)
                sResult = row.Item(2).ToString
                ' Only the schema value is trimmed; sCol_to_compare is compared exactly as given.
                If Trim(row.Item("COLUMN_NAME").ToString) = sCol_to_compare Then
                    Bolresult = True

                End If
            Next
        Catch ex As Exception
            MessageBox.Show("In ColumnExist ist ein Fehler aufgetreten.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DBCom_Modul = Nothing
        String_Modul = Nothing
        ColumnExist = Bolresult

    End Function
#End Region

#Region "Create-Alter-Insert-Drop table, Index  functions"

    ''' <summary>
    ''' Builds CREATE TABLE name (declarations) for providers 1, 2 and 5, with the declarations
    ''' formatted by code 9. When the formatted table text is empty, nothing runs and 0 is returned.
    ''' Otherwise the result is DirectCommand's, which is -1 after a successful create.
    ''' </summary>
    Public Function CreateTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
            ByVal Columndeclarations As System.Collections.ArrayList) As Double

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString()
        Dim sColDeclaration As String = ""

        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        sColDeclaration = String_Modul.ArrayList_to_String(ProviderNr, Columndeclarations, 9, ",", "[", "]")

        Select Case ProviderNr
            Case 1, 2, 5
                If sTable <> "" Then sql_str = "CREATE TABLE " & sTable & " (" & sColDeclaration & ")"
            Case Else
                MessageBox.Show("No CreateTableCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        If sTable <> "" Then dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    Public Function CreateTable(ByVal ProviderNr As Integer, ByVal Table As System.Collections.ArrayList, _
            ByVal Columndeclarations As System.Collections.ArrayList) As DataTable

        Dim DBCom_Modul As New CDbCom()
        Dim String_Modul As New CString()
        Dim I As Integer, n As Integer
        Dim dtc As DataColumnCollection
        Dim sColDeclaration As String = ""

        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        ' The table is named with the formatted table text and is returned even when no columns
        ' were added or the provider is not 6.
        Dim DT_Table As New DataTable(sTable)

        Select Case ProviderNr

            Case 6

                If sTable <> "" Then
                    n = Columndeclarations.Count
                    For I = 0 To n - 1 Step 4
                        dtc = DT_Table.Columns
                        Select Case Columndeclarations(I + 2).ToString.ToUpper
                            Case "BOOLEAN"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Boolean))

                            Case "BYTE"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Byte))

                            Case "CHAR"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Char))

                            Case "DATETIME"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.DateTime))

                            Case "OBJECT"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Object))

                            Case "STRING"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.String))

                            Case "INT32"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Int32))

                            Case "INT64"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Int64))

                            Case "DOUBLE"
                                dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Double))

                            Case Else
                        End Select
                        dtc = Nothing
                    Next
                End If

            Case Else
                MessageBox.Show("No CreateTableCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return DT_Table

    End Function

    ''' <summary>
    ''' DROP TABLE for providers 1, 2 and 5. DirectCommand runs even when no statement was built;
    ''' the empty text then fails there and 0 comes back.
    ''' </summary>
    Public Function DropTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList) As Double

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString()
        Dim sTable As String = ""

        sTable = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")


        Select Case ProviderNr
            Case 1, 2, 5
                If sTable <> "" Then sql_str = "DROP " & _
                            "TABLE " & sTable & ""
            Case Else
                MessageBox.Show("No DropTableCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' ALTER TABLE name ADD declarations for providers 1, 2 and 5, formatting the declarations with
    ''' the same code 9 as CreateTable. When the table text is empty, nothing runs and 0 is
    ''' returned; otherwise -1 signals success.
    ''' </summary>
    Public Function AddColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
            ByVal Columndeclarations As System.Collections.ArrayList) As Double

        '8 Daten - Types - SQLDMO.DataType.	'6 SQLBigInt

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString()
        Dim sTable As String = ""
        Dim sColDeclaration As String = ""


        sTable = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        sColDeclaration = String_Modul.ArrayList_to_String(ProviderNr, Columndeclarations, 9, ",", "[", "]")


        Select Case ProviderNr
            Case 1, 2, 5
                If sTable <> "" Then sql_str = "ALTER TABLE " & sTable & " ADD " & sColDeclaration & ""
            Case Else
                MessageBox.Show("No AddTableColumnsCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        If sTable <> "" Then dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' In-memory counterpart for provider 6. It reads Columndeclarations in the same groups of four
    ''' as the in-memory CreateTable and adds the columns to the given table in place. A name that
    ''' already exists makes Columns.Add throw DuplicateNameException, which is not caught here.
    ''' </summary>
    Public Function AddColumns(ByVal ProviderNr As Integer, ByVal DT_Table As DataTable, ByVal Columndeclarations As System.Collections.ArrayList) As DataTable

        '8 Daten - Types - SQLDMO.DataType.	'6 SQLBigInt

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim String_Modul As New CString()
        Dim I As Integer, n As Integer
        Dim dtc As DataColumnCollection

        Select Case ProviderNr

            Case 6

                n = Columndeclarations.Count
                For I = 0 To n - 1 Step 4
                    dtc = DT_Table.Columns
                    Select Case Columndeclarations(I + 2).ToString.ToUpper
                        Case "BOOLEAN"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Boolean))

                        Case "BYTE"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Byte))

                        Case "CHAR"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Char))

                        Case "DATETIME"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.DateTime))

                        Case "OBJECT"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Object))

                        Case "STRING"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.String))

                        Case "INT32"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Int32))

                        Case "INT64"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Int64))

                        Case "DOUBLE"
                            dtc.Add(Columndeclarations(I + 1).ToString, GetType(System.Double))

                        Case Else
                    End Select
                    dtc = Nothing
                Next

            Case Else
                MessageBox.Show("No AddTableColumnsCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return DT_Table

    End Function

    ''' <summary>
    ''' Builds ALTER TABLE name ALTER COLUMN, followed by sCol and the code-9 text of
    ''' NewColumnDeclaration. sCol stays empty, so everything after ALTER COLUMN comes from that
    ''' text, which CopyDatatype supplies as a four-item list. When the table text is empty, nothing
    ''' runs and 0 is returned.
    ''' </summary>
    Public Function AlterColumn(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
                                                    ByVal NewColumnDeclaration As System.Collections.ArrayList) As Double
        'Neuen Datentyp oder Länge modifizieren

        '8 Daten - Types - SQLDMO.DataType.	'6 SQLBigInt
        'SQLChar = 1 'single character ,SQLVarChar = 2 ,SQLInteger4 = 7 , SQLSmallInt = 5  , 
        'Constant 	Access_Type_Name 	JET_SQLType	System.Data.OleDb.OleDbType variant 
        '   	Integer Long -> Integer , WChar NChar, Char, VarChar, Variant Char
        'SQLint (long)= 7 ', SQLLongInt = 7 

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String = ""
        Dim String_Modul As New CString()
        Dim sTable As String = ""
        Dim sColDeclaration As String = ""
        Dim sCol As String = ""

        sTable = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        sColDeclaration = String_Modul.ArrayList_to_String(ProviderNr, NewColumnDeclaration, 9, ",", "[", "]")

        Select Case ProviderNr
            Case 1, 2, 5
                If sTable <> "" Then sql_str = "ALTER TABLE " & sTable & " ALTER COLUMN " & sCol & " " & sColDeclaration & ""
            Case Else
                MessageBox.Show("No AddTableColumnCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        If sTable <> "" Then dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' ALTER TABLE name DROP COLUMN list, with the columns formatted by code 6, the same code
    ''' CreateIndex uses for constraint columns. It runs only when the table text is not empty;
    ''' otherwise 0 is returned.
    ''' </summary>
    Public Function DropColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, ByVal Columns As System.Collections.ArrayList) As Double

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        Dim sCol As String = String_Modul.ArrayList_to_String(ProviderNr, Columns, 6, ",", "[", "]")

        Select Case ProviderNr
            Case 1, 2, 5
                If sTable <> "" Then
                    sql_str = "ALTER TABLE " & sTable & " DROP COLUMN " & sCol & ""
                    dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)
                End If
            Case Else
                MessageBox.Show("No DropTableColumnsCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' Adds a primary-key, unique or foreign-key constraint with ALTER TABLE ADD CONSTRAINT for
    ''' providers 1, 2 and 5, and returns the last DirectCommand result. A primary key is preceded
    ''' by ALTER COLUMN ... NOT NULL for each nullable key column, because SQL Server refuses a
    ''' primary key over nullable columns. A foreign key gets REFERENCES, an ON DELETE rule and,
    ''' when FKUpNr is above 0, an ON UPDATE rule. The constraint statement runs only if table,
    ''' keyword, constraint name, columns and statement text are all present.
    ''' </summary>
    Public Function CreateIndex(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList, _
        ByVal Columns As System.Collections.ArrayList, ByVal ConstraintName As System.Collections.ArrayList, _
        ByVal ConstraintTypeNr As eIndexType, Optional ByVal FKRefTabname As System.Collections.ArrayList = Nothing, _
            Optional ByVal FKRefColumns As System.Collections.ArrayList = Nothing, Optional ByVal FKDelNr As eFKConstraint = eFKConstraint.Cascade, _
            Optional ByVal FKUpNr As eFKConstraint = eFKConstraint.Cascade, Optional ByVal FKDelDefault As String = "'No Value'", Optional ByVal FKUpDefault As String = "'No Value'") As Double

        'UNIQUE adPropUnique	Indicates whether the key column values must be a unique set, within the rows of the key list. ("" = True; "YES" = True)
        'RECHECK adPropRecheckKey
        'UPDATE_RULE adPropUpdateRule
        'DELETE_RULE adPropDeleteRule

        Dim sIndexName As String = ""
        Dim sConstr_Name As String = ""
        Dim sColdeclaration As String = ""
        Dim DBCom_Modul As New CDbCom()
        Dim sCol_declaration As String = ""
        Dim iArrayCnt As Integer = 0
        Dim sql_arr(200) As String
        Dim itemp As Integer = 0
        Dim dblResult As Double
        Dim bolPrimary_Key As Boolean = False
        Dim sTableFK As String = ""
        Dim sColFK As String = ""
        Dim String_Modul As New CString()
        Dim sFKDelRule As String
        Dim sFKUpRule As String
        'Keine Abfrage
        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        Dim sConstr As String = String_Modul.ArrayList_to_String(ProviderNr, ConstraintName, 1, ",", "[", "]")
        Dim sCol As String = String_Modul.ArrayList_to_String(ProviderNr, Columns, 6, ",", "[", "]")

        ' The referenced table and columns are formatted only when given. A foreign key built
        ' without them gets an empty REFERENCES clause, which the server rejects.
        If Not FKRefTabname Is Nothing Then
            sTableFK = String_Modul.ArrayList_to_String(ProviderNr, FKRefTabname, 1, ",", "[", "]")
        End If

        If Not FKRefColumns Is Nothing Then
            sColFK = String_Modul.ArrayList_to_String(ProviderNr, FKRefColumns, 6, ",", "[", "]")
        End If

        Select Case ProviderNr
            Case 1, 2, 5

                Select Case ConstraintTypeNr
                    Case 1
                        sConstr_Name = "PRIMARY KEY"

                        'Wenn 'PrimaryKey = ConstraintType Then ist,
                        'bedeutet dies, dass weiters die ursprünglichen Felder Nullzulassen = False
                        'richtig gesetzt werden,
                        'bevor der Primary Key gesetzt wird !!!

                        'Nullable Spalte ermitteln und bei False setzen
                        'Und Spaltendatentyp auch ermitteln

                        For itemp = 0 To Columns.Count - 1 Step 2

                            ' Columns holds pairs whose second item is the column name, hence Step
                            ' 2 and itemp + 1. Each pair gets its own CDbCom for the nullability,
                            ' type and length lookups, and each of these reads the Columns schema
                            ' again. Columns that are already NOT NULL are left alone.
                            Dim DBCom_Modul2 As New CDbCom() 'nur kurze temporäre Benützung
                            If (DBCom_Modul2.IsNullableColumn(ProviderNr, ProviderSystemname, constr, _
                                        Table(0).ToString, Columns(itemp + 1).ToString) = True) Then

                                Dim dtype As String = DBCom_Modul2.GetDatatype(ProviderNr, ProviderSystemname, constr, Table(0).ToString, Columns(itemp + 1).ToString, False)
                                ' The length is re-attached so the ALTER keeps the column's size:
                                ' nvarchar of length 100 becomes nvarchar(100). VB's And binds
                                ' tighter than Or, so the test reads as (not bit, boolean,
                                ' uniqueidentifier or bigint, or an empty type) and a non-empty
                                ' length. An int column reports no length and stays int.
                                Dim maxlength As String = DBCom_Modul2.GetMaxLength(ProviderNr, ProviderSystemname, constr, Table(0).ToString, Columns(itemp + 1).ToString)

                                'Welche Datentypen sollen nicht angesprochen werden
                                ' siehe auch BitColumn_TwoValues_Class
                                If (dtype.ToUpper <> "BIT" And dtype.ToUpper <> "BOOLEAN" And _
                                    dtype.ToUpper <> "UNIQUEIDENTIFIER" And dtype.ToUpper <> "BIGINT" Or dtype = "") And maxlength <> "" Then
                                    dtype = dtype & "(" & maxlength & ")"
                                End If

                                Dim sColName As String = ""
                                sColName = Columns(itemp + 1).ToString
                                ' The column name is passed through DbCharReplace for the ]
                                ' character before it is wrapped in brackets.
                                sColName = String_Modul.DbCharReplace(ProviderNr, sColName, "]")

                                'ALTER TABLE TestTab ALTER COLUMN Column500002 nVarChar(255) NOT NULL

                                sIndexName = "ALTER TABLE " & sTable & " ALTER COLUMN [" & sColName & "] " _
                                    & dtype & " NOT NULL"  'Select NOT NULL -> Syntax : ALTER TABLE 
                                ' This uses the outer instance. A failed ALTER is swallowed, and
                                ' the ADD CONSTRAINT below still runs and reports its own result.
                                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sIndexName)

                            End If
                        Next

                        ' The constraint takes the full code-6 column text, while the NOT NULL
                        ' loop above read the second item of each pair, so both must describe the
                        ' same columns.
                        sIndexName = "ALTER TABLE " & sTable & " ADD CONSTRAINT " & sConstr & " " & _
                                        sConstr_Name & "  (" & sCol & ")"

                    Case 2
                        sConstr_Name = "UNIQUE"

                        sIndexName = "ALTER TABLE " & sTable & " ADD CONSTRAINT " & sConstr & " " & _
                            sConstr_Name & "  (" & sCol & ")"

                    Case 3
                        sConstr_Name = "FOREIGN KEY"

                        sIndexName = "ALTER TABLE " & sTable & " ADD CONSTRAINT " & sConstr & " " & _
                            sConstr_Name & "  (" & sCol & ")"

                        ' The referenced table and columns come from the optional lists formatted
                        ' above. Their order must match the constrained columns, because the
                        ' server pairs them by position.
                        sIndexName += " REFERENCES " & sTableFK & " (" & sColFK & ")"

                        ' Example: FKDelNr SetDefault with the default text 'No Value' gives ON
                        ' DELETE SET DEFAULT 'No Value'. The default text is inserted as written,
                        ' quotes included.
                        Select Case FKDelNr
                            Case 1
                                sFKDelRule = "CASCADE"
                            Case 2
                                sFKDelRule = "NO ACTION"
                            Case 3
                                sFKDelRule = "SET DEFAULT " & FKDelDefault
                            Case 4
                                sFKDelRule = "SET NULL"
                            Case Else
                                sFKDelRule = "SET NULL"
                        End Select

                        sIndexName += " ON DELETE " & sFKDelRule

                        ' The enum starts at 1, so every defined member passes this test and adds
                        ' ON UPDATE. Only 0 or a negative value cast to the enum omits the clause,
                        ' which leaves the server's own default rule in place.
                        If FKUpNr > 0 Then
                            Select Case FKUpNr
                                Case 1
                                    sFKUpRule = "CASCADE"
                                Case 2
                                    sFKUpRule = "NO ACTION"
                                Case 3
                                    sFKUpRule = "SET DEFAULT " & FKUpDefault
                                Case 4
                                    sFKUpRule = "SET NULL"
                                Case Else
                                    sFKUpRule = "SET NULL"
                            End Select
                            sIndexName += " ON UPDATE " & sFKUpRule
                        End If

                    Case Else
                        MessageBox.Show("Invalid ConstraintTypeNr in Access- MS SQL Server-Path.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)

                End Select
            Case Else
                MessageBox.Show("No AddTableColumnCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        ' Not applies only to the parenthesized Or group. The statement runs when none of table
        ' text, keyword and constraint name is empty, Columns has items and sIndexName is set. An
        ' unknown ConstraintTypeNr leaves the keyword empty, so after its message nothing runs and
        ' the result is 0.
        If Not (sTable = "" Or sConstr_Name = "" Or sConstr = "") And Columns.Count > 0 And Not sIndexName = "" Then
            dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sIndexName)

        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' Provider 6 only: sets DataTable.PrimaryKey from the columns named by the second item of each
    ''' pair in Columns. Any other ConstraintTypeNr shows a message, and the foreign-key parameters
    ''' are formatted but not applied. Example: Columns {x, Id, x, Code} gives n = 4, passes i = 0
    ''' and 2, and the key {Id, Code}. Setting the key throws if the key columns already hold
    ''' duplicate or null values, and this is not caught here.
    ''' </summary>
    Public Function CreateIndex(ByVal ProviderNr As Integer, ByVal DT_Table As DataTable, ByVal Columns As System.Collections.ArrayList, _
            ByVal ConstraintName As System.Collections.ArrayList, ByVal ConstraintTypeNr As Integer, _
                Optional ByVal FKRefTabname As System.Collections.ArrayList = Nothing, _
                Optional ByVal FKRefColnames As System.Collections.ArrayList = Nothing, Optional ByVal FKDelNr As Integer = 0, _
                Optional ByVal FKUpNr As Integer = 0, Optional ByVal FKDelDefault As Integer = 0, _
                Optional ByVal FKUpDefault As Integer = 0) As DataTable


        ' UNIQUE adPropUnique	Indicates the key column values must be a unique set, within the rows of the key list. ("" = True; "YES" = True)
        ' RECHECK adPropRecheckKey
        ' UPDATE_RULE adPropUpdateRule
        ' DELETE_RULE adPropDeleteRule

        Dim sIndexName As String = ""
        Dim sConstr As String = ""
        Dim sColdeclaration As String = ""
        Dim DBCom_Modul As New CDbCom()
        Dim sCol_declaration As String = ""
        Dim iArrayCnt As Integer = 0
        Dim sql_arr(200) As String
        Dim itemp As Integer = 0
        Dim dblResult As Double
        Dim String_Modul As New CString()
        iArrayCnt = 0
        Dim bolPrimary_Key As Boolean = False
        Dim sConstr_Name As String = ""
        Dim sTableFK As String = ""
        Dim sColFK As String = ""

        sConstr = String_Modul.ArrayList_to_String(ProviderNr, ConstraintName, 1, ",", "[", "]")

        If Not FKRefTabname Is Nothing Then
            sTableFK = String_Modul.ArrayList_to_String(ProviderNr, FKRefTabname, 1, ",", "[", "]")
        End If

        If Not FKRefColnames Is Nothing Then
            sColFK = String_Modul.ArrayList_to_String(ProviderNr, FKRefColnames, 6, ",", "[", "]")
        End If

        Select Case ProviderNr

            Case 6

                Select Case ConstraintTypeNr
                    Case 1
                        sConstr_Name = "PRIMARY KEY"

                        Dim i As Integer

                        Dim n As Integer = Columns.Count

                        ' The array gets CInt(n / 2) plus one slots, since VB array bounds are
                        ' upper indexes: n = 4 gives three slots for two columns. The PrimaryKey
                        ' setter stops at the first Nothing, so the spare slot does not join the
                        ' key.
                        Dim dtColumnsPK(CInt(n / 2)) As DataColumn
                        Dim dtcPK As Integer = 0

                        For i = 0 To n - 2 Step 2

                            dtColumnsPK(dtcPK) = DT_Table.Columns.Item(Columns(i + 1).ToString)
                            dtcPK += 1

                        Next

                        DT_Table.PrimaryKey = dtColumnsPK

                    Case Else
                        MessageBox.Show("Invalid ConstraintTypeNr in Access- MS SQL Server-Path.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)

                End Select

            Case Else
                MessageBox.Show("No AddTableColumnCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing
        Return DT_Table

    End Function

    ''' <summary>
    ''' ALTER TABLE name DROP CONSTRAINT for providers 1, 2 and 5, the counterpart of CreateIndex.
    ''' It runs only when the table text is not empty and returns -1 after success.
    ''' </summary>
    Public Function DropIndex(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                ByVal Tables As System.Collections.ArrayList, ByVal ConstraintName As System.Collections.ArrayList) As Double

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sTables As String = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")
        Dim sConstr As String = String_Modul.ArrayList_to_String(ProviderNr, ConstraintName, 1, ",", "[", "]")

        Select Case ProviderNr
            Case 1, 2, 5
                If sTables <> "" Then
                    sql_str = "ALTER TABLE " & sTables & " DROP CONSTRAINT " & sConstr & ""
                    dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)
                End If
            Case Else
                MessageBox.Show("No DropIndexCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

#End Region

#Region "select, update, insert, delete"

    ''' <summary>
    ''' Lists SQL Server instances on the network for provider numbers 2 and 5 through
    ''' SqlDataSourceEnumerator. The enumerator waits for instances to answer a broadcast, so the
    ''' call can take several seconds and may miss instances that do not reply. The table has the
    ''' enumerator's columns, such as ServerName and InstanceName.
    ''' </summary>
    Public Function SQL_Server_Detecting(ByVal ProviderNr As Integer) As System.Data.DataTable

        Dim dtDatasources As New DataTable
        Select Case ProviderNr
            Case 2, 5
                Dim instance As System.Data.Sql.SqlDataSourceEnumerator = _
                    System.Data.Sql.SqlDataSourceEnumerator.Instance
                ' Mono has no enumeration of the SQL Servers on the network: the list stays empty there.
                Try
                    dtDatasources = instance.GetDataSources()
                Catch ex As NotImplementedException
                End Try
            Case Else
                MessageBox.Show("No SqlServerSearchCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        Return dtDatasources

    End Function

    ''' <summary>
    ''' Builds SELECT [property] columns FROM tables from the lists, with optional WHERE and ORDER
    ''' BY parts, and fills the instance field m_dt through FillDataTable. Providers 1, 2, 5 and 7
    ''' are accepted. Item 0 of SelectProperty goes right after SELECT, so a value such as DISTINCT
    ''' gives SELECT DISTINCT cols FROM t. An unsupported provider returns what m_dt already held,
    ''' which is an empty table on a fresh instance.
    ''' </summary>
    Public Function SelectWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tables As System.Collections.ArrayList, _
                        ByVal Columns As System.Collections.ArrayList, Optional ByVal Constraints As System.Collections.ArrayList = Nothing, Optional ByVal Orderby As System.Collections.ArrayList = Nothing, _
                        Optional ByVal SelectProperty As System.Collections.ArrayList = Nothing) As DataTable

        'SELECT [SpaltenXY] FROM [TabellenXY]  WHERE [SpaltenEin = '100' ORDER BY [SpaltenEin]  

        'Eigentliche Absicht : Die Version AbfrageReadonly mitgeben, wenn noch keine DETAILVER eingespielt ist. 
        'DISTINCTROW macht bei Access-DB hier kein Unterschied. Jedoch eventuell in MS SQL.

        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sCol As String = ""
        Dim sWhere As String = ""
        Dim strVersion As String = ""
        Dim sTable As String
        Select Case ProviderNr
            Case 1, 2, 5, 7

                sTable = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")
                sCol = String_Modul.ArrayList_to_String(ProviderNr, Columns, 4, ",", "[", "]")

                If Not Constraints Is Nothing Then
                    sWhere = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
                End If
                If Not Orderby Is Nothing Then
                    strVersion = String_Modul.ArrayList_to_String(ProviderNr, Orderby, 10, ",", "[", "]")
                End If

                If Not SelectProperty Is Nothing Then
                    sql_str = "SELECT " & SelectProperty.Item(0).ToString & " " _
                            & sCol & " FROM " & sTable & ""
                Else
                    sql_str = "SELECT " & sCol & " FROM " & sTable & ""
                End If

                If Not Constraints Is Nothing Then
                    sql_str += " WHERE " & sWhere & ""
                End If
                If Not Orderby Is Nothing Then
                    sql_str += " ORDER BY " & strVersion & ""
                End If
                ' FillDataTable on Me initializes and cleans this instance's own fields, so no
                ' other call on this instance may be using them at the same time.
                m_dt = Me.FillDataTable(ProviderSystemname, constr, sql_str)

            Case Else
                MessageBox.Show("No FilterValueFromDatasetCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        String_Modul = Nothing

        Return m_dt

    End Function

    ''' <summary>
    ''' Builds SELECT MAX, MIN, COUNT or AVG(column) FROM table, with an optional WHERE, and returns
    ''' the trimmed scalar text from OneResult. A NULL aggregate cannot be converted there and comes
    ''' back as error, like any failure. Example: MAX over an empty table returns error, while COUNT
    ''' over it returns 0.
    ''' </summary>
    Public Function GetAggregateValue(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tables As System.Collections.ArrayList, _
                                                        ByVal Column As System.Collections.ArrayList, ByVal AggregateNr As eAggregateType, _
                                                            Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As String


        ' Get the aggregate value From the dataset.
        'System.Data.Common.DbProviderFactory
        'Ist bei ADO nicht möglich Max zu erreichen
        Dim DBCom_Modul As New CDbCom()

        Dim bolCount As Boolean = False
        Dim sOverview As String = ""
        Dim strVersion As String = ""
        Dim strAggregate As String = ""
        Dim strSource As String = ""
        Dim sCol As String = ""
        Dim String_Modul As New CString()

        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")
        strSource = String_Modul.ArrayList_to_String(ProviderNr, Column, 4, ",", "[", "]")

        If Not Constraints Is Nothing Then
            strVersion = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If

        Select Case ProviderNr
            Case 1, 2, 5

                ' The CInt cast compares the enum's numbers. A value outside 1 to 4 leaves
                ' strAggregate empty, so no aggregate function is applied.
                Select Case CInt(AggregateNr)
                    Case eAggregateType.Max
                        strAggregate = "MAX"
                    Case eAggregateType.Min
                        strAggregate = "MIN"
                    Case eAggregateType.Count
                        strAggregate = "COUNT"
                    Case eAggregateType.AVG
                        strAggregate = "AVG"
                End Select

                'Example ;
                'SELECT MAX(yr) AS Expr1 FROM title

                If Not Constraints Is Nothing Then
                    ' The alias does not affect the result, because ExecuteScalar reads the first
                    ' column by position.
                    sCol = "SELECT " & strAggregate & "(" & strSource & ") AS AggregateValue FROM " & _
                            sTable & " WHERE " & strVersion & ""
                Else
                    sCol = "SELECT " & strAggregate & "(" & strSource & ") FROM " & _
                            sTable & ""
                End If

                sOverview = DBCom_Modul.OneResult(ProviderSystemname, constr, sCol)

            Case Else
                MessageBox.Show("No FilterValueFromDatasetCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing
        GetAggregateValue = Trim(sOverview)

    End Function

    ''' <summary>
    ''' Builds INSERT INTO table (columns) VALUES (values), reading ColumnsValue in triples. Values
    ''' are placed in the SQL text as they stand, so text and dates must already carry their quotes.
    ''' For Access, item i+1 is the column, item i+2 the value, and item i is not read. For SQL
    ''' Server, item i qualifies the column as [i].[i+1], and each value also passes through
    ''' ApostropheReplace.
    ''' </summary>
    Public Function InsertInto(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tables As System.Collections.ArrayList, _
                                              ByVal ColumnsValue As System.Collections.ArrayList) As Double

        'Die einzelnen Columns muss man auch in die eckigen Klammern [ ] setzen
        'VALUE
        '('Wert1', 'Wert2', 'Wert3', 'Wert4', 'Wert5')

        'Achtung entweder SpaltenXY oder * 

        '("Values with dates can be specified by using December 12, 1950, for example") 
        'Numbers are specified by using decimal values in quotation marks

        Dim Ary_length As Integer
        Dim sCol As String = ""
        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sValue As String = ""
        Dim n As Integer
        Dim sql_str As String

        Dim temp As String = ""
        Dim sSql_Col As String = "" 'field
        Dim String_Modul As New CString()

        Dim ColValue As String = ""

        Dim ColName As String = ""
        'Kein Abfrage

        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")


        Select Case ProviderNr
            Case 1
                Ary_length = ColumnsValue.Count
                ' Stop halts only while a debugger is attached; otherwise the line has no effect.
                If System.Diagnostics.Debugger.IsAttached Then Stop
                Dim i As Integer
                ' The bound Count - 3 with Step 3 keeps to complete triples: with 7 items the loop
                ' runs for i = 0 and 3, and the seventh item is ignored.
                For i = 0 To Ary_length - 3 Step 3
                    'i wird bei jedm. step 3 erhöht
                    sCol = ColumnsValue.Item(i + 1).ToString

                    sCol = String_Modul.DbCharReplace(ProviderNr, sCol, "]")

                    sSql_Col += "[" & sCol & "],"

                    ColValue = ColumnsValue.Item(i + 2).ToString

                    sValue += ColValue & ","
                Next

                ' Each pass appends a comma, so the last one is cut off here. With no complete
                ' triple both lists stay empty and the statement reads () VALUES (); the server
                ' rejects it and 0 comes back.
                If sSql_Col.EndsWith(",") = True Then
                    n = sSql_Col.Length
                    '
                    sSql_Col = sSql_Col.Remove(n - 1, 1)
                End If

                If sValue.EndsWith(",") = True Then
                    n = sValue.Length
                    '
                    sValue = sValue.Remove(n - 1, 1)
                End If

                sql_str = "INSERT INTO " & sTable & _
                                         " (" & sSql_Col & ")" & _
                                         " VALUES (" & sValue & ")"

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

            Case 2, 5
                Ary_length = ColumnsValue.Count
                Dim i As Integer
                For i = 0 To Ary_length - 3 Step 3

                    ColName = ColumnsValue.Item(i).ToString
                    ColName = String_Modul.DbCharReplace(ProviderNr, ColName, "]")

                    sCol = ColumnsValue.Item(i + 1).ToString
                    sCol = String_Modul.DbCharReplace(ProviderNr, sCol, "]")

                    ' Qualifier and column are each passed through DbCharReplace for ] before
                    ' being wrapped in brackets.
                    sSql_Col += "[" & ColName & "].[" & sCol & "],"

                    ColValue = ColumnsValue.Item(i + 2).ToString
                    ColValue = String_Modul.ApostropheReplace(ColValue)

                    sValue += ColValue & ","
                Next


                If sSql_Col.EndsWith(",") = True Then
                    n = sSql_Col.Length
                    '
                    sSql_Col = sSql_Col.Remove(n - 1, 1)
                End If

                If sValue.EndsWith(",") = True Then
                    n = sValue.Length
                    '
                    sValue = sValue.Remove(n - 1, 1)
                End If

                sql_str = "INSERT INTO " & sTable & _
                                         " (" & sSql_Col & ")" & _
                                         " VALUES (" & sValue & ")"

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

            Case Else
                MessageBox.Show("No InsertIntoCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' Builds UPDATE table SET assignments with an optional WHERE. The SET text comes from
    ''' ColumnsValue under code 5 and the condition under code 3. Without Constraints every row is
    ''' updated. The result is the number of rows changed, so 0 means either no matching row or a
    ''' swallowed failure, and -1 is not a success marker here.
    ''' </summary>
    Public Function UpdateWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                ByVal Tables As System.Collections.ArrayList, ByVal ColumnsValue As System.Collections.ArrayList, _
                                                 Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double


        'UPDATE FROM WHERE-Condition
        'UPDATE tblAnumeldedaten SET [Startdatum] = #4-4-2008# 
        'WHERE  [Grund]='außerordent. Kündigung der Kasse'

        'UPDATE Tab1 
        'SET Col001='Text11', 
        ',Col1 = 201 
        ',col3='
        ',Col4='2006-11-02T10:30:00.000' """
        'where
        ' col1 = 202 or  col1 = 203

        'Für was die Backslashes stehen, können die unten aufgelisteten Werte sein:
        'Backspace \b U+0008 backspace To U+0008
        'Form feed \f U+000C form feed To U+000C
        'Newline \n U+000A Line feed To U+000A
        'Carriage return \r U+000D carriage return To U+000D
        'Horizontal tab \t U+0009 Horizontal tab To U+0009
        'Double quote \''	U+0022 double quote To U+0022 - 
        'Backslash	\\	U+005C backslash To U+005C - 
        'Forward slash	\/	U+002F forward slash To U+002F 
        'Escapetips
        'Backslash escapes:
        '\b	Backspace (ascii code 08)
        '\f	Form feed (ascii code 0C)
        '\n	New line
        '\r	Carriage return
        '\t	Tab
        '\''
        '\\	Backslash character
        '\uXXXX	Unicode character



        Dim sStart As String = ""

        Dim ColValue As String = ""
        Dim sSql As String = ""
        Dim DBCom_Modul As New CDbCom()
        Dim n As Integer
        Dim dblResult As Double
        Dim sColumn As String = ""
        Dim sTemp As String = "" 'Übergabeparameter für Zusammenbau SQL_Update
        Dim sWhere_Value As String = ""
        Dim bolOne As Boolean = False
        Dim bolTemp As Boolean = False
        Dim sTabname As String = "" 'Übergabeparame
        Dim ColName As String = "" 'Übergabeparamete
        Dim ColDim As String = ""
        Dim ColDim_Temp As String = ""
        Dim String_Modul As New CString()
        Dim sTable As String = ""
        Dim sCols As String = ""
        Dim sWhere As String = ""

        sTable = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")
        sCols = String_Modul.ArrayList_to_String(ProviderNr, ColumnsValue, 5, ",", "[", "]")

        If Not Constraints Is Nothing Then
            sWhere = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If

        Select Case ProviderNr
            'SQL Update string is to large

            Case 1, 2, 5
                sSql = "UPDATE " & sTable &
                        " SET " & sCols & ""

                If Not Constraints Is Nothing Then
                    sSql += " WHERE " & sWhere & ""
                End If

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sSql)

            Case Else
                MessageBox.Show("No UpdateWhereCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' SQL Server only: UPDATE target SET assignments FROM target INNER JOIN other ON criteria,
    ''' with an optional WHERE; this is the T-SQL form in which the joined rows feed the update.
    ''' Example with target T, join table J, assignments a, criteria c and no constraints: UPDATE T
    ''' SET a FROM T INNER JOIN J ON c. The criteria come from ColumnsJoin under code 12. The result
    ''' is the number of updated rows, or 0 on failure.
    ''' </summary>
    Public Function UpdateJoin(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal Table As System.Collections.ArrayList, ByVal ColumnsValue As System.Collections.ArrayList, _
                                              ByVal TableJoin As System.Collections.ArrayList, ByVal ColumnsJoin As System.Collections.ArrayList, _
                                               Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double

        ' http://www.codeproject.com/KB/database/updatejoindemo.aspx
        'UpdateJoin
        'Deklaration - Update join
        '   UPDATE Table X
        '   SET col = y.col
        '   FROM Table z INNER JOIN Table y ON z.col = y.col

        'Hier auch Unterschiede zwischen verschiedenen SQLServerversionen anschauen
        ' Update Table x
        ' SET col = y.col
        ' FROM Table x 
        ' INNER JOin Table y ON x.col = y.col

        'Indexset/columns = value
        'Diese Eintragung ist schon richtig, 
        'dass diese links aufgeführt wird. Es liegt jedoch wieder mal am Timeout.

        '   UPDATE Table2
        '   SET Table2.Col1 = Table1.Col2
        ' FROM table1, table2
        'WHERE table1.Pnum=table2.Pnum


        ' Grundidee ist hier ja ein Update für eine Tabelle durch alle Datensätze einer 
        ' zweiten Tabelle auszuführen. Weil für Update-Joins sind alle Versionen beteiligt
        ' einen abgestimmten Lösungsweg zu finden, wird jetzt innerhalb der Version kein Formularvorlagenupdate durchgeführt

        Dim sStart As String = ""
        Dim ColValue As String = ""


        Dim String_Modul As New CString()
        Dim DBCom_Modul As New CDbCom()

        Dim dblResult As Double
        Dim sCols As String = ""
        Dim sJoinCriterias As String = ""
        Dim strVersion As String = ""
        'DESTINATIONTABLE
        Dim sSql As String
        Dim sTableJoin As String

        sStart = String_Modul.ArrayList_to_String(ProviderNr, Table, 1, ",", "[", "]")
        sCols = String_Modul.ArrayList_to_String(ProviderNr, ColumnsValue, 5, ",", "[", "]")

        If Not Constraints Is Nothing Then
            strVersion = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If

        sTableJoin = String_Modul.ArrayList_to_String(ProviderNr, TableJoin, 1, ",", "[", "]")
        sJoinCriterias = String_Modul.ArrayList_to_String(ProviderNr, ColumnsJoin, 12, ",", "[", "]")

        Select Case ProviderNr
            Case 2, 5
                'UPDATE mytable1
                'SET [mytable2].[textfield1] = [mytable1].[textfield1],
                '	[mytable2].[textfield2] = [mytable1].[textfield2]
                'FROM [mytable2]
                'INNER JOIN [mytable1] ON [mytable2].[IDNumber] = [mytable1].[IDNumber]

                sSql = "UPDATE " & sStart & " SET " & sCols & ""
                sSql += " FROM " & sStart & ""
                sSql += " INNER JOIN " & sTableJoin
                sSql += " ON " & sJoinCriterias
                If Not Constraints Is Nothing Then
                    sSql += " WHERE " & strVersion & ""
                End If

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sSql)

            Case Else
                MessageBox.Show("No UpdateJoinCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' DELETE FROM tables with an optional WHERE; without Constraints every row is removed. Returns
    ''' the number of deleted rows, which is 0 when nothing was deleted or on failure.
    ''' </summary>
    Public Function DeleteWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                 ByVal Tables As System.Collections.ArrayList, _
                                               Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double

        ' DELETE deletetarget
        'FROM deletetarget
        'WHERE Col1 = ...

        Dim sVersion_temp As String = ""
        Dim sWhere As String = ""
        Dim dblResult As Double
        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sTables As String = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")

        If Not Constraints Is Nothing Then
            sWhere = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If

        Select Case ProviderNr
            Case 1, 2, 5

                sql_str = "DELETE " & _
                          "FROM " & sTables & ""

                If Not Constraints Is Nothing Then
                    sql_str += " WHERE " & sWhere & ""
                End If

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str)

            Case Else
                MessageBox.Show("No InsertIntoCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' INSERT INTO destination (columns) SELECT columns FROM source, with an optional WHERE. Both
    ''' column lists are formatted with code 4, and the server pairs them by position, so they must
    ''' agree in count and order. Returns the number of inserted rows, which is 0 when none matched
    ''' or the statement failed.
    ''' </summary>
    Public Function InsertSelect(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TableSrc As System.Collections.ArrayList, _
                                                 ByVal ColumnsSrc As System.Collections.ArrayList, ByVal TableDest As System.Collections.ArrayList, _
                                                 ByVal ColumnsDest As System.Collections.ArrayList, _
                                                                        Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double

        ' INSERT INTO c_accessables_Version2 ( PNUM, Version, UID, Code )
        'SELECT c_accessables_Version1.PNUM, c_accessables_Version1.Version, c_accessables_Version1.UID, c_accessables_Version1.[Code]
        'FROM c_accessables_Version1

        'WICHTIG- immer als Destinationtable die erste wählen

        'Die Schemas müssen identisch sein.
        'When target table doesn't exist, yet, and no dereferenced table is hand over, the function must end !

        'Insert from Select

        Dim DBCom_Modul As New CDbCom()
        Dim dblResult As Double
        Dim sql_str_insert_select As String
        Dim String_Modul As New CString()

        Dim sCol_wert As String = ""
        Dim sCol_Source As String = ""
        Dim sCol_Dest As String = ""
        Dim strVersion As String = ""


        Dim sTable As String = String_Modul.ArrayList_to_String(ProviderNr, TableSrc, 1, ",", "[", "]")
        Dim sTable_Dest As String = String_Modul.ArrayList_to_String(ProviderNr, TableDest, 1, ",", "[", "]")

        sCol_Source = String_Modul.ArrayList_to_String(ProviderNr, ColumnsSrc, 4, ",", "[", "]")
        sCol_Dest = String_Modul.ArrayList_to_String(ProviderNr, ColumnsDest, 4, ",", "[", "]")

        If Not Constraints Is Nothing Then
            strVersion = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If

        Select Case ProviderNr
            Case 1, 2, 5

                sql_str_insert_select = "INSERT INTO " & sTable_Dest & " (" & sCol_Dest & ") SELECT " & sCol_Source & " FROM " & sTable & ""
                If Not Constraints Is Nothing Then
                    sql_str_insert_select += " WHERE " & strVersion & ""
                End If
                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str_insert_select)

            Case Else
                MessageBox.Show("No CreateTableCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

    ''' <summary>
    ''' SELECT columns INTO destination FROM source, with an optional WHERE. SELECT INTO creates the
    ''' destination table, so it fails when that table already exists. CopyTable passes * as the
    ''' column list. The result is the number of copied rows, which is 0 for an empty source as well
    ''' as on failure.
    ''' </summary>
    Public Function SelectInto(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                ByVal TablesSrc As System.Collections.ArrayList, ByVal TablesDest As System.Collections.ArrayList, _
                    ByVal Columns As System.Collections.ArrayList, _
                                    Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double


        'SELECT [Feld1-Quelle] AS [Feld1-Ziel], [Feld2-Quelle] AS [Feld2-Ziel]
        'INTO [Tabelle-Ziel]
        'FROM [Tabelle-Quelle]
        'WHERE [Feld1-Quelle]= [Kriterium]

        'Müssen auf FROM achten, dass hier kein Komma steht
        'FROM [Tabelle-Quelle]

        Dim sVersionstring As String = ""
        Dim DBCom_Modul As New CDbCom()
        Dim sql_str_Access_Temp As String
        Dim dblResult As Double
        Dim sql_str_Access_Version As String
        Dim String_Modul As New CString()

        Dim sColumns As String = ""
        Dim sVersion As String = ""
        Dim sTable As String = ""

        sTable = String_Modul.ArrayList_to_String(ProviderNr, TablesSrc, 1, ",", "[", "]")
        Dim sTable_Dest As String = String_Modul.ArrayList_to_String(ProviderNr, TablesDest, 1, ",", "[", "]")
        sColumns = String_Modul.ArrayList_to_String(ProviderNr, Columns, 4, ",", "[", "]")

        If Not Constraints Is Nothing Then
            sVersion = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
        End If


        Select Case ProviderNr
            Case 1, 2, 5

                sql_str_Access_Temp = "SELECT " & sColumns & " INTO " & sTable_Dest & " FROM " & sTable & ""

                If Not Constraints Is Nothing Then
                    sql_str_Access_Temp += " WHERE " & sVersion & ""
                End If

                dblResult = DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str_Access_Temp)

            Case Else
                MessageBox.Show("No SelectIntoCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return dblResult

    End Function

#Region "BulkCopyColumns function"
    ''' <summary>
    ''' Copies rows from any DbProviderFactories source into an existing SQL Server table. A
    ''' DataReader over SELECT columns FROM source (with an optional WHERE) is streamed straight
    ''' into SqlBulkCopy.WriteToServer, so rows are not buffered in a DataTable. Only destination
    ''' provider numbers 2 and 5 copy anything. Returns -1 after a completed copy, and 0 when the
    ''' copy fails or the destination provider is not handled.
    ''' </summary>
    Public Function BulkCopyColumns(ByVal ProviderNrSrc As Integer, ByVal ProviderNrDest As Integer, _
                                        ByVal ProviderSystemnameSrc As String, ByVal ProviderSystemnameDest As String, _
                                        ByVal constrSrc As String, ByVal constrDest As String, _
                                        ByVal TableSrc As System.Collections.ArrayList, ByVal TableDest As System.Collections.ArrayList, _
                                        ByVal Columns As System.Collections.ArrayList, _
                                        Optional ByVal Constraints As System.Collections.ArrayList = Nothing, _
                                        Optional ByVal Columnmapping As System.Collections.ArrayList = Nothing) As Double


        Dim connSrc As System.Data.Common.DbConnection
        Dim connDest As System.Data.SqlClient.SqlConnection
        Dim cmdSrc As System.Data.Common.DbCommand
        Dim daSrc As System.Data.Common.DbDataAdapter
        Dim CommandString As String = ""
        Dim drSrc As System.Data.Common.DbDataReader
        Dim bcDest As System.Data.SqlClient.SqlBulkCopy
        Dim String_Modul As New CString()
        Dim sCol_Source As String = ""
        Dim strVersion As String = ""
        Dim sTableSrc As String = ""
        Dim sTableDest As String = ""
        Dim iCount As Integer
        Dim i As Integer
        Dim m_provider As System.Data.Common.DbProviderFactory

        sTableSrc = String_Modul.ArrayList_to_String(ProviderNrSrc, TableSrc, 1, ",", "[", "]")
        sTableDest = String_Modul.ArrayList_to_String(ProviderNrDest, TableDest, 1, ",", "[", "]")
        sCol_Source = String_Modul.ArrayList_to_String(ProviderNrSrc, Columns, 4, ",", "[", "]")

        If Not Constraints Is Nothing Then
            strVersion = String_Modul.ArrayList_to_String(ProviderNrSrc, Constraints, 3, ",", "[", "]")
        End If

        Select Case ProviderNrSrc


            ' Source providers other than 1, 2, 5 and 7 leave CommandString empty; ExecuteReader
            ' then fails and the copy returns 0.
            Case 1, 2, 5, 7
                CommandString = "SELECT " & sCol_Source & " FROM " & sTableSrc & ""
                If Not Constraints Is Nothing Then
                    CommandString += " WHERE " & strVersion & ""
                End If

        End Select

        Try
            ' The source side is built from the factory, so any registered provider can feed the
            ' copy, while the destination is always SqlClient.
            m_provider = System.Data.Common.DbProviderFactories.GetFactory(ProviderSystemnameSrc)

            'Connstring aufbauen
            connSrc = m_provider.CreateConnection()
            cmdSrc = m_provider.CreateCommand()
            daSrc = m_provider.CreateDataAdapter()

            connSrc.ConnectionString = constrSrc
            connSrc.Open() 'ist eigestellt, dass bulk-copy im Norammodus funktioniert

            Select Case ProviderNrDest
                Case 2, 5
                    'In diesem Fall SQL Server
                    Try
                        connDest = New SqlClient.SqlConnection(constrDest)
                        connDest.Open()

                        bcDest = New SqlClient.SqlBulkCopy(connDest)
                        ' DestinationTableName takes the formatted text as it stands, brackets
                        ' included, and the table must already exist.
                        bcDest.DestinationTableName = sTableDest

                        ' Columnmapping holds source and destination names in pairs: items 0 and 1
                        ' form the first mapping, items 2 and 3 the next, and an odd last item is
                        ' ignored by the Count - 2 bound. Without mappings SqlBulkCopy matches
                        ' columns by ordinal position, so the SELECT order must then follow the
                        ' destination table.
                        If Not Columnmapping Is Nothing Then
                            ' Set up the column mappings by name.
                            iCount = Columnmapping.Count
                            For i = 0 To iCount - 2 Step 2
                                bcDest.ColumnMappings.Add(Columnmapping.Item(i).ToString, Columnmapping.Item(i + 1).ToString)
                            Next
                        End If

                        '2.NF
                        cmdSrc.Connection = connSrc
                        cmdSrc.CommandText = CommandString

                        ' The reader runs on the source connection opened above and is closed
                        ' right after WriteToServer.
                        drSrc = cmdSrc.ExecuteReader()
                        'will be only transfering colums of datareader into 
                        'corresponding call in destination space.

                        bcDest.BulkCopyTimeout = CDbCom.BulkCopyObject.Timeout
                        ' WriteToServer reads the reader to its end within the shared
                        ' BulkCopyTimeout. On timeout it throws, and the Catch returns 0.
                        bcDest.WriteToServer(drSrc)
                        drSrc.Close()

                        BulkCopyColumns = -1.0 '1 not for bulk-copy

                        String_Modul = Nothing

                        connSrc.Dispose()
                        connSrc = Nothing

                        cmdSrc.Dispose()
                        cmdSrc = Nothing

                        daSrc.Dispose()
                        daSrc = Nothing

                        m_provider = Nothing

                        connDest.Dispose()
                        connDest = Nothing
                        bcDest = Nothing

                    Catch ex As Exception
                        MessageBox.Show(ex.ToString)
                        Try
                            ' If the failure came before ExecuteReader, the reader was never
                            ' created, so closing it has its own empty Catch.
                            drSrc.Close()
                        Catch
                        End Try
                        BulkCopyColumns = 0.0
                        If Not connDest Is Nothing Then connDest.Dispose()
                    End Try

                Case Else
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        '3.NF
        'Gesamtsicherheit - dass die DB-Kommunikationsleitung freigegeben wird.
        'Oder bei AS400s Probleme.
        'Das könnte eigentlich fast egal sein. Da alle Funktionen erenut geöffnet werden,
        'auch wenn SICHER ist, welche DB momentan offen ist.

        Try
            ' connSrc is already Nothing after the success path and when GetFactory failed, and
            ' the empty Catch absorbs both cases. The Close matters when the copy failed while the
            ' source connection was still open.
            connSrc.Close()
        Catch ex As Exception
        End Try

    End Function

#End Region

#End Region

#Region "User-Login-Databaseroles-Memberships account create - and Drobfunctions"

    ''' <summary>
    ''' SQL Server CREATE LOGIN with a password, plus optional SID, default database and default
    ''' language clauses appended in that order. The login name is formatted with code 1 and the
    ''' other values with code 8. The password, database and language land inside quotes, while the
    ''' SID is left unquoted. Returns True only on -1.
    ''' </summary>
    Public Function CreateLoginAccount(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Login As System.Collections.ArrayList, _
    ByVal Password As System.Collections.ArrayList, Optional ByVal StandardDatabase As System.Collections.ArrayList = Nothing, _
                  Optional ByVal Language As System.Collections.ArrayList = Nothing, Optional ByVal Sid As System.Collections.ArrayList = Nothing) As Boolean

        CreateLoginAccount = False
        Dim DBCom_Modul As New CDbCom()
        Dim sScript As String
        Dim iResult As Integer
        Dim String_Modul As New CString()
        Dim sLangID As String
        Dim sLogin As String
        Dim sPWD As String
        Dim sSid As String
        Dim sLoginDB As String
        Select Case ProviderNr
            Case 2, 5

                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 1, ",", "[", "]")
                sPWD = String_Modul.ArrayList_to_String(ProviderNr, Password, 8, ",", "[", "]")

                'LoginCreate
                'EXEC master.dbo.sp_addlogin @loginame = N'LOGINName', @passwd = N'PassWord',  @defdb = N'DBName', @deflanguage = N'Deutsch', @sid = 11; 
                sScript = "CREATE LOGIN " & sLogin & " WITH PASSWORD = '" & sPWD & "'"
                If Not Sid Is Nothing Then
                    sSid = String_Modul.ArrayList_to_String(ProviderNr, Sid, 8, ",", "[", "]")
                    sScript += ", SID = " & sSid & ""
                End If
                If Not StandardDatabase Is Nothing Then
                    sLoginDB = String_Modul.ArrayList_to_String(ProviderNr, StandardDatabase, 8, ",", "[", "]")
                    sScript += ", DEFAULT_DATABASE = '" & sLoginDB & "'"
                End If

                If Not Language Is Nothing Then
                    sLangID = String_Modul.ArrayList_to_String(ProviderNr, Language, 8, ",", "[", "]")
                    sScript += ", DEFAULT_LANGUAGE = '" & sLangID & "'"
                End If

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sScript))

            Case Else
                MessageBox.Show("No CreateLoginAccountCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            CreateLoginAccount = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' DROP LOGIN for providers 2 and 5; returns True only when DirectCommand returns -1.
    ''' </summary>
    Public Function DropLoginAccount(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                 ByVal Login As System.Collections.ArrayList) As Boolean

        ' DropLogin
        'DROP LOGIN title/account name

        Dim DBCom_Modul As New CDbCom()
        Dim iResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString()
        DropLoginAccount = False

        Select Case ProviderNr
            Case 2, 5
                Dim sLogin As String

                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 1, ",", "[", "]")

                sql_str = "DROP LOGIN " & sLogin & ""

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No DropLoginAccountCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            DropLoginAccount = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Adds a login to a server role or a database role. RoleNr 1 to 7 uses sp_addsrvrolemember
    ''' with the login first; 8 to 16 uses sp_addrolemember with the role first, acting in the
    ''' database the connection opens. Example: RoleNr 10 runs EXEC sp_addrolemember
    ''' 'db_datareader', followed by the quoted code-8 login text. A RoleNr outside 1 to 16 leaves
    ''' the statement empty, which fails in DirectCommand and returns False.
    ''' </summary>
    Public Function CreateRoleMember(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                   ByVal Login As System.Collections.ArrayList, ByVal RoleNr As Integer) As Boolean

        'DatenbankRolle hinzufügen
        'EXEC sp_addrolemember 'db_owner', 'LoginName'

        'Fix-role, 
        'public,
        'sysadmin,serveradmin,setupadmin,securityadmin,processadmin,dbcreator,diskadmin
        ' db_owner,db_accessadmin, db_securityadmin, db_ddladmin,db_backupoperator, 
        'db_datareader, db_datawriter,db_denydatareader, db_denydatawriter

        Dim DBCom_Modul As New CDbCom()
        Dim iResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString()
        CreateRoleMember = False

        Select Case ProviderNr
            Case 2, 5
                Dim sLogin As String
                Dim sRole As String
                sql_str = ""
                ' The login uses code 8 here, while CreateLoginAccount and
                ' CreateUser_For_CurrentDatabase use code 1; here it lands inside quoted procedure
                ' arguments.
                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 8, ",", "[", "]")

                Select Case RoleNr
                    Case 1
                        sRole = "sysadmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 2
                        sRole = "serveradmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 3
                        sRole = "securityadmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 4
                        sRole = "setupadmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 5
                        sRole = "dbcreator"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 6
                        sRole = "diskadmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 7
                        sRole = "processadmin"
                        sql_str = "EXEC sp_addsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 8
                        sRole = "db_owner"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 9
                        sRole = "db_accessadmin"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 10
                        sRole = "db_datareader"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 11
                        sRole = "db_datawriter"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 12
                        sRole = "db_ddladmin"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 13
                        sRole = "db_securityadmin"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 14
                        sRole = "db_backupoperator"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 15
                        sRole = "db_denydatareader"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                    Case 16
                        sRole = "db_denydatawriter"
                        sql_str = "EXEC sp_addrolemember '" & sRole & "', '" & sLogin & "'"
                End Select

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))


            Case Else
                MessageBox.Show("No CreateRoleMemberCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            CreateRoleMember = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Lists SQL Server instances installed on this computer from the registry. Each value name
    ''' under the local-machine Instance Names\SQL key becomes a row, with the computer name as
    ''' ServerName. An absent key or any registry error gives the empty two-column table. On 64-bit
    ''' Windows a 32-bit process is redirected to the 32-bit view of this key.
    ''' </summary>
    Public Function RegistrySQLInstances() As DataTable

        Dim i As Integer
        Dim reg As CRegistry
        Dim astrValues() As String = {}
        Dim svalue As String = ""
        Dim strMachineName As String = ""
        Dim strServerName As String = ""
        Dim Instance_name As String = ""
        Dim dtMails As New DataTable
        reg = New CRegistry()

        strServerName = "ServerName"
        Instance_name = "InstanceName"

        ' Every row carries the local machine name, since the registry describes only this
        ' computer.
        strMachineName = My.Computer.Name
        Dim drMail As DataRow

        Try
            dtMails.Columns.Add(strServerName)
            dtMails.Columns.Add(Instance_name)

            Dim regKey As Microsoft.Win32.RegistryKey

            ' OpenSubKey returns Nothing for an absent key rather than throwing, which the next
            ' test handles.
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey _
           ("Software\Microsoft\Microsoft SQL Server\Instance Names\SQL")

            If regKey Is Nothing Then
                'No SQL Server installation found
            Else
                astrValues = regKey.GetValueNames()

                ' GetUpperBound is -1 for a key without values, so the loop body is skipped.
                For i = 0 To astrValues.GetUpperBound(0)

                    svalue = astrValues(i)

                    drMail = dtMails.NewRow()
                    drMail.Item(strServerName) = strMachineName
                    drMail.Item(Instance_name) = svalue
                    dtMails.Rows.Add(drMail)

                Next

                regKey.Close()

            End If
        Catch ex As Exception
        End Try

        Return dtMails

    End Function

    ''' <summary>
    ''' Mirror of CreateRoleMember with the same RoleNr table. It uses sp_dropsrvrolemember and
    ''' sp_droprolemember with the same argument orders and returns True only on -1.
    ''' </summary>
    Public Function DropRoleMember(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                ByVal Login As System.Collections.ArrayList, ByVal RoleNr As Integer) As Boolean

        'Select Case that the RoleNumber matches with a systemrole and is a serverrole or dbrole

        Dim DBCom_Modul As New CDbCom()
        Dim iResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString()
        DropRoleMember = False

        Select Case ProviderNr
            Case 2, 5

                Dim sLogin As String
                Dim sRole As String
                sql_str = ""

                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 8, ",", "[", "]")

                Select Case RoleNr
                    Case 1
                        sRole = "sysadmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 2
                        sRole = "serveradmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 3
                        sRole = "securityadmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 4
                        sRole = "setupadmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 5
                        sRole = "dbcreator"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 6
                        sRole = "diskadmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 7
                        sRole = "processadmin"
                        sql_str = "EXEC sp_dropsrvrolemember '" & sLogin & "', '" & sRole & "'"
                    Case 8
                        sRole = "db_owner"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 9
                        sRole = "db_accessadmin"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 10
                        sRole = "db_datareader"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 11
                        sRole = "db_datawriter"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 12
                        sRole = "db_ddladmin"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 13
                        sRole = "db_securityadmin"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 14
                        sRole = "db_backupoperator"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 15
                        sRole = "db_denydatareader"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                    Case 16
                        sRole = "db_denydatawriter"
                        sql_str = "EXEC sp_droprolemember '" & sRole & "', '" & sLogin & "'"
                End Select

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No DropRoleMemberCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            DropRoleMember = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' CREATE USER without a FOR LOGIN clause, so SQL Server maps the new user to the login of the
    ''' same name, in the database the connection opens. Returns True only on -1.
    ''' </summary>
    Public Function CreateUser_For_CurrentDatabase(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                    ByVal constr As String, ByVal Login As System.Collections.ArrayList) As Boolean

        Dim DBCom_Modul As New CDbCom()
        Dim iResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString
        CreateUser_For_CurrentDatabase = False


        Select Case ProviderNr
            Case 2, 5
                Dim sLogin As String

                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 1, ",", "[", "]")

                sql_str = "CREATE USER " & sLogin

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No CreateUser_For_CurrentDatabaseCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            CreateUser_For_CurrentDatabase = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' DROP USER in the database the connection opens; returns True only on -1.
    ''' </summary>
    Public Function DropUser_From_CurrentDatabase(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                                    ByVal Login As System.Collections.ArrayList) As Boolean

        Dim DBCom_Modul As New CDbCom()
        Dim iResult As Integer
        Dim sql_str As String
        Dim String_Modul As New CString
        DropUser_From_CurrentDatabase = False

        Select Case ProviderNr
            Case 2, 5
                Dim sLogin As String
                sLogin = String_Modul.ArrayList_to_String(ProviderNr, Login, 1, ",", "[", "]")

                sql_str = "DROP USER " & sLogin

                iResult = CInt(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No DropUser_From_CurrentDatabaseCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        If iResult = -1 Then
            DropUser_From_CurrentDatabase = True
        End If

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

#End Region

#Region "Views"

    ''' <summary>
    ''' Private method that builds CREATE VIEW name AS SELECT ... with the same list formatting as
    ''' SelectWhere and returns DirectCommand's result. SQL Server accepts ORDER BY in a view only
    ''' together with TOP, OFFSET or FOR XML, so an Orderby list on its own makes the statement fail
    ''' and return 0. Unsupported providers leave the result at 0.
    ''' </summary>
    Private Function CreateView_SelectWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                            ByVal ViewName As System.Collections.ArrayList, _
                                            ByVal Tables As System.Collections.ArrayList, _
                        ByVal Columns As System.Collections.ArrayList, Optional ByVal Constraints As System.Collections.ArrayList = Nothing, _
                                    Optional ByVal Orderby As System.Collections.ArrayList = Nothing) As Double

        'CREATE VIEW Marketing_View AS
        'SELECT [maincategories].[maincategoryname],[maincategories].[reporting]
        'FROM maincategories WHERE [maincategories].[reporting]=1
        'ORDER BY [maincategories].[maincategoryname] ;

        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()


        Dim sCol As String = "" 'Anzuzeigende Columns ok
        Dim sWhere As String = ""  'Einschränkungscriterium
        Dim strVersion As String = ""  'Artikel, REC Artikel ok

        Dim sViewName As String
        Dim sTable As String

        Select Case ProviderNr
            Case 1, 2, 5

                sViewName = String_Modul.ArrayList_to_String(ProviderNr, ViewName, 1, ",", "[", "]")

                sTable = String_Modul.ArrayList_to_String(ProviderNr, Tables, 1, ",", "[", "]")

                sCol = String_Modul.ArrayList_to_String(ProviderNr, Columns, 4, ",", "[", "]")

                If Not Constraints Is Nothing Then
                    sWhere = String_Modul.ArrayList_to_String(ProviderNr, Constraints, 3, ",", "[", "]")
                End If

                If Not Orderby Is Nothing Then
                    strVersion = String_Modul.ArrayList_to_String(ProviderNr, Orderby, 10, ",", "[", "]")
                End If

                sql_str = "CREATE VIEW " & sViewName & " AS SELECT " & sCol & " FROM " & sTable & ""

                If Not Constraints Is Nothing Then
                    sql_str += " WHERE " & sWhere & ""
                End If

                If Not Orderby Is Nothing Then
                    sql_str += " ORDER BY " & strVersion & ""
                End If

                CreateView_SelectWhere = CDbl(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No CreateView_SelectWhere found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

#End Region

#Region "Store procedures functions"
    ''' <summary>
    ''' Builds CREATE PROCEDURE name [parameters] AS body, taking the body unchanged from item 0 of
    ''' ProcedureCode and formatting the parameters with code 8. CREATE PROCEDURE must be the only
    ''' statement in its batch, so the body must not contain GO separators. Returns -1 on success,
    ''' and 0 on failure or for other providers.
    ''' </summary>
    Public Function CreateProcedure(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal ProcedureName As System.Collections.ArrayList, _
                                    ByVal ProcedureCode As System.Collections.ArrayList, Optional ByVal Parameters As System.Collections.ArrayList = Nothing) As Double

        'System.Data.SqlClient.SqlCommand
        'ProcedureName ProcedureCode ist nur normaler String
        'CREATE PROCEDURE ProcedureName Parameters AS ProcedureCode

        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sProcedureName As String = ""
        Dim sProcedureCode As String = ""
        Dim sParameters As String = ""
        Dim strParam As String = ""

        Select Case ProviderNr
            Case 1, 2, 5

                sProcedureName = String_Modul.ArrayList_to_String(ProviderNr, ProcedureName, 1, ",", "[", "]")
                sProcedureCode = ProcedureCode(0).ToString


                If Parameters Is Nothing Then
                    sql_str = "CREATE PROCEDURE " & sProcedureName & " AS " & sProcedureCode & ""
                Else
                    strParam = String_Modul.ArrayList_to_String(ProviderNr, Parameters, 8, ",", "[", "]")
                    sql_str = "CREATE PROCEDURE " & sProcedureName & " " & strParam & " AS " & sProcedureCode & ";"
                End If

                CreateProcedure = CDbl(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No CreateProcedureCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' DROP PROCEDURE; returns -1 on success, and 0 on failure or for other providers.
    ''' </summary>
    Public Function DropProcedure(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal ProcedureName As System.Collections.ArrayList) As Double

        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sProcedureName As String = ""
        Dim sProcedureCode As String = ""
        Dim sParameters As String = ""

        Select Case ProviderNr
            Case 1, 2, 5

                sProcedureName = String_Modul.ArrayList_to_String(ProviderNr, ProcedureName, 1, ",", "[", "]")
                sql_str = "DROP PROCEDURE " & sProcedureName & ""

                DropProcedure = CDbl(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No DropProcedureCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Runs EXEC name [parameters] through DirectCommand. The result is the row count
    ''' ExecuteNonQuery reports for the procedure, -1 when it reports none (as under SET NOCOUNT
    ''' ON), and 0 on failure.
    ''' </summary>
    Public Function ExecuteProcedureNonQuery(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                        ByVal ProcedureName As System.Collections.ArrayList, _
                                                        Optional ByVal Parameters As System.Collections.ArrayList = Nothing) As Double

        'Das geht auch bei DataAdapter

        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()

        Dim sProcedureName As String = ""
        Dim sProcedureCode As String = ""
        Dim sParameters As String = ""
        Dim sParamters As String = ""

        Select Case ProviderNr
            Case 1, 2, 5

                sProcedureName = String_Modul.ArrayList_to_String(ProviderNr, ProcedureName, 1, ",", "[", "]")

                If Parameters Is Nothing Then
                    sql_str = "EXEC " & sProcedureName & ";"
                Else
                    sParamters = String_Modul.ArrayList_to_String(ProviderNr, Parameters, 1, ",", "[", "]")
                    sql_str = "EXEC " & sProcedureName & " " & sParamters & ";"
                End If

                ExecuteProcedureNonQuery = CDbl(DBCom_Modul.DirectCommand(ProviderSystemname, constr, sql_str))

            Case Else
                MessageBox.Show("No ExecuteProcedureNonQueryCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        DBCom_Modul = Nothing
        String_Modul = Nothing

    End Function

    ''' <summary>
    ''' Runs EXEC name [parameters] through FillDataTable and returns the first result set. For
    ''' providers outside 1, 2 and 5, sql_str stays empty; FillDataTable shows the resulting error
    ''' and an empty table comes back.
    ''' </summary>
    Public Function ExecuteProcedureQuery(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                                    ByVal ProcedureName As System.Collections.ArrayList, _
                                                                    Optional ByVal Parameters As System.Collections.ArrayList = Nothing) As DataTable

        'Das geht auch bei DataAdapter

        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String = ""
        Dim String_Modul As New CString()
        Dim dt As New DataTable

        Dim sProcedureName As String = ""
        Dim sParamters As String = ""

        Select Case ProviderNr
            Case 1, 2, 5

                sProcedureName = String_Modul.ArrayList_to_String(ProviderNr, ProcedureName, 1, ",", "[", "]")

                If Parameters Is Nothing Then
                    sql_str = "EXEC " & sProcedureName & ";"
                Else
                    sParamters = String_Modul.ArrayList_to_String(ProviderNr, Parameters, 1, ",", "[", "]")
                    sql_str = "EXEC " & sProcedureName & " " & sParamters & ";"
                End If

            Case Else
                MessageBox.Show("No ExecuteProcedureQueryDataTableCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        dt = DBCom_Modul.FillDataTable(ProviderSystemname, constr, sql_str)
        DBCom_Modul = Nothing
        String_Modul = Nothing

        ExecuteProcedureQuery = dt

    End Function

    ''' <summary>
    ''' Runs the same EXEC statement through OneResult and returns the first column of the first row
    ''' as text. On any failure it returns error, including for an unsupported provider whose
    ''' statement was never built.
    ''' </summary>
    Public Function ExecuteProcedureOneResult(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                            ByVal ProcedureName As System.Collections.ArrayList, _
                                                            Optional ByVal Parameters As System.Collections.ArrayList = Nothing) As String


        Dim DBCom_Modul As New CDbCom()
        Dim sql_str As String
        Dim String_Modul As New CString()
        Dim sresult As String = ""

        Dim sProcedureName As String = ""
        Dim sParamters As String = ""

        Select Case ProviderNr
            Case 1, 2, 5

                sProcedureName = String_Modul.ArrayList_to_String(ProviderNr, ProcedureName, 1, ",", "[", "]")

                If Parameters Is Nothing Then
                    sql_str = "EXEC " & sProcedureName & ";"
                Else
                    sParamters = String_Modul.ArrayList_to_String(ProviderNr, Parameters, 1, ",", "[", "]")
                    sql_str = "EXEC " & sProcedureName & " " & sParamters & ";"
                End If

            Case Else
                MessageBox.Show("No ExecuteProcedureOneResultCommand found for this provider.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
        End Select

        sresult = DBCom_Modul.OneResult(ProviderSystemname, constr, sql_str)

        DBCom_Modul = Nothing
        String_Modul = Nothing

        Return sresult

    End Function

#End Region

    ''' <summary>
    ''' Formats CompareColumn with code 4 under provider number 1, whatever ProviderNr says, so the
    ''' text comes out in the Access form. The connection arguments are not used.
    ''' </summary>
    Public Function CompareColumnToString(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, _
                                          ByVal constr As String, ByVal CompareColumn As System.Collections.ArrayList) As String

        'In Access stehen die Columns in eckigen Klammern

        Dim String_Modul As New CString()
        Dim sinput As String
        sinput = String_Modul.ArrayList_to_String(1, CompareColumn, 4, ",", "[", "]")

        String_Modul = Nothing

        Return sinput

    End Function

    ''' <summary>
    ''' Copies column types from source to destination pair by pair. For each pair it reads the
    ''' source type with its length through GetDatatype, applies it to DestTable with AlterColumn,
    ''' and sums the results. Item i of SourceColumns reaches GetDatatype as the table name and item
    ''' i+1 as the column name. SourceTable is not consulted.
    ''' </summary>
    Public Function CopyDatatype(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                        ByVal SourceTable As System.Collections.ArrayList, _
                        ByVal SourceColumns As System.Collections.ArrayList, _
                        ByVal DestTable As System.Collections.ArrayList, _
                        ByVal DestColumns As System.Collections.ArrayList) As Double

        'http://www.gotdotnet.com/Community/MessageBoard/Thread.aspx?id=1085099
        'However, while your registered DataSet Is louted to GetDbProviderFactory, it uses DbConnection, DbCommand, DbDataAdapter and DbDataReader. These classes are basically " consumers " of an underlying class set and of course you can go a few way just by using these classes. Ultimately your UOW like this only has two drawbacks. First, you don't get access to Async Support, the consumer classes don't support that. Second, you can't easily use class set specific behavior. An exmaple of this, the OLE DB Access provider currently doesn't raise any events and hence you can't catch warnings (column truncation, failed call, etc.) without resorting to implementing your own OLE DB Provider.

        Dim listargOla As New System.Collections.ArrayList
        Dim n As Integer
        Dim i As Integer
        Dim sColSource As String
        Dim sTableSource As String
        Dim bolTest As Boolean
        Dim bolAlter As Boolean
        Dim sNewAlterCol As String
        Dim dblResult_draft As Double
        Dim dblResult As Double
        'target table has already all called fields
        Dim sMaxlength As String

        'alle selektionierten Columns
        n = SourceColumns.Count
        For i = 0 To n - 2 Step 2
            sColSource = SourceColumns.Item(i).ToString
            sTableSource = SourceColumns.Item(i + 1).ToString
            sNewAlterCol = GetDatatype(ProviderNr, ProviderSystemname, constr, sColSource, sTableSource, True) 'Datatypename für Zieldatenbank zurückholen
            'ARRAYLISTschreiben

            'syntax AlterColumn
            sColSource = DestColumns.Item(i).ToString
            '   name, length , type,
            sTableSource = DestColumns.Item(i + 1).ToString

            ' The list for AlterColumn is rebuilt on every pass from the two DestColumns items,
            ' the type text (such as nvarchar(50)) and an empty fourth item.
            listargOla.Clear()
            listargOla.Add(sColSource) 'immer pro ARRAYLIST
            listargOla.Add(sTableSource)
            'Destablecolumns
            listargOla.Add(sNewAlterCol)
            listargOla.Add("")

            'Ale Openargs für Access Database in Zieldatenbank
            dblResult_draft = AlterColumn(ProviderNr, ProviderSystemname, constr, DestTable, listargOla)

            ' Each success adds -1, so three columns altered give -3, and if the second one fails
            ' with 0 the sum is -2.
            dblResult += dblResult_draft

            'hier interessiert uns später das Ergebnis = -1 = alle Columns wurden erfolgreich kopiert.
        Next

        Return dblResult
    End Function

    ''' <summary>
    ''' Copies all columns and rows of the source table into a new table with SELECT * INTO. It uses
    ''' the Shared g_ settings, not its own provider and connection parameters. The column list
    ''' passed on is {source table, *}.
    ''' </summary>
    Public Function CopyTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                        ByVal SourceTable As System.Collections.ArrayList, ByVal DestTable As System.Collections.ArrayList) As Double


        Dim listargOla As New System.Collections.ArrayList
        Dim listargOla_dest As New System.Collections.ArrayList
        Dim DBCom_Modul As New CDbCom 'nur kurz für diese Anprüfung verwendet

        Dim sTableSource As String

        Dim dblResult As Double
        Dim sCol As String = ""

        sTableSource = SourceTable.Item(0).ToString
        listargOla.Add(sTableSource)
        sCol = "*"
        listargOla.Add(sCol) '= alle Columns

        'sind alle Columns
        dblResult = DBCom_Modul.SelectInto(g_Providernummer, g_ProviderSystemName, g_ConnectionString, SourceTable, DestTable, listargOla)

        Return dblResult

    End Function

    ''' <summary>
    ''' Rebuilds a table through a buffer copy. It finds an unused buffer name and copies the table
    ''' into it with SELECT INTO; if the copy exists, it drops the original and renames the buffer
    ''' to the original name. Every step uses the Shared g_ settings, not the parameters. SELECT
    ''' INTO does not carry over keys, indexes or constraints, so the rebuilt table has none of
    ''' them. Returns True only after a completed rename.
    ''' </summary>
    Function BuildNewTableEnvironment(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As System.Collections.ArrayList) As Boolean
        'Sicherheit für eventuelles Crash, aber Datenergebnisse sind noch in der letzen Version konsistent
        'CopyToPufferTabelle

        Dim listarg2 As New System.Collections.ArrayList

        Dim bolbreak As Boolean = True
        Dim iCount As Integer = 0

        Dim dblResult As Double

        'Namen der Puffertabelle suchen
        Do
            listarg2.Clear()
            ' The name embeds DateTime.Now.Ticks, so successive tries differ once the clock has
            ' advanced. The loop stops at the first name TableExist does not find, or after 10000
            ' tries.
            listarg2.Add("_" & Now.Ticks.ToString & "_MyTempPufferTable_CSK123_from_TableRepair")

            'überprüfen ob Puffertabelle schon existiert
            bolbreak = TableExist(g_Providernummer, g_ProviderSystemName, g_ConnectionString, listarg2)
            iCount = iCount + 1
        Loop While bolbreak = True And iCount < 10000

        'Pufferverarbeitung
        'Inhalt in Puffertabelle kopieren.
        If bolbreak = True Then 'dieser Fall darf aber praktisch niemals eintressen.
            ' Reached only when all 10000 tried names existed; nothing is copied and False is
            ' returned.
            bolbreak = False
        Else
            'In die Pufferdatenbank wird die Tabelle aufgebaut
            dblResult = CopyTable(g_Providernummer, g_ProviderSystemName, g_ConnectionString, Table, listarg2)
            ' Success is judged by whether the buffer table exists, not by CopyTable's count,
            ' which is 0 both for a failed copy and for an empty table copied correctly.
            If TableExist(g_Providernummer, g_ProviderSystemName, g_ConnectionString, listarg2) Then
                'Lösche Tabelle aus der User-DB
                dblResult = DropTable(g_Providernummer, g_ProviderSystemName, g_ConnectionString, Table)
                ' RenameTable uses the code-1 text of the buffer list as the old name and item 0
                ' of Table as the new name. If the rename fails, the data remains only in the
                ' buffer table under its generated name.
                bolbreak = RenameTable(g_Providernummer, g_ProviderSystemName, g_ConnectionString, listarg2, Table)
            End If
        End If

        Return bolbreak

    End Function

End Class
