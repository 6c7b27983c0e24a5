Imports System.IO
Imports WindowsApplication1

''' <summary>The SQL Server stand-in, started on a free port of this machine for the tests of this class.</summary>
Public Class SqlServerFixture
    Implements IDisposable

    ''' <summary>
    ''' The server program gets this folder as an argument and keeps one .sqlite file per database
    ''' in it, as the tests check after creating and dropping a database.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(TestProgram.DataFolder, "sqlserver")
    Public ReadOnly Port As Integer
    Private ReadOnly m_server As Process

    Public Sub New()
        ' The executable is found relative to the test output folder, four levels up, under the
        ' stubs tree.
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/SqlServer/bin/Debug/net48/SqlServer.exe"))
        ' Port 0 lets the system pick a free port, and standard output is redirected so that port
        ' can be read.
        m_server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & Folder & """ 0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the server prints its first line, so the constructor waits for it
        ' to start. The port is the text after the last colon, e.g. a line ending ":49152" gives
        ' 49152.
        Port = CInt(m_server.StandardOutput.ReadLine().Split(":"c).Last)
    End Sub

    ''' <summary>A connection string as CDbCom builds it for SQL Server, on the stand-in.</summary>
    Public Function ConnectionString(ByVal Database As String, Optional ByVal User As String = "sa") As String
        Return New CDbCom().Build_ConnString("SQLNCLI", "127.0.0.1," & Port, User, "secret", Database)
    End Function

    ''' <summary>A new database, made by CDbCom on the stand-in: its connection string.</summary>
    Public Function NewDatabase(ByVal Database As String) As String
        ' Asserting here makes a failed creation fail the calling test at once, instead of failing
        ' later on a missing database.
        Assert.True(New CDbCom().CreateDatabaseSimple(5, "System.Data.SqlClient", ConnectionString("master"), New ArrayList From {Database}))
        Return ConnectionString(Database)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill on an exited process throws, so the process is killed only while it still runs.
        If Not m_server.HasExited Then m_server.Kill()
    End Sub

End Class

''' <summary>
''' As a class fixture, one server process is shared by every test here. Each test therefore uses
''' its own database name.
''' </summary>
Public Class SqlServerTests
    Implements IClassFixture(Of SqlServerFixture)

    Private Const SqlClient As String = "System.Data.SqlClient"
    Private ReadOnly m_server As SqlServerFixture

    Public Sub New(ByVal Server As SqlServerFixture)
        m_server = Server
    End Sub

    <Fact>
    Public Sub DatabaseIsCreatedAndItsTableTakesAndGivesRows()
        Dim db As New CDbCom
        Assert.True(db.CreateDatabaseSimple(5, SqlClient, m_server.ConnectionString("master"), New ArrayList From {"Parts"}))
        Assert.True(File.Exists(Path.Combine(m_server.Folder, "Parts.sqlite")))
        Dim constr As String = m_server.ConnectionString("Parts")
        ' DDL reports -1 affected rows and each INSERT reports 1, both returned as Double.
        Assert.Equal(-1.0, db.DirectCommand(SqlClient, constr, "CREATE TABLE [P] ([ID] INT, [Name] NVARCHAR(MAX))"))
        Assert.Equal(1.0, db.DirectCommand(SqlClient, constr, "INSERT INTO [P] ([ID], [Name]) VALUES (2, N'Resistor')"))
        ' ID 1 is inserted after ID 2, so the TOP 1 query below shows that ORDER BY is applied.
        Assert.Equal(1.0, db.DirectCommand(SqlClient, constr, "INSERT INTO [P] ([ID], [Name]) VALUES (1, N'Diode')"))
        Dim dt As DataTable = db.FillDataTable(SqlClient, constr, "SELECT TOP 1 [ID], [Name] FROM [P] ORDER BY [ID]")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(1, dt.Rows(0)("ID"))
        Assert.Equal("Diode", dt.Rows(0)("Name"))
        ' OneResult returns the single value as a string.
        Assert.Equal("2", db.OneResult(SqlClient, constr, "SELECT COUNT(*) FROM [P]"))
        Assert.True(db.DropDatabase(5, SqlClient, m_server.ConnectionString("master"), New ArrayList From {"Parts"}))
        Assert.False(File.Exists(Path.Combine(m_server.Folder, "Parts.sqlite")))
    End Sub

    <Fact>
    Public Sub BulkCopyPutsTheRowsIntoTheTargetTable()
        Dim db As New CDbCom
        Dim constr As String = m_server.NewDatabase("Bulk")
        db.DirectCommand(SqlClient, constr, "CREATE TABLE [Source] ([ID] INT, [Name] NVARCHAR(MAX))")
        db.DirectCommand(SqlClient, constr, "CREATE TABLE [Target] ([ID] INT, [Name] NVARCHAR(MAX))")
        ' The NULL Name checks that nulls survive the copy; DBNull.ToString is empty, which gives
        ' "2|" below.
        db.DirectCommand(SqlClient, constr, "INSERT INTO [Source] VALUES (1, N'Diode'), (2, NULL)")
        Assert.Equal(-1.0, db.BulkCopyColumns(5, 5, SqlClient, SqlClient, constr, constr, New ArrayList From {"Source"}, New ArrayList From {"Target"},
                                              New ArrayList From {"Source", "ID", "Source", "Name"}))
        Dim dt As DataTable = db.FillDataTable(SqlClient, constr, "SELECT [ID], [Name] FROM [Target] ORDER BY [ID]")
        Assert.Equal({"1|Diode", "2|"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "|" & r(1).ToString).ToArray)
    End Sub

    <Fact>
    Public Sub StatementsSQLiteLacksAreCarriedOut()
        Dim db As New CDbCom
        Dim constr As String = m_server.NewDatabase("Shapes")
        db.DirectCommand(SqlClient, constr, "CREATE TABLE [Old] ([ID] INT, [Text] NVARCHAR(50))")
        db.DirectCommand(SqlClient, constr, "INSERT INTO [Old] VALUES (1, N'One')")
        ' Table names are passed as single-item lists; the old name maps to the new name.
        Assert.True(db.RenameTable(5, SqlClient, constr, New ArrayList From {"Old"}, New ArrayList From {"Parts"}))
        Assert.True(db.RenameColumn(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Text"}, New ArrayList From {"Parts", "Name"}))
        ' Column definitions come in groups of table, column, type and an extra clause, here
        ' empty.
        db.AlterColumn(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Name", "nvarchar(300)", ""})
        ' GetMaxLength reads back the new width as a string.
        Assert.Equal("300", db.GetMaxLength(5, SqlClient, constr, "Parts", "Name"))
        db.SelectInto(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Copy"}, New ArrayList From {"Parts", "ID", "Parts", "Name"})
        Assert.Equal("One", db.OneResult(SqlClient, constr, "SELECT [Name] FROM [Copy] WHERE [ID] = 1"))
        db.CreateProcedure(5, SqlClient, constr, New ArrayList From {"AddPart"}, New ArrayList From {"INSERT INTO [Parts] ([ID]) VALUES (@id)"}, New ArrayList From {"@id int"})
        ' Parameter values are passed positionally, so "7" becomes @id.
        db.ExecuteProcedureNonQuery(5, SqlClient, constr, New ArrayList From {"AddPart"}, New ArrayList From {"7"})
        ' The count is two: the original row with ID 1 plus the row with ID 7 inserted by the
        ' procedure.
        Assert.Equal("2", db.OneResult(SqlClient, constr, "SELECT COUNT(*) FROM [Parts]"))
    End Sub

    <Fact>
    Public Sub StatementWithASyntaxErrorComesBackAsAnError()
        ' A failing statement comes back as the string "error" rather than an exception.
        Assert.Equal("error", New CDbCom().OneResult(SqlClient, m_server.ConnectionString("master"), "SELEC 1"))
    End Sub

    <Fact>
    Public Sub AliasTablesAndRowsThroughTheAliasLayer()
        Dim constr As String = m_server.NewDatabase("Alias")
        Dim l1 As New CDbCom_L1
        l1.CreateMySysDefTables(5, SqlClient, constr)
        ' The second call must also succeed, so creating the definition tables when they already
        ' exist is allowed.
        Assert.True(l1.CreateMySysDefTables(5, SqlClient, constr))
        l1.CreateDefaultTable(5, SqlClient, constr, New ArrayList From {"Parts"})
        Assert.True(l1.TableExist(5, SqlClient, constr, New ArrayList From {"Parts"}))
        l1.AddColumns(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Name", "nvarchar(255)", "DEFAULT ''", "Parts", "Price", "float", ""})
        Assert.True(l1.ColumnExist(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Price"}))
        ' Values are given as SQL literals, so the text needs its own quotes.
        Assert.Equal(1.0, l1.InsertInto(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Name", "'Diode'", "Parts", "Price", "1.5"}))
        ' A condition is table, column, operator and value; the same one selects the row for
        ' update, select and delete.
        Dim diode As New ArrayList From {"Parts", "Name", "=", "'Diode'"}
        Assert.Equal(1.0, l1.UpdateWhere(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Price", "2.5"}, diode))
        Dim dt As DataTable = l1.SelectWhere(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Name", "Parts", "Price"}, diode)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(2.5, dt.Rows(0)("Price"))
        Assert.Equal(1.0, l1.DeleteWhere(5, SqlClient, constr, New ArrayList From {"Parts"}, diode))
        ' After the delete, the same condition matches no rows.
        Assert.Equal(0, l1.SelectWhere(5, SqlClient, constr, New ArrayList From {"Parts"}, New ArrayList From {"Parts", "Name"}, diode).Rows.Count)
    End Sub

End Class
