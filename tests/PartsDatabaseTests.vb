Imports WindowsApplication1
Imports ControlLibrary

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

    ''' <summary>Log on, and "&lt;Create New Database&gt;" opens the options, where a database is named and created.</summary>
    Private Sub CreateThroughOptions(ByVal Connect As FormConnect_to_Server, ByVal Name As String)
        Dim created As Boolean = False
        TestProgram.AnswerDialogs(Sub()
                                      TestProgram.Raise(Connect, "cmdServerLogon_Click", EventArgs.Empty)
                                      Connect.cboDatabase.SelectedIndex = 0
                                  End Sub, Answer:=Sub(f)
                                                       Dim options As FormOption = TryCast(f, FormOption)
                                                       If options Is Nothing Then Return
                                                       If Not created Then
                                                           created = True
                                                           options.txtDatabaseName.Text = Name
                                                           TestProgram.Raise(options, "cmdCreateNewDB_Click", EventArgs.Empty)
                                                       End If
                                                       options.Close()
                                                   End Sub)
    End Sub

    <Fact>
    Public Sub LogOnListsADatabaseTheProgramCreatedAndConnectRefusesItWhileEmpty()
        m_server.NewDatabase("SYNORIX_MRPLINK_10_Test")
        Dim connect As FormConnect_to_Server = ConnectDialog()
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty)))
        Assert.Contains("SYNORIX_MRPLINK_10_Test", connect.cboDatabase.Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' The database has no tables yet: Connect refuses it.
        connect.cboDatabase.SelectedItem = "SYNORIX_MRPLINK_10_Test"
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdConnect_Click", EventArgs.Empty)))
        Assert.False(CMyApp.g_frmMain.Visible)
        ' "<Browse for more...>" opens the server browse (Mono lists no network servers in it).
        connect.cboServerName.SelectedIndex = 0
        Assert.True(WindowsApplication1.My.MyProject.Forms.FormBrowse.Visible)
        WindowsApplication1.My.MyProject.Forms.FormBrowse.Close()
        connect.Close()
    End Sub

    <Fact>
    Public Sub CreatingADatabaseMakesItsStandardTablesAndConnectOpensIt()
        Dim connect As FormConnect_to_Server = ConnectDialog()
        CreateThroughOptions(connect, "Std")
        Dim constr As String = m_server.ConnectionString("SYNORIX_MRPLINK_10_Std")
        For Each table As String In {"MySysTableDef", "MySysColumnDef"}
            Assert.True(New CDbCom().TableExist(5, "System.Data.SqlClient", constr, New ArrayList From {table}), table)
        Next
        For Each table As String In {CMyApp.g_MainMenuTable, CMyApp.g_UserTable, CMyApp.g_GroupTable, CMyApp.g_SettingsTable, CMyApp.g_UserRegistration}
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
        ' Remembered, the password is not kept in clear text, and the log-on makes the /AutoConnect command line, which connects to the same database.
        Assert.NotEqual("secret", New CRegistry().GetKeyValue("Software", "CAD Systeme Nordanix\MRPLINK\10.0\Connection", "Login Pass", CRegistry.eRegFolder.CurrentUser))
        CDbCom.g_ConnectionString = ""
        Assert.True(New CMyApp().AnalyseCMDLine(New CMyApp().BuildAutoconnectString()))
        Assert.Equal(constr, CDbCom.g_ConnectionString)
        ' FormMaster's menu has the entries of the shipped menu CSV.
        Dim administration As ToolStripMenuItem = CMyApp.g_frmMaster.MenuStrip1.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Administration")
        Assert.Equal({"Users and groups", "Operation locks"}, administration.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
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
        Assert.Equal({"Parts"}, Names(constr, CMyApp.g_MainMenuTable))
        Dim rights As ArrayList = New CDbCom_L1().GetAllColumnAliasFromTable(5, "System.Data.SqlClient", constr, New ArrayList From {CMyApp.g_GroupTable}, False, False)
        Assert.Contains("Parts", rights.Cast(Of String))
        Assert.DoesNotContain("Operation locks", rights.Cast(Of String))
    End Sub

    ''' <summary>
    ''' A new database with the standard tables and three parts, inserted through the program's own
    ''' calls, connected through the connect dialog: the part search (CMyApp.g_frmMain) is ready.
    ''' </summary>
    Private Function ConnectedWithParts(ByVal Database As String) As String
        Dim constr As String = m_server.ConnectionString("SYNORIX_MRPLINK_10_" & Database)
        Dim connect As FormConnect_to_Server = ConnectDialog()
        CreateThroughOptions(connect, Database)
        For Each part As String() In {New String() {"R1", "100", "Resistor 1k"}, New String() {"R2", "101", "Resistor 2k"}, New String() {"C1", "200", "Capacitor"}}
            Call New CDbCom_L1().InsertInto(5, "System.Data.SqlClient", constr, New ArrayList From {"Parts"}, _
                New ArrayList From {"Parts", "Partname", "'" & part(0) & "'", "Parts", "Partnumber", "'" & part(1) & "'", "Parts", "Description", "'" & part(2) & "'"})
        Next
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdServerLogon_Click", EventArgs.Empty))
        connect.cboDatabase.SelectedItem = "SYNORIX_MRPLINK_10_" & Database
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(connect, "cmdConnect_Click", EventArgs.Empty))
        Assert.Equal("SYNORIX_MRPLINK_10_" & Database, CDbCom.g_Database)
        CMyApp.g_frmMain.Show()
        Return constr
    End Function

    ''' <summary>The search with one filter row: its value and comparator, in the grid as the user sets it.</summary>
    Private Sub SetFilter(ByVal Search As FormMain, ByVal PropertyName As String, ByVal Value As String)
        Search.dgvFilter.CurrentCell = Nothing
        Search.dgvFilter.Rows.Clear()
        Search.dgvFilter.Rows.Add()
        Search.dgvFilter.Rows(0).Cells("Property").Value = PropertyName
        Search.dgvFilter.Rows(0).Cells("Value").Value = Value
    End Sub

    ''' <summary>A filter cell of row 0 made current and edited as the user does: Edit picks or types in its editing control.</summary>
    Private Sub EditFilterCell(ByVal Search As FormMain, ByVal Column As String, ByVal Edit As Action(Of Control))
        Search.dgvFilter.CurrentCell = Search.dgvFilter.Rows(0).Cells(Column)
        Search.dgvFilter.BeginEdit(True)
        Edit(Search.dgvFilter.EditingControl)
    End Sub

    Private Function Found(ByVal Search As FormMain) As String()
        Return Search.m_dtData.Rows.Cast(Of DataRow).Select(Function(r) r("Partname").ToString.Trim).OrderBy(Function(n) n).ToArray
    End Function

    ''' <summary>The parts the result grid shows, in its order, past any new-entry row.</summary>
    Private Function GridParts(ByVal Search As FormMain) As String()
        Return Search.dgvData.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("Partname").Value.ToString.Trim).ToArray
    End Function

    <Fact>
    Public Sub SearchShowsAndCountsTheMatchingPartsAndACheckedNodeRestrictsIt()
        ConnectedWithParts("Search")
        Dim search As FormMain = CMyApp.g_frmMain
        ' As opened, the search lists all parts.
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() search.tsbSearch.PerformClick()))
        Assert.Equal({"C1", "R1", "R2"}, Found(search))
        ' A property picked from the Property cell's list and a value typed into the Value cell; the Search button takes no focus.
        EditFilterCell(search, "Property", Sub(c) CType(c, ComboBox).SelectedIndex = CType(c, ComboBox).FindStringExact("CADSTAR Description"))
        EditFilterCell(search, "Value", Sub(c) c.Text = "Resistor*")
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() search.tsbSearch.PerformClick()))
        Assert.Equal({"R1", "R2"}, Found(search))
        Assert.Contains("Partnumber", search.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name))
        TestProgram.WaitFor(Function() search.tslRecCount.Text = "2 found", 5)
        Assert.Equal("2 found", search.tslRecCount.Text)
        ' Part details show the current part, inside the Tree pane's visible area.
        search.PartDetailsToolStripMenuItem.PerformClick()
        Assert.Equal(search.dgvData.CurrentRow.Cells("Partname").Value.ToString, search.txtPartName.Text)
        ' (FormMain, an MDI child of the hidden FormMaster, is not shown: the bounds are added up to the pane.)
        Dim inPane As Rectangle = search.txtPartName.Bounds
        For Each parent As Control In {search.pnlPartDetails, search.pnlAllDetails, search.dcwTree.ContainerPanel}
            inPane.Offset(parent.Location)
        Next
        Assert.True(search.dcwTree.ClientRectangle.Contains(inPane), inPane.ToString)
        ' The column chooser without Description: the grid shows the chosen columns.
        Dim chosen As ArrayList = CType(search.g_arlSelectedCols.Clone, ArrayList)
        TestProgram.AnswerDialogs(Sub() search.ColumnChooserToolStripMenuItem.PerformClick(), Answer:=Sub(f)
                                                                                                       Dim chooser As FormColumnChooser = TryCast(f, FormColumnChooser)
                                                                                                       If chooser Is Nothing Then Exit Sub
                                                                                                       chooser.RemoveCol(chooser.dgvSelectedCols.Rows.Cast(Of DataGridViewRow).Single(Function(r) "Parts.Description".Equals(r.Cells(0).Value)))
                                                                                                       chooser.cmdOk.PerformClick()
                                                                                                   End Sub)
        Dim shown As String() = search.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DataPropertyName).ToArray
        search.g_arlSelectedCols = chosen
        search.WriteRegistryEntries()
        Assert.Equal(search.m_dtData.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName), shown)
        Assert.DoesNotContain("Description", shown)
        ' The library tree (here from a navigation CSV): a checked part node keeps the search to that part.
        Dim csv As String = IO.Path.Combine(TestProgram.DataFolder, "tree.csv")
        IO.File.WriteAllText(csv, "ID;ParentID;Name;Action" & vbCrLf & "1;0;Lib;" & vbCrLf & "2;1;R1;" & vbCrLf & "3;1;C1;" & vbCrLf)
        CMyApp.g_insLibTree.ImportNavigationCSV(TestProgram.DataFolder, "tree.csv")
        search.FillTree()
        search.trvLibTree.Nodes(0).Nodes(0).Checked = True
        TestProgram.Raise(search, "Search_Click", EventArgs.Empty)
        Assert.Equal({"R1"}, Found(search))
        ' A search that finds nothing says so.
        SetFilter(search, "Parts.Description", "Inductor*")
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(search, "Search_Click", EventArgs.Empty)))
        Assert.Empty(Found(search))
        ' The next search's grid shows just its parts, also after a click on the grid's last row.
        SetFilter(search, "Parts.Description", "Resistor*")
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(search, "Search_Click", EventArgs.Empty)))
        Assert.Equal({"R1"}, GridParts(search))
        search.dgvData.CurrentCell = search.dgvData.Rows(search.dgvData.Rows.Count - 1).Cells(0)
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(search, "Search_Click", EventArgs.Empty)))
        Assert.Equal({"R1"}, GridParts(search))
    End Sub

    <Fact>
    Public Sub QuerySavedUnderANameIsLoadedAgainAndKeptInTheFavoritesAndANamelessOneIsRefused()
        Dim constr As String = ConnectedWithParts("Queries")
        Dim search As FormMain = CMyApp.g_frmMain
        SetFilter(search, "Parts.Partnumber", "200")
        search.dgvFilter.Rows(0).Cells("Comparator").Value = "="
        Dim chooser As FormFilterChooser = Nothing
        Dim saveAs = Sub(name As String)
                         TestProgram.Raise(search, "SaveQuery_Click", EventArgs.Empty)
                         chooser = Application.OpenForms.OfType(Of FormFilterChooser).Single
                         chooser.txtNewName.Text = name
                         TestProgram.Raise(chooser, "cmdOk_Click", EventArgs.Empty)
                     End Sub
        ' Without a name the query is not kept, and the user is asked for one.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() saveAs("")))
        saveAs("Capacitors")
        Assert.Equal({"Capacitors"}, Names(constr, CMyApp.g_FilterMemoryTable))
        ' Cleared, then opened again: the filter row comes back and the search runs on it.
        TestProgram.Raise(search, "ClearFilterToolStripMenuItem_Click", EventArgs.Empty)
        TestProgram.Raise(search, "OpenQuery_Click", EventArgs.Empty)
        ' The opened query goes into the favourites, which the menu and Organize Favorites list.
        Dim favorites = Function() chooser.MenuStrip1.Items.Cast(Of ToolStripMenuItem).Single.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() chooser.AddToFavoritesToolStripMenuItem1.PerformClick()))
        Assert.Contains("Capacitors", favorites())
        Dim organized As String() = Nothing
        TestProgram.AnswerDialogs(Sub() chooser.OrganizeFavoritesToolStripMenuItem.PerformClick(), Answer:=Sub(f)
                                                                                                        Dim organize As FormOrganizeFavorites = TryCast(f, FormOrganizeFavorites)
                                                                                                        If organize Is Nothing Then Exit Sub
                                                                                                        organized = organize.trvFilesAndFolders.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
                                                                                                        organize.trvFilesAndFolders.SelectedNode = organize.trvFilesAndFolders.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Capacitors")
                                                                                                        organize.cmdDelete.PerformClick()
                                                                                                        organize.cmdClose.PerformClick()
                                                                                                    End Sub)
        Assert.Contains("Capacitors", organized)
        Assert.DoesNotContain("Capacitors", favorites())
        TestProgram.Raise(chooser, "cmdOk_Click", EventArgs.Empty)
        Assert.Equal("200", search.dgvFilter.Rows(0).Cells("Value").Value)
        Assert.Equal("CADSTAR Partnumber", search.dgvFilter.Rows(0).Cells("Property").FormattedValue)
        Assert.Equal({"C1"}, Found(search))
    End Sub

    ''' <summary>A CSV file (";" and '"') in a folder of its own, with the schema.ini section the CSV wizard writes for it.</summary>
    Private Function CsvFolder(ByVal ParamArray Lines() As String) As String
        Dim folder As String = IO.Path.Combine(TestProgram.DataFolder, "csv-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "stock.csv"), String.Join(vbCrLf, Lines) & vbCrLf)
        Assert.True(New CSchemaIni().WriteSchemaIni(5, "System.Data.SqlClient", CDbCom.g_ConnectionString, _
            New ArrayList From {"[stock.csv]", "Format=Delimited(;)", "ColNameHeader=True", "CharacterSet=ANSI", "TextDelimiter="""}, New ArrayList From {folder}))
        Return folder
    End Function

    ''' <summary>A column of a table (its Name column unless another is named), sorted, read through the alias layer.</summary>
    Private Function Names(ByVal constr As String, ByVal Table As String, Optional ByVal Column As String = "Name") As String()
        Dim dt As DataTable = New CDbCom_L1().SelectWhere(5, "System.Data.SqlClient", constr, New ArrayList From {Table}, New ArrayList From {Table, Column}, Nothing, New ArrayList From {Table, Column, "ASC"}, Nothing)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(Column).ToString.Trim).ToArray
    End Function

    Private Function StockRows(ByVal constr As String, ByVal Table As String) As String()
        Dim dt As DataTable = New CDbCom_L1().SelectWhere(5, "System.Data.SqlClient", constr, New ArrayList From {Table}, _
            New ArrayList From {Table, "Name", Table, "Number", Table, "Note"}, Nothing, New ArrayList From {Table, "Name", "ASC"}, Nothing)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) v.ToString.Trim))).ToArray
    End Function

    ''' <summary>
    ''' The CSV wizard (FormCSVImport, as Form2 opens it) on a folder's stock.csv, with ";" as the
    ''' delimiter: forward to the table step, where TableStep chooses the table, then Import now.
    ''' </summary>
    Private Sub ImportThroughWizard(ByVal Folder As String, ByVal TableStep As Action(Of FormCSVImport))
        Dim wizard As New FormCSVImport With {.ShowFormat = FormCSVImport.eShowFormat.Partslist}
        TestProgram.AnswerDialogs(Sub() wizard.Show(), Dialog:=wizard.OpenFileDialog1, FileName:=IO.Path.Combine(Folder, "stock.csv"))
        wizard.rbtSemicolon.Checked = True
        For i As Integer = 1 To 4
            TestProgram.AnswerDialogs(Sub() TestProgram.Raise(wizard, "cmdForward_Click", EventArgs.Empty))
        Next
        TableStep(wizard)
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(wizard, "cmdForward_Click", EventArgs.Empty))
        wizard.Close()
    End Sub

    <Fact>
    Public Sub CsvIsImportedUpdatedExportedAndItsTableCopied()
        Dim constr As String = ConnectedWithParts("Csv")
        Dim db As New CDbCom_L1
        ' Imported through the CSV wizard into a new table: the rows come through the Jet text stand-in and SqlBulkCopy.
        Dim folder As String = CsvFolder("Name;Number;Note", "A;1;first", "B;2;""second; with delimiter""", "C;3;third")
        ImportThroughWizard(folder, Sub(wizard) wizard.txtTableName.Text = "Stock")
        Assert.Equal({"A|1|first", "B|2|second; with delimiter", "C|3|third"}, StockRows(constr, "Stock"))
        ' A new table of a name that is taken is refused, and the table stays as it was.
        Assert.False(db.CheckedCSVFileImport(5, "System.Data.SqlClient", constr, New ArrayList From {folder}, New ArrayList From {"stock.csv"}, _
                                             New ArrayList From {"Stock"}, ";"c, """"c, Nothing, Nothing, CString.eCharacterFormat.ANSI, 8000, False))
        Assert.Equal(3, StockRows(constr, "Stock").Length)
        ' Imported again with one row changed into the existing table, with Name as its reference field: that row is updated.
        folder = CsvFolder("Name;Number;Note", "A;1;first", "B;2;changed", "C;3;third")
        ImportThroughWizard(folder, Sub(wizard)
                                        wizard.rbtTableExistingTable.Checked = True
                                        wizard.cboExistingTables.SelectedItem = "Stock"
                                        wizard.clbTableColumns.SetItemChecked(wizard.clbTableColumns.Items.IndexOf("Name"), True)
                                    End Sub)
        Assert.Equal({"A|1|first", "B|2|changed", "C|3|third"}, StockRows(constr, "Stock"))
        ' Exported to CSV, the rows come back.
        Dim csv As String = IO.Path.Combine(folder, "export.csv")
        Assert.True(New CString().DataReaderToCSV(5, "System.Data.SqlClient", constr, New ArrayList From {"Stock"}, New ArrayList From {"Stock", "Name", "Stock", "Number", "Stock", "Note"}, _
                                                  Nothing, New ArrayList From {"Stock", "Name", "ASC"}, False, csv, ";"c))
        Assert.Equal({"A;1;first", "B;2;changed", "C;3;third"}, IO.File.ReadAllLines(csv).Skip(1).Select(Function(l) l.Replace("""", "")))
        ' Copied in the copy-table window, the new table holds the same rows.
        Dim copy As New FormCopyTable
        copy.txtTabName.Text = db.GetRealName(5, "System.Data.SqlClient", constr, "Stock")
        copy.txtNewTabName.Text = "StockCopy"
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(copy, "cmdCopy_Click", EventArgs.Empty))
        Assert.Equal(3, New CDbCom().FillDataTable("System.Data.SqlClient", constr, "SELECT * FROM [StockCopy]").Rows.Count)
    End Sub

    <Fact>
    Public Sub LockSetIsSeenWithItsUserAndReleasedIsFree()
        ConnectedWithParts("Locks")
        Dim locks As New FormLockTest
        Dim click = Function(button As String) As String
                        TestProgram.Raise(locks, button & "_Click", EventArgs.Empty)
                        Return locks.lblResult.Text
                    End Function
        Dim asUser = Sub(user As String)
                         CDbCom.g_Current_User = user
                         CDbCom.g_ConnectionString = m_server.ConnectionString("SYNORIX_MRPLINK_10_Locks", user)
                     End Sub
        Assert.Equal("True", click("Button1"))
        ' The shared lock table names its owner without the password of the connection.
        Dim owner As String = New CDbCom_L1().SelectWhere(5, "System.Data.SqlClient", CDbCom.g_ConnectionString, New ArrayList From {"MyLockTable"}, New ArrayList From {"MyLockTable", "LockID"}).Rows(0)(0).ToString
        Assert.Contains("User ID=sa", owner)
        Assert.DoesNotContain("secret", owner)
        ' Another user sees it locked, by the first one, and can't take it.
        asUser("bob")
        Assert.Equal("True", click("Button2"))
        Assert.EndsWith("_sa", click("Button3").Trim)
        Assert.Equal("False", click("Button1"))
        ' Released by its user, it is free for the other.
        asUser("sa")
        Assert.Equal("True", click("Button4"))
        asUser("bob")
        Assert.Equal("False", click("Button2"))
        Assert.Equal("True", click("Button1"))
    End Sub


    <Fact>
    Public Sub UserAddedToAGroupIsListedAsMemberAndRemovedIsGone()
        ConnectedWithParts("Users")
        Dim admin As New Form_UserGroup_Administration
        TestProgram.AnswerDialogs(Sub() admin.Show())
        Dim rowOf = Function(grid As DataGridView, text As String) grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) c.OwningColumn.Visible AndAlso If(c.Value, "").ToString.Trim = text))
        Dim memberships = Function() admin.dgvMyGroups.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(r.Cells.Count - 1).Value.ToString.Trim).ToArray
        ' The administrator, added to the group Guest, is listed as its member.
        admin.dgvUser.CurrentCell = rowOf(admin.dgvUser, "sa").Cells(0)
        Assert.Equal({"Administrator"}, memberships())
        admin.dgvAllGroups.CurrentCell = rowOf(admin.dgvAllGroups, "Guest").Cells(0)
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(admin, "cmdAddGroup_Click", EventArgs.Empty))
        Assert.Equal({"Administrator", "Guest"}, memberships())
        ' Removed from it, that membership is gone.
        admin.dgvMyGroups.CurrentCell = rowOf(admin.dgvMyGroups, "Guest").Cells(0)
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(admin, "cmdRemoveGroup_Click", EventArgs.Empty))
        Assert.Equal({"Administrator"}, memberships())
        ' The group window keeps the group Administrator when its row is deleted.
        Dim groups As New Form_Group_Administration
        TestProgram.AnswerDialogs(Sub() groups.Show())
        groups.dgvAnzeige.CurrentCell = rowOf(groups.dgvAnzeige, "Administrator").Cells.Cast(Of DataGridViewCell).First(Function(c) c.OwningColumn.Visible)
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(groups, "cmdDelete_Click", EventArgs.Empty))
        Assert.NotNull(rowOf(groups.dgvAnzeige, "Administrator"))
    End Sub


    <Fact>
    Public Sub EveryEntryOfTheShippedMenuOpensItsWindow()
        ConnectedWithParts("Menu")
        Dim opened As New List(Of String), entries As New List(Of String)
        For Each top As ToolStripMenuItem In CMyApp.g_frmMaster.MenuStrip1.Items.OfType(Of ToolStripMenuItem).Where(Function(i) TypeOf i.Tag Is Integer).ToList
            For Each item As ToolStripMenuItem In top.DropDownItems.OfType(Of ToolStripMenuItem).ToList
                entries.Add(item.Text)
                Dim before As Integer = CMyApp.g_frmMaster.MdiChildren.Length
                TestProgram.AnswerDialogs(Sub() item.PerformClick())
                If CMyApp.g_frmMaster.MdiChildren.Length > before Then opened.Add(item.Text)
            Next
        Next
        Assert.Equal(19, entries.Count)
        Assert.Equal(entries, opened)
    End Sub


    <Fact>
    Public Sub PartsStockTreeIsBuiltFromTheChosenReferenceColumn()
        Dim constr As String = ConnectedWithParts("StockTree")
        Dim db As New CDbCom_L1
        Dim stock As New ArrayList From {"PartsStock"}
        Call db.AddColumns(5, "System.Data.SqlClient", constr, stock, New ArrayList From {"PartsStock", "Article", "varchar(100)", "Default ''", "PartsStock", "Shelf", "varchar(100)", "Default ''"})
        For Each row As String() In {New String() {"R1", "North"}, New String() {"R2", "North"}, New String() {"C1", "South"}}
            Call db.InsertInto(5, "System.Data.SqlClient", constr, stock, New ArrayList From {"PartsStock", "Article", "'" & row(0) & "'", "PartsStock", "Shelf", "'" & row(1) & "'"})
        Next
        Dim build As New FormBuildPartsStockTree
        TestProgram.AnswerDialogs(Sub() build.Show())
        build.cbxCols.SelectedItem = "Shelf"
        build.rbtBuildCsv.Checked = True
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(build, "cmdOK_Click", EventArgs.Empty))
        ' The parts-stock view's tree has one node for each value of the column. (Mono lists no window of the
        ' hidden FormMaster among the open forms, so the view is filled here as the window would.)
        CMyApp.g_frmPartsStock.FillTree()
        Assert.Equal({"North", "South"}, CMyApp.g_frmPartsStock.trvLibTree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' With no columns chosen, the view's search shows the table's columns.
        TestProgram.Raise(CMyApp.g_frmPartsStock, "Search_Click", EventArgs.Empty)
        Assert.Equal({"SYSTEM_MRPLINK_ID", "Article", "Shelf"}, CMyApp.g_frmPartsStock.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name))
    End Sub

    ''' <summary>
    ''' A library folder of the CAD stand-in, named in its settings, whose Partlibs.lst lists the
    ''' parts library Parts.LIB: its tree, and two parts with old (*) and new ($) attributes.
    ''' </summary>
    Private Function CadLibraryFolder() As String
        Dim folder As String = IO.Path.Combine(TestProgram.DataFolder, "library-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllLines(IO.Path.Combine(folder, "Parts.LIB"), { _
            "+N0 Parts", "+N1 Resistors", "R_0805", "+N1 Capacitors", "C_0805", _
            ".R_0805 (R-100) :1 ;Resistor 0805", "R0805 (SMD)", "*VAL 10K", "$Tolerance (5%)", "RES (A)", "1 2", "/GND 2 &", "/VCC 1", _
            ".C_0805 (C-200) ;Capacitor 0805", "C0805", "*VAL 100N", "$Tolerance (10%)", "CAP", "1 2", ".END"})
        IO.File.WriteAllText(IO.Path.Combine(folder, "Partlibs.lst"), "; parts libraries" & vbCrLf & "Parts" & vbCrLf)
        IO.File.WriteAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CadApplication.settings"), "LibraryPaths=" & folder & vbCrLf)
        Return folder
    End Function

    ''' <summary>The nodes of a tree, each as its path of texts.</summary>
    Private Function TreePaths(ByVal Nodes As TreeNodeCollection) As String()
        Return Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n.FullPath}.Concat(TreePaths(n.Nodes))).ToArray
    End Function

    <Fact>
    Public Sub PartsLibraryIsImportedExportedAndRemovedThroughThePartsWindow()
        Dim constr As String = ConnectedWithParts("CadParts")
        Dim folder As String = CadLibraryFolder()
        Dim library As String = IO.Path.Combine(folder, "Parts.LIB")
        Dim parts As New FormReadParts
        TestProgram.AnswerDialogs(Sub() parts.Show())
        ' Locked by another user, the library is left out, and the window says so.
        IO.File.WriteAllText(IO.Path.Combine(folder, "~Parts.LIB"), "anna")
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() parts.ImportToolStripMenuItem.PerformClick()))
        Assert.Equal({"C1", "R1", "R2"}, Names(constr, "Parts", "Partname"))
        IO.File.Delete(IO.Path.Combine(folder, "~Parts.LIB"))
        ' Imported: its parts with their attributes, and the library's tree.
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() parts.ImportToolStripMenuItem.PerformClick()))
        Assert.Equal({".C_0805", ".R_0805", "C1", "R1", "R2"}, Names(constr, "Parts", "Partname"))
        Assert.Equal({"100N", "10K"}, Names(constr, "Parts_Stern", "*VAL"))
        Assert.Equal({"10%", "5%"}, Names(constr, "Parts_Att", "Tolerance"))
        Assert.Equal({"Parts", "Parts\Resistors", "Parts\Resistors\.R_0805", "Parts\Capacitors", "Parts\Capacitors\.C_0805"}, TreePaths(parts.trvLibTree.Nodes))
        ' A signal line continued by "&" is one row.
        Assert.Equal({"/GND 2 &" & vbCrLf & "/VCC 1"}, Names(constr, "Parts_Con", "Value"))
        Dim rows = Function() String.Join("|", Names(constr, "Parts", "Partname").Concat(Names(constr, "Parts_Map", "Symbol")).Concat(Names(constr, "Parts_Con", "Value")).Concat(TreePaths(parts.trvLibTree.Nodes)))
        Dim imported As String = rows()
        ' Exported from a part's node: the library file again, after the export's header comments and with blank lines between the parts.
        Dim original As String() = IO.File.ReadAllLines(library)
        parts.trvLibTree.SelectedNode = parts.trvLibTree.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() parts.ExportToolStripMenuItem.PerformClick()))
        Assert.Equal(original, IO.File.ReadAllLines(library).Where(Function(l) l <> "" AndAlso Not l.StartsWith("#")))
        ' Imported again, the exported library gives the same rows.
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() parts.ImportToolStripMenuItem.PerformClick()))
        Assert.Equal(imported, rows())
        ' Removed: its rows and its tree are gone.
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() parts.RemoveToolStripMenuItem.PerformClick()))
        Assert.Equal({"C1", "R1", "R2"}, Names(constr, "Parts", "Partname"))
        Assert.Empty(Names(constr, "Parts_Att", "Tolerance"))
        Assert.Empty(parts.trvLibTree.Nodes)
    End Sub

    ''' <summary>The symbols window as the parts window's menu item opens it, with the first library ticked, started and waited for.</summary>
    Private Sub RunSymbolsWindow(ByVal Parts As FormReadParts, ByVal Item As ToolStripMenuItem)
        Item.PerformClick()
        Dim pics As FormReadPics = Application.OpenForms.OfType(Of FormReadPics).Last
        pics.cbxScm.Checked = True
        pics.dgvLibs.Rows(0).Cells(0).Value = True
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub()
                                                       pics.cmdPicsImport.PerformClick()
                                                       TestProgram.WaitFor(Function() pics.IsDisposed)
                                                   End Sub))
    End Sub

    <Fact>
    Public Sub SymbolsAreImportedIntoTheirTableAndExportedBackIntoTheLibrary()
        Dim constr As String = ConnectedWithParts("CadPics")
        Dim symbols As String = IO.Path.Combine(CadLibraryFolder(), "SCM")
        IO.Directory.CreateDirectory(symbols)
        IO.File.WriteAllText(IO.Path.Combine(symbols, "RES (A).csa"), "symbol RES" & vbCrLf)
        IO.File.WriteAllText(IO.Path.Combine(symbols, "CAP (B).csa"), "symbol CAP" & vbCrLf)
        Dim parts As New FormReadParts
        TestProgram.AnswerDialogs(Sub() parts.Show())
        RunSymbolsWindow(parts, parts.ImportPicsToolStripMenuItem)
        Assert.Equal({"CAP", "RES"}, Names(constr, "ScmSymbolTable", "Symbol"))
        Assert.Equal({"A", "B"}, Names(constr, "ScmSymbolTable", "Alternate-Symbol"))
        ' Each symbol names the library it came from, and the library's symbol folder.
        Assert.Equal({IO.Path.GetFileName(IO.Path.GetDirectoryName(symbols))}, Names(constr, "ScmSymbolTable", "LibName").Distinct)
        Assert.Equal({symbols & IO.Path.DirectorySeparatorChar}, Names(constr, "ScmSymbolTable", "FilePath").Distinct)
        ' Exported, the library has its symbols again, with their text.
        IO.Directory.Delete(symbols, True)
        RunSymbolsWindow(parts, parts.ExportPicsToolStripMenuItem)
        Assert.Equal({"CAP (B).csa", "RES (A).csa"}, IO.Directory.GetFiles(symbols).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.Contains("symbol RES", IO.File.ReadAllText(IO.Path.Combine(symbols, "RES (A).csa")))
    End Sub

    <Fact>
    Public Sub CadClassTestWindowsShowWhatTheCadApplicationAnswersAndTheLibraryEditorOpensOnAFolder()
        ConnectDialog().Close()
        Dim folder As String = CadLibraryFolder()
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CadApplication.settings"), "DesignName=Board" & vbCrLf & "InitialDesignPath=/designs" & vbCrLf)
        Dim forms As WindowsApplication1.My.MyProject.MyForms = WindowsApplication1.My.MyProject.Forms
        TestProgram.Raise(CMyApp.g_frmMaster, "CadstarClassesToolStripMenuItem_Click", EventArgs.Empty)
        Dim bench As CadstarClass_Check = Application.OpenForms.OfType(Of CadstarClass_Check).Last
        bench.cmdCadstarApp.PerformClick()
        forms.FormCadstarApp_ws.cmdConnect.PerformClick()
        Assert.Equal("Connect was successful", forms.FormCadstarApp_ws.Label1.Text)
        forms.FormCadstarApp_ws.cmdGetDesign.PerformClick()
        Assert.Equal("Board", forms.FormCadstarApp_ws.Label1.Text)
        forms.FormCadstarApp_ws.cmdGetInitialDesignPath.PerformClick()
        forms.FormGetInitialDesignPath.cmdGetInitialDesignPath.PerformClick()
        Assert.Equal("/designs", forms.FormGetInitialDesignPath.TextBox1.Text)
        forms.FormCadstarApp_ws.cmdGetLibrariePaths.PerformClick()
        forms.FormGetLibrariePaths.cmdGetLibrariePaths.PerformClick()
        Assert.Equal(folder, forms.FormGetLibrariePaths.DataGridView1.Rows(0).Cells(0).Value)
        bench.cmdLibraries.PerformClick()
        forms.FormLibraries_ws.cmdGetLibraryDisplayName.PerformClick()
        forms.FormGetLibraryDisplayName.TextBox1.Text = folder
        forms.FormGetLibraryDisplayName.cmdGetLibraryDisplayName.PerformClick()
        Assert.Equal(IO.Path.GetFileName(folder), forms.FormGetLibraryDisplayName.TextBox1.Text)
        ' The symbol's picture shows; closing, the window deletes it from the temporary folder without a word.
        forms.FormCadstarApp_ws.cmdGetImageForSymbol.PerformClick()
        forms.FormGetImageSymbole.TextBox1.Text = "RES"
        forms.FormGetImageSymbole.cmdGetImageSymbole_SCM.PerformClick()
        Assert.NotNull(forms.FormGetImageSymbole.PictureBox1.Image)
        Assert.True(IO.File.Exists(CMyApp.g_strPicPathSCM))
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() forms.FormGetImageSymbole.Close()))
        Assert.False(IO.File.Exists(CMyApp.g_strPicPathSCM))
        ' The library editor opens on a library folder, and says so where there is none.
        Dim editor As New FormLibEditor
        editor.Show()
        editor.TextBox2.Text = folder
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() editor.Button1.PerformClick()))
        editor.TextBox2.Text = IO.Path.Combine(folder, "missing")
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() editor.Button1.PerformClick()))
    End Sub

End Class
