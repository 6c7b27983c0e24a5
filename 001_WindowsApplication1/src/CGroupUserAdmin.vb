' Sets up and fills the user and group administration tables through the CDbCom_L1 data layer,
' which takes table, column, condition and value specifications as flat ArrayLists.
' CreateGroupUserAdminTables builds the user, group, user-group link and user-representative
' tables with their foreign keys. AddDefaultGroups only works once the group table exists, and
' then seeds it. SynchronizeMenueTabAndGroupTab keeps one group-table column per main-menu entry.
' AddUser and AddUserToGroup insert rows after checking for duplicates. Every method creates its
' own CDbCom_L1 instance, and the caller passes in the provider number, provider system name and
' connection string.
Imports System.Data
Imports System.Data.SqlClient

Public Class CGroupUserAdmin

    ''' <summary>
    ''' The constructor copies the table names and the ID column name once, so later changes to the
    ''' CMyApp or CDbCom_L1 globals do not reach an existing instance. AddUser and AddUserToGroup
    ''' read the CMyApp table names directly instead.
    ''' </summary>
    Private m_strUserTable, _
            m_strGroupTable, _
            m_strUserGroupTable, _
            m_strUserRepresentativeTable, _
            m_strID As String

    Public Sub New()
        m_strUserTable = CMyApp.g_UserTable
        m_strGroupTable = CMyApp.g_GroupTable
        m_strUserGroupTable = CMyApp.g_UserGroupTable
        m_strUserRepresentativeTable = CMyApp.g_UserRepresentativeTable
        ' m_strID is the key column that every foreign key below points at. AddUserToGroup also
        ' reads user and group IDs from it.
        m_strID = CDbCom_L1.g_strColID
    End Sub

    ''' <summary>
    ''' Creates each of the four tables only when TableExist reports it missing. Foreign keys are
    ''' added only to link tables created in this same call, so a second call leaves an existing
    ''' schema unchanged. The user and group tables are handled first because the link tables'
    ''' foreign keys reference them. An exception is shown in a message box, and the method returns
    ''' whatever bSuccess held at that point.
    ''' </summary>
    Public Function CreateGroupUserAdminTables(ByVal ProviderNr As Integer, _
                                               ByVal ProviderSystemname As String, _
                                               ByVal constr As String) As Boolean
        Dim L1 As New CDbCom_L1
        Dim TableList, ColumnList, TableListGroup, ColumnListGroup, TableListRel, ColumnListRel As ArrayList
        Dim bSuccess, bUserExist, bGroupExist, bTableExist, bUserTable, bGroupTable, bRelationTable, bRepTable As Boolean
        Dim dFKUserConstraint As Double
        Dim iFkCount As Integer
        Dim FKList, ConstraintList, FKListTo, ConstraintListTo As ArrayList
        Dim dFKRepConstraint As Double
        Dim dFKCount As Double
        Dim iFkRepCount As Integer

        TableList = New ArrayList
        ColumnList = New ArrayList
        bSuccess = False
        Try
            ' User Tabelle
            TableList.Add(m_strUserTable)
            ' TableExist receives a list holding the single table name. CreateDefaultTable is then
            ' called with the same one-name list, and AddColumns adds the name column to that
            ' table.
            bUserExist = L1.TableExist(ProviderNr, ProviderSystemname, constr, TableList)
            If bUserExist = False Then
                L1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableList, False)
                ' Column specifications are flat groups of four entries: table, column name, SQL
                ' type and constraint text. Here one group adds a unique 50-character user name,
                ' and AddUser counts matches on it before inserting.
                ColumnList.Add(m_strUserTable)
                ColumnList.Add("User_Name")
                ColumnList.Add("Varchar(50)")
                ColumnList.Add("UNIQUE")
                L1.AddColumns(ProviderNr, ProviderSystemname, constr, TableList, ColumnList)
                ' Both branches set the flag to True, so it records that the step finished without
                ' throwing, not that a table was created.
                bUserTable = True
            Else
                bUserTable = True
            End If


            ' Groups Tabelle
            TableListGroup = New ArrayList
            ColumnListGroup = New ArrayList

            TableListGroup.Add(m_strGroupTable)
            bGroupExist = L1.TableExist(ProviderNr, ProviderSystemname, constr, TableListGroup)
            If bGroupExist = False Then
                L1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableListGroup, False)
                ColumnListGroup.Add(m_strGroupTable)
                ' Group_Name is unique like User_Name. AddDefaultGroups and AddUserToGroup look
                ' groups up by this column.
                ColumnListGroup.Add("Group_Name")
                ColumnListGroup.Add("Varchar(50)")
                ColumnListGroup.Add("UNIQUE")
                L1.AddColumns(ProviderNr, ProviderSystemname, constr, TableListGroup, ColumnListGroup)
                bGroupTable = True
            Else
                bGroupTable = True
            End If


            ' UserGroupRelation Tabelle
            TableListRel = New ArrayList
            ColumnListRel = New ArrayList

            TableListRel.Clear()
            TableListRel.Add(m_strUserGroupTable)
            bTableExist = L1.TableExist(ProviderNr, ProviderSystemname,
                                        constr, TableListRel)
            If bTableExist = False Then
                L1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableListRel, False)
                ' Two four-entry groups add FK_User and FK_Group as UNIQUEIDENTIFIER columns with
                ' an empty constraint string, so neither column is unique on its own.
                ColumnListRel.Add(m_strUserGroupTable)
                ColumnListRel.Add("FK_User")
                ColumnListRel.Add("UNIQUEIDENTIFIER")
                ColumnListRel.Add("")
                ColumnListRel.Add(m_strUserGroupTable)
                ColumnListRel.Add("FK_Group")
                ColumnListRel.Add("UNIQUEIDENTIFIER")
                ColumnListRel.Add("")
                ' The AddColumns result is kept because the foreign-key block below runs only when
                ' it is non-zero. When the table already existed, the variable keeps its default
                ' 0.
                dFKUserConstraint = L1.AddColumns(ProviderNr, ProviderSystemname, constr, TableListRel, ColumnListRel)
                bRelationTable = True
            Else
                bRelationTable = True
            End If

            ' Foreign Keys UserGroup User und Groups

            FKList = New ArrayList
            ConstraintList = New ArrayList
            FKListTo = New ArrayList
            ConstraintListTo = New ArrayList

            If dFKUserConstraint <> 0 And bTableExist = False Then
                ' Foreign Key User
                TableListRel.Clear()
                TableListRel.Add(m_strUserGroupTable)
                FKList.Clear()
                ' FKList names the referencing table and column. FKListTo names the referenced
                ' table, and ConstraintListTo the referenced table plus its key column m_strID.
                FKList.Add(m_strUserGroupTable)
                FKList.Add("FK_User")
                FKListTo.Clear()
                FKListTo.Add(m_strUserTable)
                ConstraintListTo.Clear()
                ConstraintListTo.Add(m_strUserTable)
                ConstraintListTo.Add(m_strID)
                ConstraintList.Clear()
                iFkCount = 0
                dFKCount = 0
                ' Tries numbered constraint names until CreateIndex returns non-zero, treating 0
                ' as failure. The counter runs from 0 to 100000, so at most 100001 names are tried
                ' before the loop ends without a foreign key and without a message.
                Do While dFKCount = 0 And iFkCount <= 100000
                    ConstraintList.Clear()
                    ' Example: for link table UG and user table U, the first attempt is named
                    ' FK_UG_U_0, and FK_UG_U_1 is tried only if that call returns 0.
                    ConstraintList.Add("FK_" & m_strUserGroupTable & "_" & m_strUserTable & "_" & iFkCount)
                    ' Cascade is passed for both referential action arguments. The two quoted No
                    ' Value strings are handed to CreateIndex unchanged.
                    dFKCount = L1.CreateIndex(ProviderNr, ProviderSystemname, constr, _
                                              TableListRel, FKList, _
                                              ConstraintList, _
                                              CDbCom_L1.eIndexType.ForeignKey, _
                                              FKListTo, ConstraintListTo, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              "'No Value'", "'No Value'")
                    If dFKCount = 0 Then
                        iFkCount = iFkCount + 1
                    End If
                Loop

                ' Foreign Key Group
                TableListRel.Clear()
                TableListRel.Add(m_strUserGroupTable)
                FKList.Clear()
                FKList.Add(m_strUserGroupTable)
                FKList.Add("FK_Group")
                FKListTo.Clear()
                FKListTo.Add(m_strGroupTable)
                ConstraintListTo.Clear()
                ConstraintListTo.Add(m_strGroupTable)
                ConstraintListTo.Add(m_strID)
                ConstraintList.Clear()
                ' The counter restarts at 0 because this constraint name carries the group table
                ' in its prefix, so it cannot clash with the user constraint names.
                iFkCount = 0
                dFKCount = 0
                Do While dFKCount = 0 And iFkCount <= 100000
                    ConstraintList.Clear()
                    ConstraintList.Add("FK_" & m_strUserGroupTable & "_" & m_strGroupTable & "_" & iFkCount)
                    dFKCount = L1.CreateIndex(ProviderNr, ProviderSystemname, constr, _
                                              TableListRel, FKList, _
                                              ConstraintList, _
                                              CDbCom_L1.eIndexType.ForeignKey, _
                                              FKListTo, ConstraintListTo, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              "'No Value'", "'No Value'")
                    If dFKCount = 0 Then
                        iFkCount = iFkCount + 1
                    End If
                Loop

            End If

            ' bSuccess is settled here for the first three tables and later combined with the
            ' representative table's flag.
            If bUserTable = True And bGroupTable = True And _
               bRelationTable = True Then
                bSuccess = True
            Else
                bSuccess = False
            End If

            ' Rep Relation Tabelle
            TableListRel.Clear()
            TableListRel.Add(m_strUserRepresentativeTable)
            ' bTableExist is overwritten here, so from this point it describes the representative
            ' table only.
            bTableExist = L1.TableExist(ProviderNr, ProviderSystemname,
                                        constr, TableListRel)
            If bTableExist = False Then
                L1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableListRel, False)
                ' ColumnListRel still holds the eight link-table entries if that table was created
                ' in this call, so it is cleared before reuse.
                ColumnListRel.Clear()
                ColumnListRel.Add(m_strUserRepresentativeTable)
                ColumnListRel.Add("FK_User")
                ColumnListRel.Add("UNIQUEIDENTIFIER")
                ColumnListRel.Add("")
                ColumnListRel.Add(m_strUserRepresentativeTable)
                ColumnListRel.Add("FK_Representative")
                ColumnListRel.Add("UNIQUEIDENTIFIER")
                ColumnListRel.Add("")
                ' dFKUserConstraint is reassigned only when this table is created. Otherwise
                ' bTableExist is True and the foreign-key block is skipped, whatever value was
                ' left over from the link table.
                dFKUserConstraint = L1.AddColumns(ProviderNr, ProviderSystemname, constr, TableListRel, ColumnListRel)
                bRepTable = True
            Else
                bRepTable = True
            End If
            ' Foreign Keys UserRepresentative User und Representative
            If dFKUserConstraint <> 0 And bTableExist = False Then
                ' Foreign Key User
                TableListRel.Clear()
                ' Both foreign keys of the representative table reference the user table, so each
                ' side of a representative pair is a user row identified by m_strID.
                TableListRel.Add(m_strUserRepresentativeTable)
                FKList.Clear()
                FKList.Add(m_strUserRepresentativeTable)
                FKList.Add("FK_User")
                FKListTo.Clear()
                FKListTo.Add(m_strUserTable)
                ConstraintListTo.Clear()
                ConstraintListTo.Add(m_strUserTable)
                ConstraintListTo.Add(m_strID)
                ConstraintList.Clear()
                iFkRepCount = 0
                dFKRepConstraint = 0
                ' Uses the same retry scheme as the link table, with its own counter iFkRepCount
                ' and result dFKRepConstraint.
                Do While dFKRepConstraint = 0 And iFkRepCount <= 100000
                    ConstraintList.Clear()
                    ConstraintList.Add("FK_" & m_strUserRepresentativeTable & "_" & m_strUserTable & "_" & iFkRepCount)
                    dFKRepConstraint = L1.CreateIndex(ProviderNr, ProviderSystemname, constr, _
                                              TableListRel, FKList, _
                                              ConstraintList, _
                                              CDbCom_L1.eIndexType.ForeignKey, _
                                              FKListTo, ConstraintListTo, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              CDbCom_L1.eFKConstraint.Cascade, _
                                              "'No Value'", "'No Value'")
                    If dFKRepConstraint = 0 Then
                        iFkRepCount = iFkRepCount + 1
                    End If
                Loop


                ' Foreign Key Representative
                TableListRel.Clear()
                TableListRel.Add(m_strUserRepresentativeTable)
                FKList.Clear()
                FKList.Add(m_strUserRepresentativeTable)
                FKList.Add("FK_Representative")
                FKListTo.Clear()
                ' FK_Representative also targets the user table, so its constraint name shares the
                ' FK_<rep>_<user>_ prefix with the previous one.
                FKListTo.Add(m_strUserTable)
                ConstraintListTo.Clear()
                ConstraintListTo.Add(m_strUserTable)
                ConstraintListTo.Add(m_strID)
                ConstraintList.Clear()
                ' Continuing past the number where the previous loop stopped keeps the two names
                ' distinct. For example, if FK_User got suffix 0, this loop starts at 1.
                iFkRepCount = iFkRepCount + 1
                dFKRepConstraint = 0
                Do While dFKRepConstraint = 0 And iFkRepCount <= 100000
                    ConstraintList.Clear()
                    ConstraintList.Add("FK_" & m_strUserRepresentativeTable & "_" & m_strUserTable & "_" & iFkRepCount)
                    ' Unlike the other three foreign keys, this one passes NoAction instead of
                    ' Cascade for both referential action arguments.
                    dFKRepConstraint = L1.CreateIndex(ProviderNr, ProviderSystemname, constr, _
                                              TableListRel, FKList, _
                                              ConstraintList, _
                                              CDbCom_L1.eIndexType.ForeignKey, _
                                              FKListTo, ConstraintListTo, _
                                              CDbCom_L1.eFKConstraint.NoAction, _
                                              CDbCom_L1.eFKConstraint.NoAction, _
                                              "'No Value'", "'No Value'")
                    If dFKRepConstraint = 0 Then
                        iFkRepCount = iFkRepCount + 1
                    End If
                Loop

            End If

            ' The result is True only when the first three steps and the representative table step
            ' all set their flags.
            If bSuccess = True And bRepTable = True Then
                bSuccess = True
            Else
                bSuccess = False
            End If

        Catch ex As Exception
            ' The message box shows a generic text without the exception's details.
            MessageBox.Show("Error in CreateGroupUserAdminTables.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Ensures the group table holds rows named Administrator and Guest, inserting each only if a
    ''' Count on Group_Name finds none. Returns False when the group table does not exist or an
    ''' exception occurs. Once the table exists it returns True even if a count is non-numeric or an
    ''' insert fails, because dSuccess is never checked.
    ''' </summary>
    Public Function AddDefaultGroups(ByVal ProviderNr As Integer, _
                                     ByVal ProviderSystemname As String, _
                                     ByVal constr As String) As Boolean

        Dim L1 As New CDbCom_L1
        Dim TableList, ColumnList As ArrayList
        Dim bSuccess, bTable As Boolean
        Dim dSuccess As Double
        Dim TableListGroup, ColumnListGroup, ConditionList As ArrayList
        Dim sResult As String
        Dim iResult As Integer
        Dim bCount As Boolean

        TableList = New ArrayList
        ColumnList = New ArrayList
        bSuccess = False

        Try

            TableListGroup = New ArrayList
            ColumnListGroup = New ArrayList
            TableListGroup.Add(m_strGroupTable)
            bTable = L1.TableExist(ProviderNr, ProviderSystemname, constr, TableListGroup)
            If bTable = True Then
                ' Check if entry exist
                ColumnListGroup = New ArrayList
                ConditionList = New ArrayList
                ColumnList = New ArrayList
                ColumnListGroup.Clear()
                ConditionList.Clear()
                ColumnList.Clear()
                ColumnListGroup.Add(m_strGroupTable)
                ColumnListGroup.Add("Group_Name")
                ' Conditions are flat groups of table, column, operator and value. The value is a
                ' SQL literal that carries its own quotes.
                ConditionList.Add(m_strGroupTable)
                ConditionList.Add("Group_Name")
                ConditionList.Add("=")
                ConditionList.Add("'Administrator'")
                ' GetAggregateValue returns the count as a string. A non-numeric result skips the
                ' insert instead of raising an error.
                sResult = L1.GetAggregateValue(ProviderNr, ProviderSystemname, constr, _
                                               TableListGroup, ColumnListGroup, _
                                               CDbCom_L1.eAggregateType.Count, _
                                               ConditionList)
                bCount = IsNumeric(sResult)
                If bCount = True Then
                    iResult = CInt(sResult)
                    If iResult < 1 Then
                        ColumnList.Add(m_strGroupTable)
                        ColumnList.Add("Group_Name")
                        ColumnList.Add("'Administrator'")
                        ' Insert values are triples of table, column and quoted literal. No value
                        ' is supplied for m_strID here.
                        dSuccess = L1.InsertInto(ProviderNr, ProviderSystemname, constr, TableListGroup, ColumnList)
                    End If
                End If

                ' The lists are cleared and refilled for the second group; without Clear, a second
                ' condition group would be appended to the first.
                ColumnListGroup.Clear()
                ConditionList.Clear()
                ColumnList.Clear()
                ColumnListGroup.Add(m_strGroupTable)
                ColumnListGroup.Add("Group_Name")
                ConditionList.Add(m_strGroupTable)
                ConditionList.Add("Group_Name")
                ConditionList.Add("=")
                ConditionList.Add("'Guest'")
                sResult = L1.GetAggregateValue(ProviderNr, ProviderSystemname, constr, _
                                               TableListGroup, ColumnListGroup, _
                                               CDbCom_L1.eAggregateType.Count, _
                                               ConditionList)
                bCount = IsNumeric(sResult)
                If bCount = True Then
                    iResult = CInt(sResult)
                    If iResult < 1 Then
                        ColumnList.Add(m_strGroupTable)
                        ColumnList.Add("Group_Name")
                        ColumnList.Add("'Guest'")
                        dSuccess = L1.InsertInto(ProviderNr, ProviderSystemname, constr, TableListGroup, ColumnList)
                    End If
                End If

                bSuccess = True

            Else
                bSuccess = False
            End If

        Catch ex As Exception
            MessageBox.Show("Error in AddDefaultGroups.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bSuccess

    End Function

    ''' <summary>
    ''' Makes the group table carry one column per main-menu Name. A missing menu name becomes a bit
    ''' column set to 1 for every existing group row. A group column with no matching menu name,
    ''' other than Group_Name, is dropped. Returns the result of the last add, update or drop call,
    ''' or 0 after an exception or when nothing changed.
    ''' </summary>
    Public Function SynchronizeMenueTabAndGroupTab(ByVal ProviderNr As Integer, _
                                                   ByVal ProviderSystemname As String, _
                                                   ByVal constr As String) As Double

        Dim L1 As New CDbCom_L1
        Dim TableList, MyTableList, GroupTabList As ArrayList
        Dim dSuccess As Double
        Dim dt As New DataTable
        Dim i, j, iMenueCount, iGroupCount As Integer
        Dim MyMenueArr, MyGroupArr As New ArrayList
        Dim strColMenueName As String
        Dim GroupColumnList, GroupTableList, DropColumnList As ArrayList

        Try

            TableList = New ArrayList
            TableList.Clear()
            TableList.Add(CMyApp.g_MainMenuTable)
            strColMenueName = "Name"
            MyTableList = New ArrayList
            MyTableList.Clear()
            MyTableList.Add(TableList(0).ToString)
            MyTableList.Add(strColMenueName)
            GroupTabList = New ArrayList
            GroupTabList.Add(m_strGroupTable)
            ' The group table's column names are read once, before any change, so the drop loop
            ' below works from this snapshot.
            MyGroupArr = L1.GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, _
                                                       GroupTabList, False, False)
            ' Reads the Name column of the main-menu rows, with Nothing passed for the condition
            ' and the two following arguments.
            dt = L1.SelectWhere(ProviderNr, ProviderSystemname, constr, _
                                TableList, MyTableList, Nothing, Nothing, Nothing)

            MyMenueArr.Clear()
            For Each row As DataRow In dt.Rows
                ' Names are converted with ToString and trimmed, so a database null becomes an
                ' empty-string entry.
                MyMenueArr.Add(Trim(row.Item(strColMenueName).ToString))
            Next

            iMenueCount = MyMenueArr.Count
            iGroupCount = MyGroupArr.Count
            GroupTableList = New ArrayList
            Dim bBool As Boolean
            Dim MenueItem As String
            ' Matching is an exact, case-sensitive string comparison. Example: menu names File and
            ' Edit against group columns Group_Name, File and Help add an Edit column in this
            ' loop, and the next loop drops Help.
            For i = 0 To iMenueCount - 1
                bBool = False
                MenueItem = MyMenueArr(i).ToString
                For j = 0 To iGroupCount - 1
                    If MenueItem = MyGroupArr(j).ToString Then
                        bBool = True
                        Exit For
                    End If
                Next
                If bBool = False Then
                    ' Only providers 2 and 5 get a column specification. For any other provider
                    ' GroupTableList stays empty, yet AddColumns is still called with it.
                    Select Case ProviderNr
                        Case 2, 5
                            GroupTableList.Clear()
                            GroupTableList.Add(m_strGroupTable)
                            GroupTableList.Add(MenueItem)
                            ' The bit column defaults to 1, so rows inserted later also get 1 in
                            ' it.
                            GroupTableList.Add("bit")
                            GroupTableList.Add("DEFAULT '1'")
                    End Select
                    dSuccess = L1.AddColumns(ProviderNr, _
                                             ProviderSystemname, _
                                             constr, _
                                             GroupTabList, _
                                             GroupTableList)
                    GroupColumnList = New ArrayList
                    GroupColumnList.Clear()
                    GroupColumnList.Add(m_strGroupTable)
                    GroupColumnList.Add(MenueItem)
                    GroupColumnList.Add("'1'")
                    ' The update has no condition, so it writes 1 into the new column for every
                    ' existing group row. A zero result shows the error message, and the loop
                    ' continues with the next menu name.
                    dSuccess = L1.UpdateWhere(ProviderNr, _
                                        ProviderSystemname, _
                                        constr, _
                                        GroupTabList, _
                                        GroupColumnList, _
                                        Nothing)
                    If dSuccess = 0 Then
                        MessageBox.Show("Error in SynchronizeMenueTabAndGroupTab.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next

            DropColumnList = New ArrayList
            Dim iName As String
            For i = 0 To iGroupCount - 1
                bBool = False
                iName = MyGroupArr(i).ToString
                ' Group_Name is skipped, so the group name column is not dropped even though no
                ' menu entry carries that name.
                If Not iName = "Group_Name" Then
                    For j = 0 To iMenueCount - 1
                        If iName = MyMenueArr(j).ToString Then
                            bBool = True
                            Exit For
                        End If
                    Next
                    If bBool = False Then
                        DropColumnList.Clear()
                        DropColumnList.Add(m_strGroupTable)
                        DropColumnList.Add(iName)
                        ' Columns are dropped one per call, using the same one-table list
                        ' GroupTabList as the adds.
                        dSuccess = L1.DropColumns(ProviderNr, _
                                     ProviderSystemname, _
                                     constr, _
                                     GroupTabList, _
                                     DropColumnList)
                    End If
                End If
            Next

        Catch ex As Exception
            ' Setting 0 makes an exception look the same as a call in which no column was added or
            ' dropped, since dSuccess then also stays 0.
            dSuccess = 0
            MessageBox.Show("Error in SynchronizeMenueTabAndGroupTab.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dSuccess

    End Function

    ''' <summary>
    ''' Inserts a user row only if no row with the same User_Name exists. Returns True only when
    ''' InsertInto reports exactly 1; a non-numeric count, an existing name or any other insert
    ''' result gives False. Exceptions from the data layer are not caught here.
    ''' </summary>
    Public Function AddUser(ByVal ProviderNr As Integer, _
                            ByVal ProviderSystemname As String, _
                            ByVal constr As String, _
                            ByVal UserName As String) As Boolean
        Dim L1 As New CDbCom_L1
        Dim TableList, ColumnList, MyTableList, MyColumnList, MyConditionList As ArrayList
        Dim sResult As String
        Dim iResult As Integer
        Dim bCount As Boolean
        Dim dSuccess As Double
        Dim lSuccess As Integer
        Dim bSuccess As Boolean

        MyTableList = New ArrayList
        MyColumnList = New ArrayList
        MyConditionList = New ArrayList
        ColumnList = New ArrayList
        bSuccess = False

        MyColumnList.Clear()
        MyConditionList.Clear()
        MyTableList.Clear()
        MyColumnList.Add(CMyApp.g_UserTable)
        MyColumnList.Add("User_Name")
        MyConditionList.Add(CMyApp.g_UserTable)
        MyConditionList.Add("User_Name")
        MyConditionList.Add("=")
        ' Single quotes are doubled before the name is wrapped in quotes, so it's becomes the
        ' literal 'it''s'.
        MyConditionList.Add("'" & Replace(UserName, "'", "''") & "'")
        MyTableList.Add(CMyApp.g_UserTable)

        sResult = L1.GetAggregateValue(ProviderNr, ProviderSystemname, constr, _
                                       MyTableList, MyColumnList, _
                                       CDbCom_L1.eAggregateType.Count, _
                                       MyConditionList)
        bCount = IsNumeric(sResult)
        If bCount = True Then
            iResult = CInt(sResult)
            If iResult < 1 Then
                TableList = New ArrayList
                TableList.Add(CMyApp.g_UserTable)
                ColumnList = New ArrayList
                ColumnList.Add(CMyApp.g_UserTable)
                ColumnList.Add("User_Name")
                ColumnList.Add("'" & Replace(UserName, "'", "''") & "'")
                dSuccess = L1.InsertInto(ProviderNr, ProviderSystemname, constr, TableList, ColumnList)
                ' IsNumeric on a Double is always True, so this check never blocks. CInt rounds
                ' the insert result, and only exactly 1 counts as success.
                bCount = IsNumeric(dSuccess)
                If bCount = True Then
                    lSuccess = CInt(dSuccess)
                End If
                If lSuccess = 1 Then
                    bSuccess = True
                End If
            End If
        End If
        Return bSuccess
    End Function

    ''' <summary>
    ''' Links an existing user to an existing group by their m_strID values. Each name must match
    ''' exactly one row, otherwise a warning with the number of matches is shown and False is
    ''' returned. If the pair already exists, nothing is inserted and False is returned as well.
    ''' </summary>
    Public Function AddUserToGroup(ByVal ProviderNr As Integer, _
                                   ByVal ProviderSystemname As String, _
                                   ByVal constr As String, _
                                   ByVal User As String, _
                                   ByVal Group As String) As Boolean

        Dim L1 As New CDbCom_L1
        Dim MyTableList, ColumnList, _
            MyColumnList, MyConditionList As ArrayList
        Dim iCount As Integer
        Dim FKGroup, FKUser As String
        Dim dSuccess As Double
        Dim lSuccess As Integer
        Dim bSuccess As Boolean
        Dim dt As New DataTable

        ColumnList = New ArrayList
        bSuccess = False
        MyColumnList = New ArrayList
        MyTableList = New ArrayList
        MyConditionList = New ArrayList

        MyTableList.Add(CMyApp.g_UserTable)
        MyColumnList.Add(CMyApp.g_UserTable)
        MyColumnList.Add(m_strID)
        MyConditionList.Add(CMyApp.g_UserTable)
        MyConditionList.Add("User_Name")
        MyConditionList.Add("=")
        MyConditionList.Add("'" & Replace(User, "'", "''") & "'")
        ' Selects only the ID column of users whose User_Name equals the escaped name.
        dt = L1.SelectWhere(ProviderNr, ProviderSystemname, constr, _
                            MyTableList, MyColumnList, _
                            MyConditionList, Nothing, Nothing)
        ' Both zero and several matches are refused, since the link must point to a single user
        ' row.
        If dt.Rows.Count <> 1 Then
            MessageBox.Show("Cannot identify username " & _
                            User & ". " & _
                            dt.Rows.Count.ToString & _
                            " entries were found.", _
                            CMyApp.g_MyApplicationName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
        Else
            ' The loop runs once because exactly one row is present, leaving that row's trimmed ID
            ' in FKUser.
            For Each row As DataRow In dt.Rows
                FKUser = Trim(row.Item(m_strID).ToString)
            Next

            MyTableList.Clear()
            MyColumnList.Clear()
            MyConditionList.Clear()
            MyTableList.Add(CMyApp.g_GroupTable)
            MyColumnList.Add(CMyApp.g_GroupTable)
            MyColumnList.Add(m_strID)
            MyConditionList.Add(CMyApp.g_GroupTable)
            MyConditionList.Add("Group_Name")
            MyConditionList.Add("=")
            MyConditionList.Add("'" & Replace(Group, "'", "''") & "'")
            dt = L1.SelectWhere(ProviderNr, ProviderSystemname, constr, _
                                MyTableList, MyColumnList, _
                                MyConditionList, Nothing, Nothing)
            If dt.Rows.Count <> 1 Then
                MessageBox.Show("Cannot identify group " & _
                            Group & ". " & _
                            dt.Rows.Count.ToString & _
                            " entries were found.", _
                            CMyApp.g_MyApplicationName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Else
                For Each row As DataRow In dt.Rows
                    FKGroup = Trim(row.Item(m_strID).ToString)
                Next

                MyTableList.Clear()
                MyColumnList.Clear()
                MyConditionList.Clear()
                MyTableList.Add(CMyApp.g_UserGroupTable)
                MyColumnList.Add(CMyApp.g_UserGroupTable)
                ' The asterisk selects all link-table columns; only the row count of the result is
                ' used.
                MyColumnList.Add("*")

                ' The two conditions are joined by an AND entry between the four-entry groups, so
                ' only a row linking this exact user and group is found.
                MyConditionList.Add(CMyApp.g_UserGroupTable)
                MyConditionList.Add("FK_User")
                MyConditionList.Add("=")
                MyConditionList.Add("'" & FKUser & "'")
                MyConditionList.Add("AND")
                MyConditionList.Add(CMyApp.g_UserGroupTable)
                MyConditionList.Add("FK_Group")
                MyConditionList.Add("=")
                MyConditionList.Add("'" & FKGroup & "'")

                dt = L1.SelectWhere(ProviderNr, ProviderSystemname, constr, _
                                    MyTableList, MyColumnList, _
                                    MyConditionList, Nothing, Nothing)
                ' Any existing row for the pair suppresses the insert, so this method never adds
                ' the same user-group pair twice.
                iCount = dt.Rows.Count
                If iCount < 1 Then
                    ColumnList.Add(CMyApp.g_UserGroupTable)
                    ColumnList.Add("FK_User")
                    ColumnList.Add("'" & FKUser & "'")
                    ColumnList.Add(CMyApp.g_UserGroupTable)
                    ColumnList.Add("FK_Group")
                    ColumnList.Add("'" & FKGroup & "'")
                    ' MyTableList still names the link table from the duplicate check, so the
                    ' insert goes there. ColumnList holds two triples, one per foreign key.
                    dSuccess = L1.InsertInto(ProviderNr, ProviderSystemname, constr, _
                                             MyTableList, ColumnList)
                    If IsNumeric(dSuccess) = True Then
                        lSuccess = CInt(dSuccess)
                    End If
                    If lSuccess = 1 Then
                        bSuccess = True
                    End If
                End If
            End If
        End If

        Return bSuccess

    End Function

End Class
