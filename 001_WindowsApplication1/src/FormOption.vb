' Lets the user list, create and delete server databases whose names start with a fixed prefix,
' using the server name, login and password typed into FormConnect_to_Server. Each database action
' uses CDbCom to build a connection string to the Master database from the shared provider number
' in CDbCom.g_Providernummer. A successful create then repoints the shared CDbCom globals at the
' new database and runs CMyApp.ApplicationStart_DbIni. It then adds the current user and a guest
' account to their groups, imports navigation data and ends in BackToConnect. BackToConnect
' refills FormConnect_to_Server.cboDatabase, records the chosen name in the registry and closes
' this form.
Imports System.IO
Public Class FormOption
    Private m_strSoftware As String = "Software"
    Private m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Private m_strMRPLINK As String = "MRPLINK"
    Private m_strVersinNr As String = "10.0"
    Private m_strInstaller As String = "Installer"
    Private m_strResources As String = "Resources"
    Private m_strInstallPath As String = "Install Path"
    Private m_strKeyDatabase As String = "Database"
    Private m_strKeyPath As String = "Path"
    Private blnServerLog As Boolean = False
    Private strTemp_DB As String
    Private Datum As Date = Nothing
    ''' <summary>
    ''' Picks the help keyword in cmdHelp_Click: True while the database tab is selected.
    ''' </summary>
    Private blnTab1 As Boolean = True
    ''' <summary>
    ''' Shared loop variable for the For Each loops in BackToConnect and ListLoad; it keeps the last
    ''' row visited after a loop ends.
    ''' </summary>
    Private rRow As System.Data.DataRow
    Private m_dt As New DataTable
    ''' <summary>
    ''' Runs on every activation, so a list entry must be clicked again (lstDatabase_Click) before
    ''' delete becomes available.
    ''' </summary>
    Private Sub FormOption_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        cmdDeleteDB.Enabled = False
    End Sub

    ''' <summary>
    ''' Create and OK start disabled; TextChanged enables create once a name is typed, and cmdOK is
    ''' enabled only after a delete or a create attempt.
    ''' </summary>
    Private Sub FormOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDatabaseName.Select()
        cmdCreateNewDB.Enabled = False
        cmdOK.Enabled = False
        Label3.Visible = False

        ListLoad()
    End Sub
    ''' <summary>
    ''' Cancel = True only disposes and closes; otherwise the connect form's database list is
    ''' rebuilt from the server before closing.
    ''' </summary>
    Sub BackToConnect(ByVal Cancel As Boolean)
        Dim Ok As Boolean
        Dim Db_conn As New CDbCom
        Dim t_reg As New CRegistry
        Dim List_db As New ArrayList
        Dim Reg As New CRegistry
        Dim dtDatabases As New DataTable
        Dim i, iErrors As Integer
        Dim ConString, DbProvider As String
        Dim strSQL, err_msg, strDatabase As String
        Dim strParams() As String

        If Cancel = False Then
            With FormConnect_to_Server
                .cboDatabase.Items.Clear()
                ' The placeholder entry always stays first; SelectedIndex -1 leaves nothing
                ' selected until a known database is chosen below.
                .cboDatabase.Items.Add("<Create New Database>")
                .cboDatabase.SelectedIndex = -1
            End With

            DbProvider = Db_conn.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
            ' Overwrites the shared provider system name, which the schema and existence calls
            ' below read.
            CDbCom.g_ProviderSystemName = Db_conn.GetProviderSystemname(CDbCom.g_Providernummer)

            ' Connecting to Master lets the database list be read without depending on any product
            ' database.
            ConString = Db_conn.Build_ConnString(DbProvider, FormConnect_to_Server.cboServerName.Text, FormConnect_to_Server.txtLoginName.Text, FormConnect_to_Server.txtPassword.Text, "Master")
            dtDatabases = Db_conn.Get_DatabasesSchemaTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString)


            For Each rRow In dtDatabases.Rows
                strDatabase = rRow(0).ToString
                ' Only names with the product prefix are offered, so system databases such as
                ' master never appear.
                If strDatabase.StartsWith("SYNORIX_MRPLINK_10_") Then
                    FormConnect_to_Server.cboDatabase.Items.Add(rRow(0))
                End If
            Next
            ' The typed name is written to LocalMachine and then read back, so Last_DB reflects
            ' what the registry now holds.
            t_reg.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersinNr, m_strKeyDatabase, txtDatabaseName.Text.ToString, CRegistry.eRegFolder.LocalMachine)
            Dim Last_DB As String = t_reg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersinNr, m_strKeyDatabase, CRegistry.eRegFolder.LocalMachine)
            ' For a String, <> Nothing is False both for Nothing and for an empty string, so Ok
            ' stays False and nothing is preselected in either case.
            If Last_DB <> Nothing Then
                List_db.Add(Last_DB)
                ' The existence check uses the shared g_ConnectionString, not the Master
                ' connection string built above.
                Ok = Db_conn.DataBaseExist(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, List_db)
            End If
            If Ok = True Then
                FormConnect_to_Server.cboDatabase.Text = Last_DB
            End If
            dtDatabases.Dispose()
            dtDatabases = Nothing
            Me.Close()
        Else
            dtDatabases.Dispose()
            dtDatabases = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills lstDatabase with the same prefix-filtered names BackToConnect puts in the connect
    ''' form. It runs on load, after every delete attempt and after a successful create.
    ''' </summary>
    Sub ListLoad()
        lstDatabase.Items.Clear()
        Dim m_DB_Conn As New CDbCom
        Dim Reg As New CRegistry
        Dim dtDatabases As New DataTable
        Dim i, iErrors As Integer
        Dim Ok As Boolean
        Dim ConString, DbProvider As String
        Dim strSQL, err_msg, strDatabase As String
        Dim strParams() As String

        DbProvider = m_DB_Conn.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
        CDbCom.g_ProviderSystemName = m_DB_Conn.GetProviderSystemname(CDbCom.g_Providernummer)

        ConString = m_DB_Conn.Build_ConnString(DbProvider, FormConnect_to_Server.cboServerName.Text, FormConnect_to_Server.txtLoginName.Text, FormConnect_to_Server.txtPassword.Text, "Master")
        dtDatabases = m_DB_Conn.Get_DatabasesSchemaTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString)


        For Each rRow In dtDatabases.Rows
            strDatabase = rRow(0).ToString
            If strDatabase.StartsWith("SYNORIX_MRPLINK_10_") Then
                lstDatabase.Items.Add(rRow(0))
            End If
        Next
    End Sub

    Private Sub txtDatabaseName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDatabaseName.KeyPress
        Dim enterKey As Integer = Asc(e.KeyChar)
        ' Enter (13) calls the create handler directly when the name box is not empty.
        If enterKey = 13 AndAlso txtDatabaseName.Text <> "" Then
            ' The create handler reads only txtDatabaseName and ignores its arguments, so passing
            ' the key-press arguments is harmless.
            cmdCreateNewDB_Click(sender, e)
        End If
    End Sub

    Private Sub lstDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDatabase.Click
        lstDatabase.Select()
        ' Enabling here is undone whenever the form is activated again.
        cmdDeleteDB.Enabled = True
    End Sub

    Private Sub cmdResetUserSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetUserSettings.Click

    End Sub

    Private Sub cmdDeleteDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteDB.Click
        Dim list_db As New ArrayList
        Dim Db_conn As New CDbCom
        Dim Db_conn_Copy As New CDbCom
        Dim ConString As String
        Dim DbProvider As String
        Dim dtDatabases As New DataTable
        ' With nothing selected, the handler returns before the wait cursor is set, so no cursor
        ' reset is needed.
        If lstDatabase.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim strDatabase As String = lstDatabase.SelectedItem.ToString
        Dim Ok As Boolean
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Two confirmations are required; a No on either jumps to Exit_delete_db, which still
        ' refreshes the list and restores the cursor.
        Dim DialogResult As DialogResult = MessageBox.Show("Do you want to delete '" & strDatabase & "'?", "Delete DB", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = DialogResult.No Then
            GoTo Exit_delete_db
        End If
        DialogResult = MessageBox.Show("Are you sure?", "Delete DB", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = DialogResult.No Then
            GoTo Exit_delete_db
        End If

        DbProvider = Db_conn_Copy.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
        CDbCom.g_ProviderSystemName = Db_conn_Copy.GetProviderSystemname(CDbCom.g_Providernummer)

        ' The drop runs over a Master connection, so the connection is not open on the database
        ' being removed.
        ConString = Db_conn_Copy.Build_ConnString(DbProvider, FormConnect_to_Server.cboServerName.Text, FormConnect_to_Server.txtLoginName.Text, FormConnect_to_Server.txtPassword.Text, "Master")
        dtDatabases = Db_conn_Copy.Get_DatabasesSchemaTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString)

        list_db.Add(strDatabase)
        ' DropDatabase receives a one-element list holding only the selected name.
        Ok = Db_conn.DropDatabase(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString, list_db)
        If Ok = True Then
            MessageBox.Show("Your Database was deleted", "Info", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button2)
        End If
        ' OK becomes usable after a confirmed delete attempt, whether or not the drop reported
        ' success.
        cmdOK.Enabled = True
Exit_delete_db:
        dtDatabases.Dispose()
        dtDatabases = Nothing
        Call ListLoad()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the full name from the prefix and the typed text, creates the database only if
    ''' absent, then seeds users and navigation data. Every path except the duplicate-name exit ends
    ''' in BackToConnect(False).
    ''' </summary>
    Private Sub cmdCreateNewDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreateNewDB.Click
        Dim list_db As New ArrayList
        Dim Db_conn As New CDbCom
        Dim strPrefix_DB_Name As String = "SYNORIX_MRPLINK_10_"
        Dim Db_conn_Copy As New CDbCom
        Dim Reg As New CRegistry
        Dim dtDatabases As New DataTable
        Dim ConString, DbProvider As String
        Dim strDatabase As String
        Dim Ok, DB_exist As Boolean
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        txtDatabaseName.Text = strPrefix_DB_Name & txtDatabaseName.Text
        cmdCreateNewDB.Enabled = False
        cmdOK.Enabled = False
        DbProvider = Db_conn_Copy.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
        CDbCom.g_ProviderSystemName = Db_conn_Copy.GetProviderSystemname(CDbCom.g_Providernummer)

        ConString = Db_conn_Copy.Build_ConnString(DbProvider, FormConnect_to_Server.cboServerName.Text, FormConnect_to_Server.txtLoginName.Text, FormConnect_to_Server.txtPassword.Text, "Master")
        dtDatabases = Db_conn_Copy.Get_DatabasesSchemaTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString)

        strDatabase = txtDatabaseName.Text
        list_db.Add(strDatabase)
        DB_exist = Db_conn_Copy.DataBaseExist(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString, list_db)
        ' An existing name sets Ok to False, and so does a failed CreateDatabaseSimple. Both end
        ' in the "already exist" message.
        If DB_exist = False Then
            Ok = Db_conn.CreateDatabaseSimple(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, ConString, list_db)
        Else
            Ok = False
        End If
        If Ok Then
            Dim Myapp As New CMyApp
            Dim m_DB_Conn As New CDbCom
            Dim dtDatabases2 As New DataTable
            ' ToUpper makes the check case-insensitive. When the connect form shows Master,
            ' g_ConnectionString and g_Database keep their earlier values, and every later step
            ' uses them.
            If FormConnect_to_Server.cboDatabase.Text.ToUpper <> "MASTER" Then
                DbProvider = m_DB_Conn.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
                CDbCom.g_ConnectionString = m_DB_Conn.Build_ConnString(DbProvider, FormConnect_to_Server.cboServerName.Text, FormConnect_to_Server.txtLoginName.Text, FormConnect_to_Server.txtPassword.Text, txtDatabaseName.Text)
                CDbCom.g_Database = txtDatabaseName.Text
                CDbCom.g_ProviderSystemName = m_DB_Conn.GetProviderSystemname(CDbCom.g_Providernummer)
            End If
            ' Must follow the global update above so initialisation targets the new database.
            Call Myapp.ApplicationStart_DbIni()

            Dim strName As String = "MRPLINK_Guest"
            Dim user_reg As New CRegistry
            Dim GroupUserAdmin As New CGroupUserAdmin
            Dim strUser_login As String = CDbCom.g_Current_User
            Dim UserOk_admin, UserOkGp_admin, UserOk_guest, UserOkGp_guest As Boolean
            ' Each step runs only if the previous one returned True: admin user, its Administrator
            ' group, guest user, then its Guest group. A failure stops the chain silently.
            UserOk_admin = GroupUserAdmin.AddUser(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strUser_login)
            If UserOk_admin Then
                UserOkGp_admin = GroupUserAdmin.AddUserToGroup(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strUser_login, "Administrator")
                If UserOkGp_admin Then
                    UserOk_guest = GroupUserAdmin.AddUser(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strName)
                    If UserOk_guest Then
                        UserOkGp_guest = GroupUserAdmin.AddUserToGroup(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strName, "Guest")
                        If UserOkGp_guest Then
                            'Nichts
                        End If
                    End If
                End If
            End If
        Else
            MessageBox.Show("Database already exist : Please Enter a new Databasename", "Info", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button3)
            txtDatabaseName.Text = txtDatabaseName.Text.Substring(strPrefix_DB_Name.Length)
            cmdCreateNewDB.Enabled = True
            cmdOK.Enabled = True
            Me.Cursor = System.Windows.Forms.Cursors.Default
            dtDatabases.Dispose()
            dtDatabases = Nothing
            Exit Sub
        End If
        ' Refreshes lstDatabase so the new database appears before navigation data is imported.
        Call ListLoad()
        Dim t_reg As New CRegistry
        Dim m_Path As String
        m_Path = t_reg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersinNr & "\" & m_strResources, m_strKeyPath, CRegistry.eRegFolder.LocalMachine)
        ' GetKeyValue can return Nothing; mapping it to an empty string lets the single check
        ' below cover both cases.
        If m_Path Is Nothing Then
            m_Path = ""
        End If
        If m_Path = "" Then
            MessageBox.Show("Cannot find resources-path in registry.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button3)
            GoTo exit_new_db
        Else
            ' Each navigation object gets the same provider number, system name and connection
            ' string before its import or create call, which depends on them.
            CMyApp.g_insMenu.Providernumber = CDbCom.g_Providernummer
            CMyApp.g_insMenu.ProviderSystemname = CDbCom.g_ProviderSystemName
            CMyApp.g_insMenu.ConnectionString = CDbCom.g_ConnectionString
            CMyApp.g_insMenu.ImportNavigationCSV(m_Path, "SynorixMenu.csv")

            CMyApp.g_insSettings.Providernumber = CDbCom.g_Providernummer
            CMyApp.g_insSettings.ProviderSystemname = CDbCom.g_ProviderSystemName
            CMyApp.g_insSettings.ConnectionString = CDbCom.g_ConnectionString
            CMyApp.g_insSettings.ImportNavigationCSV(m_Path, "SynorixSettings.csv")

            CMyApp.g_insLibTree.ConnectionString = CDbCom.g_ConnectionString
            CMyApp.g_insLibTree.Providernumber = CDbCom.g_Providernummer
            CMyApp.g_insLibTree.ProviderSystemname = CDbCom.g_ProviderSystemName
            ' The navigation table is built from the table named in CMyApp.g_LibTreeTable.
            CMyApp.g_insLibTree.SourceTable = CMyApp.g_LibTreeTable
            CMyApp.g_insLibTree.CreateNavigationTable()
        End If
' Every path of the create handler except the duplicate-name exit ends here, including the missing-path exit.
' It re-enables the buttons and then calls BackToConnect(False), which closes the form.
exit_new_db:
        cmdCreateNewDB.Enabled = True
        cmdOK.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        dtDatabases.Dispose()
        dtDatabases = Nothing
        Call BackToConnect(False)
    End Sub

    ''' <summary>
    ''' The text is not trimmed here, so spaces alone enable create, while cmdOK_Click trims before
    ''' deciding.
    ''' </summary>
    Private Sub txtDatabaseName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatabaseName.TextChanged
        If txtDatabaseName.Text <> "" Then
            cmdCreateNewDB.Enabled = True
        Else
            cmdCreateNewDB.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim chk As String
        ' For example, a name of only spaces trims to empty and takes the cancel path,
        ' BackToConnect(True).
        chk = txtDatabaseName.Text.Trim
        If chk <> "" Then
            Call BackToConnect(False)
        Else
            Call BackToConnect(True)
        End If
    End Sub

    Private Sub cmdCreateNewDB_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreateNewDB.MouseHover
        cmdCreateNewDB.Focus()
    End Sub

    Private Sub cmdDeleteDB_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteDB.MouseHover
        cmdDeleteDB.Focus()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Call BackToConnect(True)
    End Sub

    ''' <summary>
    ''' The help file path is the executable's folder joined to CMyApp.g_strMyHelpFullPath by plain
    ''' concatenation. The index keyword depends on which tab was last selected.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        If blnTab1 Then
            Dim file As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            HelpProvider1.HelpNamespace = file.DirectoryName & CMyApp.g_strMyHelpFullPath
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Option 1")
        Else
            Dim file As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            HelpProvider1.HelpNamespace = file.DirectoryName & CMyApp.g_strMyHelpFullPath
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Option 2")
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim tab As TabControl = CType(sender, System.Windows.Forms.TabControl)
        ' Tabs are matched by Name, so only tapDatabase sets blnTab1; any other tab clears it.
        If tab.SelectedTab.Name = tapDatabase.Name Then
            blnTab1 = True
        Else
            blnTab1 = False
        End If
    End Sub
End Class
