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
        ' The default instance, whose fields the options dialog reads, as when it is opened from here.
        Dim connect As FormConnect_to_Server = WindowsApplication1.My.MyProject.Forms.FormConnect_to_Server
        TestProgram.AnswerDialogs(Sub() connect.Show())
        connect.cboDatabaseSystem.SelectedItem = "MS SQL Server 2005"
        connect.cboServerName.Text = "127.0.0.1," & m_server.Port
        ' Leaving the box adds the typed server to the list and selects it.
        TestProgram.Raise(connect, "cboServerName_Leave", EventArgs.Empty)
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
        Dim connect As FormConnect_to_Server = ConnectDialog()
        ' Log on, and "<Create New Database>" opens the options, where the new database is named and created.
        TestProgram.AnswerDialogs(Sub()
                                      TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty)
                                      connect.cboDatabase.SelectedIndex = 0
                                  End Sub, Answer:=Sub(f)
                                                       Dim options As FormOption = TryCast(f, FormOption)
                                                       If options Is Nothing Then Return
                                                       If options.txtDatabaseName.Text = "" Then
                                                           options.txtDatabaseName.Text = "Std"
                                                           TestProgram.Raise(options, "cmdCreateNewDB_Click", EventArgs.Empty)
                                                       End If
                                                       options.Close()
                                                   End Sub)
        Dim constr As String = m_server.ConnectionString("SYNORIX_MRPLINK_10_Std")
        For Each table As String In {"MySysTableDef", "MySysColumnDef"}
            Assert.True(New CDbCom().TableExist(5, "System.Data.SqlClient", constr, New ArrayList From {table}), table)
        Next
        For Each table As String In {CMyApp.g_MainMenuTable, CMyApp.g_UserTable, CMyApp.g_GroupTable, CMyApp.g_SettingsTable}
            Assert.True(New CDbCom_L1().TableExist(5, "System.Data.SqlClient", constr, New ArrayList From {table}), table)
        Next
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty))
        connect.cboDatabase.SelectedItem = "SYNORIX_MRPLINK_10_Std"
        ' Connect: the dialog closes on the new database, and the part search has the CAD part properties.
        connect.chkRememberMe.Checked = True
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdConnect_Click", EventArgs.Empty))
        Assert.True(connect.IsDisposed)
        Assert.Equal("SYNORIX_MRPLINK_10_Std", CDbCom.g_Database)
        Assert.NotEmpty(CMyApp.g_frmMain.AllColumns)
        ' Remembered, the log-on makes the /AutoConnect command line, which connects to the same database.
        CDbCom.g_ConnectionString = ""
        Assert.True(New CMyApp().AnalyseCMDLine(New CMyApp().BuildAutoconnectString()))
        Assert.Equal(constr, CDbCom.g_ConnectionString)
        ' FormMaster's menu has the entries of the shipped menu CSV, and an entry opens its window.
        Dim tables As ToolStripMenuItem = CMyApp.g_frmMaster.MenuStrip1.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Administration")
        Dim locks As ToolStripItem = tables.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Operation locks")
        locks.PerformClick()
        Assert.Contains(CMyApp.g_frmMaster.MdiChildren, Function(f) TypeOf f Is FormLockTest)
        ' What FormMaster_Load does after the connect dialog: the last section's two part-search windows show.
        ' FormMaster stays hidden behind its licence check, so Mono keeps their showing pending and only says so.
        Dim shown As New List(Of Object)
        AddHandler CMyApp.g_frmMain.VisibleChanged, Sub(sender, e) shown.Add(sender)
        AddHandler CMyApp.g_frmPartsStock.VisibleChanged, Sub(sender, e) shown.Add(sender)
        CMyApp.g_frmMaster.ReadRegistryEntries()
        Assert.Equal({CMyApp.g_frmPartsStock, CMyApp.g_frmMain}, shown)
        ' FormMaster's MenuCSVimport reads the fixed C:/myTree1.csv (below the working folder under Mono) into the
        ' menu table, and the groups keep one rights column per menu entry.
        IO.Directory.CreateDirectory("C:")
        IO.File.WriteAllText("C:/myTree1.csv", "ID;ParentID;Name;Action" & vbCrLf & "1;0;Parts;FormReadParts" & vbCrLf)
        TestProgram.Raise(CMyApp.g_frmMaster, "MenuCSVimportToolStripMenuItem_Click", EventArgs.Empty)
        Dim menu As DataTable = New CDbCom_L1().SelectWhere(5, "System.Data.SqlClient", constr, New ArrayList From {CMyApp.g_MainMenuTable}, New ArrayList From {CMyApp.g_MainMenuTable, "Name"}, Nothing, Nothing, Nothing)
        Assert.Equal({"Parts"}, menu.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString.Trim))
        Dim rights As ArrayList = New CDbCom_L1().GetAllColumnAliasFromTable(5, "System.Data.SqlClient", constr, New ArrayList From {CMyApp.g_GroupTable}, False, False)
        Assert.Contains("Parts", rights.Cast(Of String))
        Assert.DoesNotContain("Operation locks", rights.Cast(Of String))
    End Sub

End Class
