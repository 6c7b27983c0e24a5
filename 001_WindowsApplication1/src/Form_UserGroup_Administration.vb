''' <summary>
''' Manages users, the groups each user belongs to, and each user's representatives, all shown in
''' data grid views backed by database tables. On load and refresh, the three master grids (users,
''' all groups, and all users as possible representatives) are filled, and every column except the
''' name column is hidden. Selecting a user refills the two dependent grids with that user's group
''' links and representative links. The add and remove buttons read the key from column 0 of the
''' current rows, insert or delete a row in a link table, then refill the dependent grids. Editing a
''' cell in the user grid inserts a new user or updates an existing one, and then reloads the master
''' grids. Every query goes to the data layer as flat ArrayLists of table, column, operator and
''' value entries, with values wrapped in SQL single quotes.
''' </summary>
Public Class Form_UserGroup_Administration
    ''' <summary>
    ''' Foreign-key column names used when building link-table queries, inserts and deletes. FK_User
    ''' names the owning user in both the user-group and the user-representative tables, so one
    ''' field serves both. FK_Group and FK_Representative name the other side of each link.
    ''' </summary>
    Dim m_strFkGroup As String = "FK_Group"
    Dim m_strFkUser As String = "FK_User"
    Dim m_strFkRepresentative As String = "FK_Representative"


    ''' <summary>
    ''' Fills the three master grids one after another and reuses the same ArrayLists, clearing each
    ''' list before it is rebuilt so that no entries carry over from the previous section. It is
    ''' called on load, on refresh, after a user cell is edited and after a user is deleted. No
    ''' conditions are passed, so every row of each table is loaded.
    ''' </summary>
    Sub FillDataGridViewNewStandard()
        Dim c_CDbCom_L1 As New CDbCom_L1
        Dim myDataGridView As New CControls.CDataGridView
        Dim arrTableNames As ArrayList
        Dim arrColumnNames As ArrayList
        Dim arrConditions As ArrayList
        Dim arrOrderBy As ArrayList
        Dim TempDataTable As DataTable
        Dim UniquDataTable As DataTable
        Dim c_GroupAdmin As CGroupUserAdmin

        Dim intColumnCount As Integer
        Dim intCount As Integer

        arrTableNames = New ArrayList
        arrColumnNames = New ArrayList
        arrConditions = New ArrayList
        arrOrderBy = New ArrayList
        TempDataTable = New DataTable
        UniquDataTable = New DataTable
        c_GroupAdmin = New CGroupUserAdmin

        '------------------------------------------------------------------- 
        ' User
        '------------------------------------------------------------------- 
        '------------------------------------------------------------------- 
        ' Parameters
        '------------------------------------------------------------------- 

        '--- Alle Tabellen 
        arrTableNames.Clear()
        ' The table list names a single table. The column list is built from (table, column)
        ' pairs, and "*" selects every column of that table.
        arrTableNames.Add(CMyApp.g_UserTable)
        arrColumnNames.Clear()
        arrColumnNames.Add(CMyApp.g_UserTable)
        arrColumnNames.Add("*")

        '--- Order by Felder
        arrOrderBy.Clear()
        ' Order-by entries come in threes: table, column, direction. Users are listed by their
        ' creation column, oldest first.
        arrOrderBy.Add(CMyApp.g_UserTable)
        arrOrderBy.Add(CDbCom_L1.g_strCreated)
        arrOrderBy.Add("Asc")

        '------------------------------------------------------------------- 
        ' Aufruf DatagridViewFill
        '------------------------------------------------------------------- 
        myDataGridView.Fill(Me.dgvUser, _
                        CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        Nothing, _
                        arrOrderBy, Nothing, 0, 0, True)

        ' Every column whose trimmed header is not User_Name is hidden rather than removed. The
        ' handlers below read column 0 as the row's key, and hiding the column keeps that value in
        ' the grid.
        intColumnCount = Me.dgvUser.Columns.Count

        For intCount = 0 To intColumnCount - 1

            If Trim(Me.dgvUser.Columns(intCount).HeaderText) = "User_Name" Then
                Me.dgvUser.Columns(intCount).Visible = True
            Else
                Me.dgvUser.Columns(intCount).Visible = False
            End If

        Next

        '------------------------------------------------------------------- 
        ' All Groups
        '------------------------------------------------------------------- 
        '------------------------------------------------------------------- 
        ' Parameters
        '------------------------------------------------------------------- 

        '--- Alle Tabellen 
        arrTableNames.Clear()
        ' Same pattern for the group table, sorted by Group_Name, with only the Group_Name column
        ' left visible.
        arrTableNames.Add(CMyApp.g_GroupTable)
        arrColumnNames.Clear()
        arrColumnNames.Add(CMyApp.g_GroupTable)
        arrColumnNames.Add("*")

        '--- Order by Felder
        arrOrderBy.Clear()
        arrOrderBy.Add(CMyApp.g_GroupTable)
        arrOrderBy.Add("Group_Name")
        arrOrderBy.Add("Asc")

        '------------------------------------------------------------------- 
        ' Aufruf DatagridViewFill
        '------------------------------------------------------------------- 
        myDataGridView.Fill(Me.dgvAllGroups, _
                        CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        Nothing, _
                        arrOrderBy, Nothing, 0, 0, True)
        intColumnCount = Me.dgvAllGroups.Columns.Count
        For intCount = 0 To intColumnCount - 1

            If Trim(Me.dgvAllGroups.Columns(intCount).HeaderText) = "Group_Name" Then
                Me.dgvAllGroups.Columns(intCount).Visible = True
            Else
                Me.dgvAllGroups.Columns(intCount).Visible = False
            End If

        Next


        '------------------------------------------------------------------- 
        ' All Representatives
        '------------------------------------------------------------------- 
        '------------------------------------------------------------------- 
        ' Parameters
        '------------------------------------------------------------------- 

        '--- Alle Tabellen 
        arrTableNames.Clear()
        ' Representative candidates come from the same user table as dgvUser, so every user can be
        ' picked as a representative. This grid is sorted by User_Name, while dgvUser is sorted by
        ' creation.
        arrTableNames.Add(CMyApp.g_UserTable)
        arrColumnNames.Clear()
        arrColumnNames.Add(CMyApp.g_UserTable)
        arrColumnNames.Add("*")

        '--- Order by Felder
        arrOrderBy.Clear()
        arrOrderBy.Add(CMyApp.g_UserTable)
        arrOrderBy.Add("User_Name")
        arrOrderBy.Add("Asc")

        '------------------------------------------------------------------- 
        ' Aufruf DatagridViewFill
        '------------------------------------------------------------------- 
        myDataGridView.Fill(Me.dgvAllRepresentatives, _
                        CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        Nothing, _
                        arrOrderBy, Nothing, 0, 0, True)
        intColumnCount = Me.dgvAllRepresentatives.Columns.Count
        For intCount = 0 To intColumnCount - 1

            If Trim(Me.dgvAllRepresentatives.Columns(intCount).HeaderText) = "User_Name" Then
                Me.dgvAllRepresentatives.Columns(intCount).Visible = True
            Else
                Me.dgvAllRepresentatives.Columns(intCount).Visible = False
            End If

        Next
    End Sub
    ''' <summary>
    ''' Fills dgvMyGroups and dgvMyRepresentatives for one user key. Each grid joins a link table to
    ''' the table that supplies the display name. The join condition is built as table, column,
    ''' operator, then a right-hand operand produced by CompareColumnToString, followed by AND and a
    ''' filter on the link table's FK_User. UserID is placed inside single quotes exactly as given,
    ''' with no quote doubling.
    ''' </summary>
    Sub FillDataGridViewUserDependent(ByVal UserID As String)
        Dim c_CDbCom_L1 As New CDbCom_L1
        Dim myDataGridView As New CControls.CDataGridView

        Dim arrTableNames As ArrayList
        Dim arrColumnNames As ArrayList
        Dim arrConditions As ArrayList
        Dim arrOrderBy As ArrayList
        Dim arrLeftJoinFields As ArrayList
        Dim arrForeignKeys As ArrayList
        Dim TempDataTable As DataTable
        Dim UniquDataTable As DataTable
        Dim c_GroupAdmin As CGroupUserAdmin

        Dim intColumnCount As Integer
        Dim intCount As Integer

        arrTableNames = New ArrayList
        arrColumnNames = New ArrayList
        arrConditions = New ArrayList
        arrOrderBy = New ArrayList
        arrLeftJoinFields = New ArrayList
        TempDataTable = New DataTable
        UniquDataTable = New DataTable
        c_GroupAdmin = New CGroupUserAdmin
        arrForeignKeys = New ArrayList

        '------------------------------------------------------------------- 
        ' My Groups
        '------------------------------------------------------------------- 

        '------------------------------------------------------------------- 
        ' Parameters
        '------------------------------------------------------------------- 

        '--- Alle Tabellen 
        arrTableNames.Clear()
        ' Link-table columns come first in the column list, followed by Group_Name from the group
        ' table. Column 0 of dgvMyGroups therefore comes from the link table, and
        ' cmdRemoveGroup_Click relies on this to delete the link row.
        arrTableNames.Add(CMyApp.g_UserGroupTable)
        arrTableNames.Add(CMyApp.g_GroupTable)

        arrColumnNames.Clear()
        arrColumnNames.Add(CMyApp.g_UserGroupTable)
        arrColumnNames.Add("*")

        arrColumnNames.Add(CMyApp.g_GroupTable)
        arrColumnNames.Add("Group_Name")

        '--- Conditions
        arrConditions.Clear()
        ' First condition: the group table's ID column equals the right-hand operand built below
        ' from the link table's FK_Group.
        arrConditions.Add(CMyApp.g_GroupTable)
        arrConditions.Add(CDbCom_L1.g_strColID)
        arrConditions.Add("=")

        arrForeignKeys.Clear()
        arrForeignKeys.Add(CMyApp.g_UserGroupTable)
        arrForeignKeys.Add(m_strFkGroup)

        ' CompareColumnToString receives the (link table, FK_Group) pair, and the string it
        ' returns is appended as the right-hand side of the ID comparison. This ties each link row
        ' to its group.
        Dim strSubSelect As String = c_CDbCom_L1.CompareColumnToString(CDbCom.g_Providernummer, _
                                                                        CDbCom.g_ProviderSystemName, _
                                                                        CDbCom.g_ConnectionString, _
                                                                        arrForeignKeys)

        arrConditions.Add(strSubSelect)

        '--- And
        arrConditions.Add("AND")

        ' Second condition, joined by AND: only link rows whose FK_User equals the given user key
        ' are kept.
        arrConditions.Add(CMyApp.g_UserGroupTable)
        arrConditions.Add(m_strFkUser)
        arrConditions.Add("=")
        arrConditions.Add("'" & UserID & "'")

        '--- Order by Felder
        arrOrderBy.Clear()
        arrOrderBy.Add(CMyApp.g_GroupTable)
        arrOrderBy.Add("Group_Name")
        arrOrderBy.Add("Asc")

        '------------------------------------------------------------------- 
        ' Aufruf DatagridViewFill
        '------------------------------------------------------------------- 
        '-- Verhindert, dass Datagridview neu dargestellt wird.
        Me.dgvMyGroups.Enabled = False

        myDataGridView.Fill(Me.dgvMyGroups, _
                        CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        arrConditions, _
                        arrOrderBy, Nothing, 0, 0, True)

        ' Same visibility rule as in the master grids: only Group_Name is shown, and the link-row
        ' key stays in hidden column 0.
        intColumnCount = Me.dgvMyGroups.Columns.Count
        For intCount = 0 To intColumnCount - 1

            If Trim(Me.dgvMyGroups.Columns(intCount).HeaderText) = "Group_Name" Then
                Me.dgvMyGroups.Columns(intCount).Visible = True
            Else
                Me.dgvMyGroups.Columns(intCount).Visible = False
            End If

        Next
        ' The grid is switched back on only after the fill and the column hiding have finished.
        Me.dgvMyGroups.Enabled = True

        '------------------------------------------------------------------- 
        ' My Representatives
        '------------------------------------------------------------------- 
        '------------------------------------------------------------------- 
        ' Parameters
        '------------------------------------------------------------------- 

        '--- Alle Tabellen 
        arrTableNames.Clear()
        ' The user table is joined a second time here, but this time it supplies the
        ' representative's name. For example, a link row (FK_User 7, FK_Representative 9) matches
        ' user 9 through the ID condition and is kept by the FK_User = 7 filter, so user 9's name
        ' appears in user 7's list.
        arrTableNames.Add(CMyApp.g_UserRepresentativeTable)
        arrTableNames.Add(CMyApp.g_UserTable)

        arrColumnNames.Clear()
        arrColumnNames.Add(CMyApp.g_UserRepresentativeTable)
        arrColumnNames.Add("*")

        arrColumnNames.Add(CMyApp.g_UserTable)
        arrColumnNames.Add("User_Name")

        '--- Conditions
        arrConditions.Clear()
        arrConditions.Add(CMyApp.g_UserTable)
        arrConditions.Add(CDbCom_L1.g_strColID)
        arrConditions.Add("=")

        ' The right-hand operand is rebuilt from the (link table, FK_Representative) pair and
        ' overwrites strSubSelect from the group section.
        arrForeignKeys.Clear()
        arrForeignKeys.Add(CMyApp.g_UserRepresentativeTable)
        arrForeignKeys.Add(m_strFkRepresentative)
        strSubSelect = c_CDbCom_L1.CompareColumnToString(CDbCom.g_Providernummer, _
                                                                        CDbCom.g_ProviderSystemName, _
                                                                        CDbCom.g_ConnectionString, _
                                                                        arrForeignKeys)

        arrConditions.Add(strSubSelect)

        '--- And
        arrConditions.Add("AND")

        ' Restricts the representative links to those owned by the selected user.
        arrConditions.Add(CMyApp.g_UserRepresentativeTable)
        arrConditions.Add(m_strFkUser)
        arrConditions.Add("=")
        arrConditions.Add("'" & UserID & "'")

        '--- Order by Felder
        arrOrderBy.Clear()
        arrOrderBy.Add(CMyApp.g_UserTable)
        arrOrderBy.Add("User_Name")
        arrOrderBy.Add("Asc")

        '------------------------------------------------------------------- 
        ' Aufruf DatagridViewFill
        '------------------------------------------------------------------- 
        Me.dgvMyRepresentatives.Enabled = False
        myDataGridView.Fill(Me.dgvMyRepresentatives, _
                        CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        arrConditions, _
                        arrOrderBy, Nothing, 0, 0, True)

        ' Only User_Name is visible, and column 0 keeps the link row's key for
        ' cmdRemoveRepresentative_Click.
        intColumnCount = Me.dgvMyRepresentatives.Columns.Count
        For intCount = 0 To intColumnCount - 1

            If Trim(Me.dgvMyRepresentatives.Columns(intCount).HeaderText) = "User_Name" Then
                Me.dgvMyRepresentatives.Columns(intCount).Visible = True
            Else
                Me.dgvMyRepresentatives.Columns(intCount).Visible = False
            End If

        Next
        Me.dgvMyRepresentatives.Enabled = True

    End Sub

    ''' <summary>
    ''' Links a user to a group only when no link row for that exact pair exists yet. Adding the
    ''' same group twice therefore leaves a single row. The number of inserted rows is evaluated but
    ''' not returned to the caller.
    ''' </summary>
    Sub AddGroup(ByVal UserID As String, ByVal GroupID As String)

        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrColumnNames As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean
        Dim TempTable As DataTable

        arrTableNames = New ArrayList
        arrValues = New ArrayList
        blnTest = False
        arrColumnNames = New ArrayList
        arrConditions = New ArrayList
        TempTable = New DataTable()

        '--- Table 
        arrTableNames.Add(CMyApp.g_UserGroupTable)

        '--- Columns
        arrColumnNames.Add(CMyApp.g_UserGroupTable)
        arrColumnNames.Add("*")

        '------------------------------------------------------------------- 
        ' Check if row already exists
        '------------------------------------------------------------------- 
        arrConditions.Add(CMyApp.g_UserGroupTable)
        arrConditions.Add(m_strFkUser)
        arrConditions.Add("=")
        arrConditions.Add("'" & UserID & "'")
        arrConditions.Add("AND")

        arrConditions.Add(CMyApp.g_UserGroupTable)
        arrConditions.Add(m_strFkGroup)
        arrConditions.Add("=")
        arrConditions.Add("'" & GroupID & "'")

        TempTable = c_DbCom_L1.SelectWhere(CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        arrConditions, _
                        Nothing, _
                        Nothing)

        ' If the pair already exists, the method ends without inserting and without any message to
        ' the user.
        Dim intRowCount As Integer = TempTable.Rows.Count

        If intRowCount < 1 Then
            '------------------------------------------------------------------- 
            ' Values
            '------------------------------------------------------------------- 
            arrValues.Add(CMyApp.g_UserGroupTable)
            arrValues.Add(m_strFkUser)
            arrValues.Add("'" & UserID & "'")

            arrValues.Add(CMyApp.g_UserGroupTable)
            arrValues.Add(m_strFkGroup)
            arrValues.Add("'" & GroupID & "'")


            '------------------------------------------------------------------- 
            ' Aufruf DatagridViewFill
            '------------------------------------------------------------------- 
            dblInsertedRows = c_DbCom_L1.InsertInto(CDbCom.g_Providernummer, _
            CDbCom.g_ProviderSystemName, _
            CDbCom.g_ConnectionString, _
            arrTableNames, _
            arrValues)

            If IsNumeric(dblInsertedRows) Then
                intInsertedRows = CInt(dblInsertedRows)
            End If

            If intInsertedRows = 1 Then
                blnTest = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like AddGroup but for representative links, and it also refuses to link a user to
    ''' themselves.
    ''' </summary>
    Sub AddRepresentative(ByVal UserID As String, ByVal RepresentativeID As String)
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrColumnNames As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean
        Dim TempTable As DataTable

        '--- Table ---'
        arrTableNames = New ArrayList
        '--- Columns ---'
        arrValues = New ArrayList()
        '--- Columns ---'
        arrColumnNames = New ArrayList
        arrConditions = New ArrayList
        blnTest = False
        TempTable = New DataTable()

        '--- Table 
        arrTableNames.Add(CMyApp.g_UserRepresentativeTable)

        '--- Columns
        arrColumnNames.Add(CMyApp.g_UserRepresentativeTable)
        arrColumnNames.Add("*")

        '------------------------------------------------------------------- 
        ' Check if row already exists
        '------------------------------------------------------------------- 
        arrConditions.Add(CMyApp.g_UserRepresentativeTable)
        arrConditions.Add(m_strFkUser)
        arrConditions.Add("=")
        arrConditions.Add("'" & UserID & "'")
        arrConditions.Add("AND")

        arrConditions.Add(CMyApp.g_UserRepresentativeTable)
        arrConditions.Add(m_strFkRepresentative)
        arrConditions.Add("=")
        arrConditions.Add("'" & RepresentativeID & "'")

        TempTable = c_DbCom_L1.SelectWhere(CDbCom.g_Providernummer, _
                        CDbCom.g_ProviderSystemName, _
                        CDbCom.g_ConnectionString, _
                        arrTableNames, _
                        arrColumnNames, _
                        arrConditions, _
                        Nothing, _
                        Nothing)

        Dim intRowCount As Integer = TempTable.Rows.Count

        ' An insert happens only when no matching link row exists and the two keys differ as
        ' strings. For example, keys "5" and "5" are rejected even when no row exists, while "5"
        ' and "05" would pass this test.
        If intRowCount < 1 And Not UserID = RepresentativeID Then

            '------------------------------------------------------------------- 
            ' Values
            '------------------------------------------------------------------- 
            arrValues.Add(CMyApp.g_UserRepresentativeTable)
            arrValues.Add(m_strFkUser)
            arrValues.Add("'" & UserID & "'")

            arrValues.Add(CMyApp.g_UserRepresentativeTable)
            arrValues.Add(m_strFkRepresentative)
            arrValues.Add("'" & RepresentativeID & "'")

            '------------------------------------------------------------------- 
            ' Aufruf DatagridViewFill
            '------------------------------------------------------------------- 
            dblInsertedRows = c_DbCom_L1.InsertInto(CDbCom.g_Providernummer, _
            CDbCom.g_ProviderSystemName, _
            CDbCom.g_ConnectionString, _
            arrTableNames, _
            arrValues)

            If IsNumeric(dblInsertedRows) Then
                intInsertedRows = CInt(dblInsertedRows)
            End If

            If intInsertedRows = 1 Then
                blnTest = True
            End If

        End If
    End Sub

    Private Sub dgvUser_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUser.CellClick

    End Sub

    Private Sub dgvUser_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUser.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes an edited dgvUser cell back to the database. A row with no key in column 0 is treated
    ''' as a new user and inserted. Otherwise the row is updated by its ID. In both cases the master
    ''' grids are reloaded afterwards. Any exception is shown in a message box and, when a debugger
    ''' is attached, breaks into it.
    ''' </summary>
    Private Sub dgvUser_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUser.CellValueChanged
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrColumnNames As ArrayList
        Dim arrConditions As ArrayList
        Dim blnTest As Boolean

        '--- Table ---'
        arrTableNames = New ArrayList
        '--- Columns ---'
        arrValues = New ArrayList()
        '--- Columns ---'
        arrColumnNames = New ArrayList
        blnTest = False
        arrConditions = New ArrayList


        Dim intColumn As Integer = e.ColumnIndex
        Dim intRow As Integer = e.RowIndex

        Dim blnNewRow As Boolean = False

        '------------------------------------------------------------------- 
        ' Unique Values for Insert 
        '------------------------------------------------------------------- 
        '------------------------------------------------------------------- 
        ' Reading Values from dgv
        '------------------------------------------------------------------- 
        Try
            Dim strNewValue As String
            Dim strColumnName As String
            Dim strUserID As String

            ' If the edited cell was cleared to Nothing, ToString throws, and the Catch block
            ' below shows the message.
            strNewValue = Me.dgvUser.Rows(intRow).Cells(intColumn).Value.ToString()
            ' The trimmed header text is used directly as the database column name, so the grid
            ' headers must match the user table's column names.
            strColumnName = Trim(Me.dgvUser.Columns(intColumn).HeaderText)


            arrTableNames.Add(CMyApp.g_UserTable)

            '--- Columns
            arrColumnNames.Add(CMyApp.g_UserTable)
            arrColumnNames.Add(strColumnName)
            ' For an update, the column list carries a (table, column, value) triple. Single
            ' quotes in the value are doubled, so O'Brien is sent as 'O''Brien'.
            arrColumnNames.Add("'" & Replace(strNewValue, "'", "''") & "'")

            '------------------------------------------------------------------- 
            ' Check if new row must be inserted
            '------------------------------------------------------------------- 

            If Me.dgvUser.Rows(intRow).Cells(0).Value Is Nothing Then
                blnNewRow = True
            End If

            ' An empty column 0 means the row has no stored key yet, which is the case for the
            ' grid's new row.
            If blnNewRow = True Then

                ' Insert User
                strNewValue = Me.dgvUser.Rows(intRow).Cells(intColumn).Value.ToString()
                ' Only the edited column is supplied for the new user. The other columns receive
                ' no value from this code.
                AddUser(strColumnName, strNewValue)


                '------------------------------------------------------------------- 
                ' Update
                '------------------------------------------------------------------- 
            Else

                ' For an existing row, the update is keyed on the ID value held in column 0.
                strUserID = Me.dgvUser.Rows(intRow).Cells(0).Value.ToString()

                arrConditions.Add(CMyApp.g_UserTable)
                arrConditions.Add(CDbCom_L1.g_strColID)
                arrConditions.Add("=")
                arrConditions.Add("'" & strUserID & "'")

                strNewValue = Me.dgvUser.Rows(intRow).Cells(intColumn).Value.ToString()

                c_DbCom_L1.UpdateWhere(CDbCom.g_Providernummer, _
                CDbCom.g_ProviderSystemName, _
                CDbCom.g_ConnectionString, _
                arrTableNames, _
                arrColumnNames, _
                arrConditions)

            End If

            ' Reloading after an insert brings the new user's key into column 0. Later edits to
            ' that row then take the update path instead of inserting a second user.
            FillDataGridViewNewStandard()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "MRPLINK CADSTAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' When a debugger is attached, execution also stops here after the error message is
            ' shown.
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()

        End Try
    End Sub

    ''' <summary>
    ''' Inserts a user row with a single column set, doubling single quotes in the value. Returns
    ''' True only when InsertInto reports exactly one inserted row. Any other count gives False.
    ''' </summary>
    Function AddUser(ByVal Column As String, ByVal Value As String) As Boolean
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrColumnValues As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean

        '--- Table ---'
        arrTableNames = New ArrayList
        '--- Columns ---'
        arrColumnValues = New ArrayList
        blnTest = False
        '--- Table and Value to insert
        arrTableNames.Add(CMyApp.g_UserTable)
        arrColumnValues.Add(CMyApp.g_UserTable)
        arrColumnValues.Add(Column)
        arrColumnValues.Add("'" & Replace(Value, "'", "''") & "'")


        dblInsertedRows = c_DbCom_L1.InsertInto(CDbCom.g_Providernummer, _
        CDbCom.g_ProviderSystemName, _
        CDbCom.g_ConnectionString, _
        arrTableNames, _
        arrColumnValues)

        If IsNumeric(dblInsertedRows) Then
            intInsertedRows = CInt(dblInsertedRows)
        End If

        If intInsertedRows = 1 Then
            blnTest = True
        End If

        AddUser = blnTest

    End Function

    ''' <summary>
    ''' Reloads the dependent grids for the user in the current dgvUser row. Any exception, for
    ''' example when there is no current row, is caught and leaves the grids as they were, with no
    ''' message.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim intRow As Integer
            Dim strFK_User As String

            intRow = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRow).Value.ToString
            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the user key and the group key from column 0 of the current rows in dgvUser and
    ''' dgvAllGroups. It then links them through AddGroup and reloads the selected user's dependent
    ''' grids, so the new group appears at once. Errors are shown in a message box.
    ''' </summary>
    Private Sub cmdAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddGroup.Click
        Try

            Dim intRow As Integer
            Dim strFK_User As String
            Dim intRowGroup As Integer
            Dim strFK_Group As String

            '------------------------------------------------------------------- 
            ' Read user row from dgvUser
            '------------------------------------------------------------------- 
            intRow = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRow).Value.ToString

            '------------------------------------------------------------------- 
            ' Read Group row from dgvAllGroups
            '------------------------------------------------------------------- 
            intRowGroup = dgvAllGroups.CurrentRow.Index
            strFK_Group = dgvAllGroups.Item(0, intRowGroup).Value.ToString

            AddGroup(strFK_User, strFK_Group)

            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "MRPLINK CADSTAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The representative key is read from dgvAllRepresentatives, which lists users, so the value
    ''' is a user key. AddRepresentative compares it with the owner's key before inserting.
    ''' Exceptions are caught without a message.
    ''' </summary>
    Private Sub cmdAddRepresentative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRepresentative.Click
        Try
            Dim intRow As Integer
            Dim strFK_User As String
            Dim intRowGroup As Integer
            Dim strRepresentative As String


            '------------------------------------------------------------------- 
            ' Read user row from dgvUser
            '------------------------------------------------------------------- 
            intRow = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRow).Value.ToString

            '------------------------------------------------------------------- 
            ' Read representative row from dgvAllRepresentatives
            '------------------------------------------------------------------- 
            intRowGroup = dgvAllRepresentatives.CurrentRow.Index
            strRepresentative = dgvAllRepresentatives.Item(0, intRowGroup).Value.ToString

            AddRepresentative(strFK_User, strRepresentative)

            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 0 of dgvMyGroups holds the link row's key, not the group's. Only the membership row
    ''' is deleted, and the group itself stays. The user key is then read again from dgvUser to
    ''' refresh the dependent grids.
    ''' </summary>
    Private Sub cmdRemoveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveGroup.Click
        Try
            Dim intRow As Integer
            Dim strGroup_ID As String
            Dim intRowUser As Integer
            Dim strFK_User As String

            '--- PK User_Group
            intRow = dgvMyGroups.CurrentRow.Index
            strGroup_ID = dgvMyGroups.Item(0, intRow).Value.ToString

            DeleteMyGroup(strGroup_ID)

            '--- PK User
            intRowUser = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRowUser).Value.ToString

            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the user in the first selected dgvUser cell's row, except when that key matches the
    ''' current user reported by the data layer. The row is taken from SelectedCells, not from
    ''' CurrentRow as in the other handlers.
    ''' </summary>
    Private Sub cmdDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteUser.Click

        Dim c_DbCom_L1 As New CDbCom_L1
        Try
            Dim arrArray As ArrayList
            Dim intRowUser As Integer
            Dim strUserID As String
            Dim strCurrentUser As String

            arrArray = New ArrayList

            intRowUser = Me.dgvUser.SelectedCells(0).RowIndex
            strUserID = Me.dgvUser.Rows(intRowUser).Cells(0).Value.ToString

            '------------------------------------------------------------------- 
            ' Check Wether The User To Delete Is Not Current User
            '------------------------------------------------------------------- 
            strCurrentUser = c_DbCom_L1.CurrentUser(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

            ' The comparison is a plain string comparison between the data layer's current user
            ' and the key in column 0.
            If Not strCurrentUser = strUserID Then

                ' Link rows that name this user as someone else's representative are deleted
                ' before the user row. The master grids are reloaded afterwards.
                DeleteMyEntriesAsRepresentative(strUserID)
                DeleteUser(strUserID)
                FillDataGridViewNewStandard()
            Else
                MessageBox.Show("You can't delete your own account.", "MRPLINK CADSTAR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "MRPLINK CADSTAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the user row whose ID equals the given key. Returns True only when DeleteWhere
    ''' reports exactly one deleted row.
    ''' </summary>
    Function DeleteUser(ByVal User_ID As String) As Boolean
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrSearchColumns As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean

        arrTableNames = New ArrayList
        arrValues = New ArrayList
        arrConditions = New ArrayList
        blnTest = False
        arrSearchColumns = New ArrayList

        arrTableNames.Add(CMyApp.g_UserTable)
        ' DeleteWhere takes its condition as a (table, column, operator, quoted value) group, the
        ' same shape as the select conditions.
        arrSearchColumns.Add(CMyApp.g_UserTable)
        arrSearchColumns.Add(CDbCom_L1.g_strColID)
        arrSearchColumns.Add("=")
        arrSearchColumns.Add("'" & User_ID & "'")


        dblInsertedRows = c_DbCom_L1.DeleteWhere(CDbCom.g_Providernummer, _
        CDbCom.g_ProviderSystemName, _
        CDbCom.g_ConnectionString, _
        arrTableNames, _
        arrSearchColumns)

        If IsNumeric(dblInsertedRows) Then
            intInsertedRows = CInt(dblInsertedRows)
        End If

        If intInsertedRows = 1 Then
            blnTest = True
        End If

        DeleteUser = blnTest

    End Function

    ''' <summary>
    ''' Deletes one user-group link row by its own ID, not by the user or group key. Returns True
    ''' only when exactly one row was removed.
    ''' </summary>
    Function DeleteMyGroup(ByVal RowID As String) As Boolean
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrSearchColumns As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean

        arrTableNames = New ArrayList
        arrValues = New ArrayList
        arrConditions = New ArrayList
        blnTest = False
        arrSearchColumns = New ArrayList

        arrTableNames.Add(CMyApp.g_UserGroupTable)
        arrSearchColumns.Add(CMyApp.g_UserGroupTable)
        arrSearchColumns.Add(CDbCom_L1.g_strColID)
        arrSearchColumns.Add("=")
        arrSearchColumns.Add("'" & RowID & "'")


        dblInsertedRows = c_DbCom_L1.DeleteWhere(CDbCom.g_Providernummer, _
        CDbCom.g_ProviderSystemName, _
        CDbCom.g_ConnectionString, _
        arrTableNames, _
        arrSearchColumns)

        If IsNumeric(dblInsertedRows) Then
            intInsertedRows = CInt(dblInsertedRows)
        End If

        If intInsertedRows = 1 Then
            blnTest = True
        End If

        DeleteMyGroup = blnTest

    End Function

    ''' <summary>
    ''' Deletes one user-representative link row by its own ID. Returns True only when exactly one
    ''' row was removed.
    ''' </summary>
    Function DeleteMyRepresentative(ByVal RowID As String) As Boolean
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrSearchColumns As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean

        arrTableNames = New ArrayList
        arrValues = New ArrayList
        arrConditions = New ArrayList
        blnTest = False
        arrSearchColumns = New ArrayList

        arrTableNames.Add(CMyApp.g_UserRepresentativeTable)
        arrSearchColumns.Add(CMyApp.g_UserRepresentativeTable)
        arrSearchColumns.Add(CDbCom_L1.g_strColID)
        arrSearchColumns.Add("=")
        arrSearchColumns.Add("'" & RowID & "'")


        dblInsertedRows = c_DbCom_L1.DeleteWhere(CDbCom.g_Providernummer, _
        CDbCom.g_ProviderSystemName, _
        CDbCom.g_ConnectionString, _
        arrTableNames, _
        arrSearchColumns)

        If IsNumeric(dblInsertedRows) Then
            intInsertedRows = CInt(dblInsertedRows)
        End If

        If intInsertedRows = 1 Then
            blnTest = True
        End If

        DeleteMyRepresentative = blnTest

    End Function

    ''' <summary>
    ''' Deletes every link row where the given user is the representative, whoever the owner is. The
    ''' return value is True only when exactly one row is removed. For example, if the user
    ''' represented two others, both rows go but the result is False, and if they represented
    ''' nobody, it is also False.
    ''' </summary>
    Function DeleteMyEntriesAsRepresentative(ByVal UserID As String) As Boolean
        Dim c_DbCom_L1 As New CDbCom_L1
        Dim arrTableNames As ArrayList
        Dim arrValues As ArrayList
        Dim arrSearchColumns As ArrayList
        Dim arrConditions As ArrayList
        Dim dblInsertedRows As Double
        Dim intInsertedRows As Integer
        Dim blnTest As Boolean

        arrTableNames = New ArrayList
        arrValues = New ArrayList
        arrConditions = New ArrayList
        blnTest = False
        arrSearchColumns = New ArrayList

        arrTableNames.Add(CMyApp.g_UserRepresentativeTable)
        arrSearchColumns.Add(CMyApp.g_UserRepresentativeTable)
        arrSearchColumns.Add(m_strFkRepresentative)
        arrSearchColumns.Add("=")
        arrSearchColumns.Add("'" & UserID & "'")

        dblInsertedRows = c_DbCom_L1.DeleteWhere(CDbCom.g_Providernummer, _
        CDbCom.g_ProviderSystemName, _
        CDbCom.g_ConnectionString, _
        arrTableNames, _
        arrSearchColumns)

        If IsNumeric(dblInsertedRows) Then
            intInsertedRows = CInt(dblInsertedRows)
        End If

        If intInsertedRows = 1 Then
            blnTest = True
        End If

        DeleteMyEntriesAsRepresentative = blnTest

    End Function

    ''' <summary>
    ''' Removes the representative link held in the current dgvMyRepresentatives row. Column 0 is
    ''' the link row's key, so the represented user's account is not touched. The dependent grids
    ''' are then reloaded for the user in dgvUser. Exceptions are caught without a message.
    ''' </summary>
    Private Sub cmdRemoveRepresentative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveRepresentative.Click
        Try
            Dim intRow As Integer
            Dim strRepresentative_Row_ID As String
            Dim intRowUser As Integer
            Dim strFK_User As String

            '--- PK User_Representative
            intRow = dgvMyRepresentatives.CurrentRow.Index
            strRepresentative_Row_ID = dgvMyRepresentatives.Item(0, intRow).Value.ToString

            DeleteMyRepresentative(strRepresentative_Row_ID)

            '--- PK User
            intRowUser = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRowUser).Value.ToString

            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvUser.Click
        Dim dgv As DataGridView

        dgv = CType(sender, DataGridView)

    End Sub

    ''' <summary>
    ''' Each change of the current user reloads both dependent grids. When CurrentRow is Nothing,
    ''' for example in an empty grid, the exception is caught and the dependent grids keep their
    ''' last contents.
    ''' </summary>
    Private Sub dgvUser_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvUser.SelectionChanged
        Try
            Dim intRow As Integer
            Dim strFK_User As String

            intRow = dgvUser.CurrentRow.Index
            strFK_User = dgvUser.Item(0, intRow).Value.ToString
            FillDataGridViewUserDependent(strFK_User)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the master grids are filled here. The dependent grids are filled through the selection
    ''' handlers.
    ''' </summary>
    Private Sub Form_UserGroup_Administration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDataGridViewNewStandard()


    End Sub

    ''' <summary>
    ''' Reloads the three master grids only. The dependent grids are not refilled by this handler.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        FillDataGridViewNewStandard()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        MessageBox.Show("dddd")

    End Sub

    Private Sub dgvAllGroups_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAllGroups.CellContentClick

    End Sub


End Class
