Imports WindowsApplication1

''' <summary>The parts database from where FormMaster_Load goes on after its licence check: the connect dialog.</summary>
Public Class PartsDatabaseTests
    Implements IClassFixture(Of SqlServerFixture)

    Private ReadOnly m_server As SqlServerFixture

    Public Sub New(ByVal Server As SqlServerFixture)
        m_server = Server
    End Sub

    ''' <summary>The connect dialog, shown and filled in for SQL Server 2005 on the stand-in.</summary>
    Private Function ConnectDialog() As FormConnect_to_Server
        Dim connect As New FormConnect_to_Server
        TestProgram.AnswerDialogs(Sub() connect.Show())
        connect.cboDatabaseSystem.SelectedItem = "MS SQL Server 2005"
        connect.cboServerName.Text = "127.0.0.1," & m_server.Port
        connect.txtLoginName.Text = "sa"
        connect.txtPassword.Text = "secret"
        Return connect
    End Function

    <Fact>
    Public Sub LogOnListsADatabaseTheProgramCreatedAndConnectRefusesItWhileEmpty()
        Assert.True(New CDbCom().CreateDatabaseSimple(5, "System.Data.SqlClient", m_server.ConnectionString("master"), New ArrayList From {"SYNORIX_MRPLINK_10_Test"}))
        Dim connect As FormConnect_to_Server = ConnectDialog()
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty)))
        Assert.Contains("SYNORIX_MRPLINK_10_Test", connect.cboDatabase.Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' The database has no tables yet: Connect refuses it.
        connect.cboDatabase.SelectedItem = "SYNORIX_MRPLINK_10_Test"
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdConnect_Click", EventArgs.Empty)))
        Assert.False(CMyApp.g_frmMain.Visible)
        connect.Close()
    End Sub

    <Fact>
    Public Sub CreatingADatabaseMakesItsStandardTablesAndConnectOpensIt()
        CDbCom.g_Providernummer = 5
        WindowsApplication1.My.MyProject.Forms.FormConnect_to_Server.cboServerName.Text = "127.0.0.1," & m_server.Port
        WindowsApplication1.My.MyProject.Forms.FormConnect_to_Server.txtLoginName.Text = "sa"
        WindowsApplication1.My.MyProject.Forms.FormConnect_to_Server.txtPassword.Text = "secret"
        CDbCom.g_Current_User = "sa"
        Dim options As New FormOption
        options.txtDatabaseName.Text = "Std"
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(options, "cmdCreateNewDB_Click", EventArgs.Empty))
        Dim constr As String = m_server.ConnectionString("SYNORIX_MRPLINK_10_Std")
        For Each table As String In {"MySysTableDef", "MySysColumnDef"}
            Assert.True(New CDbCom().TableExist(5, "System.Data.SqlClient", constr, New ArrayList From {table}), table)
        Next
        For Each table As String In {CMyApp.g_MainMenuTable, CMyApp.g_UserTable, CMyApp.g_GroupTable, CMyApp.g_SettingsTable}
            Assert.True(New CDbCom_L1().TableExist(5, "System.Data.SqlClient", constr, New ArrayList From {table}), table)
        Next
        Dim connect As FormConnect_to_Server = ConnectDialog()
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty))
        connect.cboDatabase.SelectedItem = "SYNORIX_MRPLINK_10_Std"
        ' Connect: the dialog closes on the new database, and the part search has the CAD part properties.
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdConnect_Click", EventArgs.Empty))
        Assert.True(connect.IsDisposed)
        Assert.Equal("SYNORIX_MRPLINK_10_Std", CDbCom.g_Database)
        Assert.NotEmpty(CMyApp.g_frmMain.AllColumns)
    End Sub

End Class
