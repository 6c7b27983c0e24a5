Partial Class CDbCom_L1

#Region "Values"


    ''' <summary>
    ''' Builds a SELECT over the member tables of a multi-table named by MultiTable(0). Columns is
    ''' read in pairs, and only the second entry of each pair, a column alias, is used. Each alias
    ''' is mapped to its real table and column. The FROM clause starts at the table of the first
    ''' alias and chains JOINs between consecutive tables. Each JOIN is made on the tables'
    ''' FK_&lt;multi-table&gt; column, or on the m_strID column when no such alias resolves.
    ''' </summary>
    Public Function BuildSimpleSelectStringforMultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MultiTable As ArrayList, ByVal Columns As ArrayList) As String

        Dim tempList As New ArrayList

        Dim tablesusedarray As New ArrayList

        Dim ncolumns As Integer = Columns.Count
        Dim strtemp As String
        Dim i As Integer
        Dim tmpStr As String
        Dim strtables As String = ""
        Dim tmpstr2 As String
        Dim tablename As String
        ' First pass records the owning table of every requested alias in request order,
        ' duplicates included. For example, aliases A, B and C living in T1, T1 and T2 give the
        ' list T1, T1, T2. Only the first entry returned by the lookup is used.
        For i = 0 To ncolumns - 1 Step 2
            strtemp = Columns(i + 1).ToString
            tempList.Clear()
            tempList = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable(0).ToString, strtemp, True)

            tablename = Trim(tempList(0).ToString)
            tablesusedarray.Add(tablename)
        Next i

        ncolumns = tablesusedarray.Count
        Dim columnname As String
        Dim tmpstr3 As String
        ' Walks neighbouring pairs in tablesusedarray. With n tables there are n-1 pairs, so a
        ' single table yields no JOIN at all.
        For i = 0 To ncolumns - 2
            tablename = tablesusedarray(i).ToString
            columnname = "FK_" + MultiTable(0).ToString
            ' The join column of each side is resolved by alias lookup. FK_<multi-table> is tried
            ' first, and an empty result falls back to the ID alias, so a table without that FK
            ' alias joins through its ID.
            columnname = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, tablename, columnname)
            If columnname = "" Then
                columnname = m_strID
                columnname = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, tablename, columnname)
            End If
            Dim nexttablename As String = tablesusedarray(i + 1).ToString
            tmpstr2 = "FK_" + MultiTable(0).ToString
            tmpstr2 = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, nexttablename, tmpstr2)
            If tmpstr2 = "" Then
                tmpstr2 = m_strID
                tmpstr2 = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, nexttablename, tmpstr2)
            End If

            ' A JOIN is emitted only when the next table occurs for the first time at i+1. For T1,
            ' T1, T2: the pair (T1, T1) gives IndexOf(T1)=0, not 1, so no join; the pair (T1, T2)
            ' gives IndexOf(T2)=2, so T1 JOIN T2 is added. A table that reappears after another
            ' table is not joined again.
            If tablesusedarray.IndexOf(nexttablename) = i + 1 Then
                strtables = strtables + " JOIN [" + nexttablename + "] ON [" + tablename + "].[" + columnname + "] = [" + nexttablename + "].[" + tmpstr2 + "] "
            End If
        Next i

        tmpstr3 = " "
        ncolumns = Columns.Count
        tmpStr = "SELECT "
        ' Second pass builds the select list as [table].[column] for each alias in the caller's
        ' order. It uses the same table lookup as the first pass, so the select list and the JOINs
        ' refer to the same tables.
        For i = 0 To ncolumns - 1 Step 2
            strtemp = Columns(i + 1).ToString
            tempList.Clear()
            tempList = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable(0).ToString, strtemp, True)

            columnname = Trim(tempList(0).ToString)
            tempList.Clear()
            tempList = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable(0).ToString, strtemp, True)
            tablename = Trim(tempList(0).ToString)
            tmpStr = tmpStr + "[" + tablename + "].[" + columnname + "],"

            ' These appends only lengthen the list. The FROM clause below reads element 0, which
            ' still comes from the first pass.
            tablesusedarray.Add(tablename)
        Next i

        ' Drops the trailing comma left after the last select item.
        tmpStr = tmpStr.Remove(tmpStr.Length - 1)
        tmpStr = tmpStr + " FROM [" + tablesusedarray(0).ToString + "] "
        ' tmpstr3 still holds the single space set above, so removing its last character leaves an
        ' empty string, and nothing extra is placed between the FROM table and the JOINs.
        tmpstr3 = tmpstr3.Remove(tmpstr3.Length - 1)
        tmpStr = tmpStr + tmpstr3

        tmpStr = tmpStr + " "

        ' Result shape: SELECT [T1].[a],[T2].[c] FROM [T1]  JOIN [T2] ON [T1].[id] = [T2].[fk]
        ' with real column names substituted for the aliases.
        tmpstr3 = tmpStr + strtables

        Return tmpstr3
    End Function

    ''' <summary>
    ''' Creates a new logical row in a multi-table and returns its ID as text. InsertInto receives a
    ''' placeholder user name, and the new row is found again by selecting rows whose ModifiedBy
    ''' equals that name. The placeholder is then replaced with the current user. Finally, a linked
    ''' row carrying the new ID in FK_&lt;table&gt; is inserted into every other member table.
    ''' Failures return an empty string or Nothing.
    ''' </summary>
    Public Function GetNewRowID(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList) As String

        Dim tempList As New ArrayList

        Dim ColumnsUsed As New ArrayList

        Dim ColumnValues As New ArrayList

        Dim ColumnValue As New ArrayList

        Dim returnvalue As Double
        ' Fixed placeholder user name. Any row whose ModifiedBy already holds this value when the
        ' method runs is also matched by the select and update below.
        Dim curuser As String = "_123_DummyUser"

        Dim dt5 As System.Data.DataTable = New System.Data.DataTable
        Dim dr2 As DataRow
        Dim dbc3 As CDbCom
        Dim nResultColumns As Integer
        Try
            ' A single empty entry is passed as the column list, so InsertInto gets no real column
            ' values, only the placeholder user. A result of 0 aborts with an empty string.
            tempList.Add("")
            returnvalue = InsertInto(ProviderNr, ProviderSystemname, constr, Table, tempList, curuser)
            If returnvalue = 0 Then
                MessageBox.Show("Cannot insert new row", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ("")
            End If
            tempList.Clear()
            tempList.Add(Trim(Table(0).ToString))
            tempList.Add(m_strID)
            ColumnValue.Add(Trim(Table(0).ToString))
            ColumnValue.Add(m_strModifiedBy)
            ColumnValue.Add("=")
            ColumnValue.Add("'" + curuser + "'")
            ' Selects the ID column of rows where ModifiedBy equals the quoted placeholder.
            ' ColumnValue holds that condition as table, column, operator, value.
            dt5 = SelectWhere(ProviderNr, ProviderSystemname, constr, Table, tempList, ColumnValue, Nothing, Nothing)
            Dim strtmp As String

            Dim ResColumnName As String

            Try
                ResColumnName = GetRealName(ProviderNr, ProviderSystemname, constr, Trim(Table(0).ToString), m_strID)
                ' The loop keeps the ID of the last row returned. With no rows, strtmp keeps its
                ' default value Nothing.
                For Each dr2 In dt5.Rows
                    strtmp = Trim(dr2(ResColumnName).ToString)
                Next
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                Return ("")
            End Try


            dbc3 = New CDbCom

            Dim TableName As String
            TableName = Trim(Table(0).ToString)

            Dim RealColumnName_m_strID As String
            Dim RealColumnName_m_strModifiedBy As String
            ' The overload without a column alias supplies the name that UpdateWhere uses as its
            ' table, since UpdateWhere reads the table from element 0 of its first list, as
            ' InsertInto_MultiTable also relies on.
            RealColumnName_m_strID = GetRealName(ProviderNr, ProviderSystemname, constr, TableName)
            RealColumnName_m_strModifiedBy = GetRealName(ProviderNr, ProviderSystemname, constr, TableName, m_strModifiedBy)

            ColumnsUsed.Clear()
            ColumnsUsed.Add(RealColumnName_m_strID)

            ColumnValue.Clear()
            ColumnValue.Add(RealColumnName_m_strID)
            ColumnValue.Add(RealColumnName_m_strModifiedBy)
            ' The current user is quoted with embedded single quotes doubled, so a name containing
            ' an apostrophe stays a single SQL string literal.
            ColumnValue.Add("'" + CurrentUser(ProviderNr, ProviderSystemname, constr).Replace("'", "''") + "'")

            ColumnValues.Clear()
            ' The condition ModifiedBy = placeholder limits the update to the rows located above.
            ' A 0 result only shows a message; processing continues.
            ColumnValues.Add(RealColumnName_m_strID)
            ColumnValues.Add(RealColumnName_m_strModifiedBy)
            ColumnValues.Add("=")
            ColumnValues.Add("'" + curuser + "'")
            returnvalue = dbc3.UpdateWhere(ProviderNr, ProviderSystemname, constr, ColumnsUsed, ColumnValue, ColumnValues)

            If returnvalue = 0 Then
                MessageBox.Show("Cannot update Username in '" + ColumnsUsed(0).ToString + "'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Dim tdblist As New ArrayList
            ' Every member table except the main one gets a linked row whose FK_<table> column
            ' holds the new ID as a quoted string. Insert failures are reported per table and do
            ' not stop the loop.
            tdblist = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, Trim(Table(0).ToString), False)
            nResultColumns = tdblist.Count
            Dim CurFKcolumnName As String = "FK_" + Table(0).ToString
            For idx As Integer = 0 To nResultColumns - 1
                tempList.Clear()
                tempList.Add(tdblist(idx).ToString)

                ' The main table is skipped because its row already exists from the first insert.
                If tempList(0).ToString <> Table(0).ToString Then
                    ' insert row 
                    ColumnsUsed.Clear()
                    ColumnsUsed.Add(tdblist(idx).ToString)
                    ColumnsUsed.Add(CurFKcolumnName)
                    ' ColumnsUsed here is table, column, value, producing FK_<table> = '<new ID>'.
                    ColumnsUsed.Add("'" + strtmp + "'")
                    ColumnValues.Clear()

                    returnvalue = InsertInto(ProviderNr, ProviderSystemname, constr, tempList, ColumnsUsed)
                    If returnvalue = 0 Then
                        MessageBox.Show("Cannot insert new RowID in '" + tempList(0).ToString + "'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next

            Return (strtmp)
        Catch ex As Exception
            ' Any exception shows a generic message and falls through to return Nothing.
            ' InsertInto_MultiTable treats that the same as an empty string through
            ' String.IsNullOrEmpty.
            MessageBox.Show("Error in GetNewRowID.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Inserts one logical row into a multi-table. GetNewRowID first creates the linked rows. Each
    ''' supplied value is then written by an UPDATE on whichever member table owns its column,
    ''' matching that table's FK_&lt;table&gt; column against the new ID. ColumnValues is read in
    ''' triples: the second entry is the column alias, the third is the value, and the first is not
    ''' read. The return value is the sum of all UpdateWhere results, or 0 when no row could be
    ''' created.
    ''' </summary>
    Public Function InsertInto_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal ColumnValues As ArrayList) As Double
        Dim ColumnsUsed As New ArrayList

        Dim ColumnValue As New ArrayList

        Dim Columns As New ArrayList

        Dim WhereColumns As New ArrayList

        Dim returnvalue As Double = 0
        Dim returnvalueT As Double = 0

        Dim NewRowID As String

        Dim nColumns As Integer
        Dim TableName As String
        Dim idx As Integer
        Dim FK_DestTable As String
        Dim ColumnnameLoggedIn As String
        Try

            NewRowID = GetNewRowID(ProviderNr, ProviderSystemname, constr, Table)
            If String.IsNullOrEmpty(NewRowID) Then Return returnvalueT

            TableName = Table(0).ToString
            FK_DestTable = "FK_" + Table(0).ToString
            nColumns = ColumnValues.Count
            ' The upper bound nColumns-3 processes only complete triples. For example, 7 entries
            ' give idx 0 and 3, and the seventh entry is ignored.
            For idx = 0 To nColumns - 3 Step 3
                ColumnsUsed.Clear()
                ' Each alias is resolved twice: once to its real column name and once to the
                ' member table holding it. Only the first match of each lookup is used.
                ColumnsUsed = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, TableName, ColumnValues(idx + 1).ToString, False)
                ColumnnameLoggedIn = ColumnsUsed(0).ToString

                ColumnsUsed.Clear()
                ColumnsUsed = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, TableName, ColumnValues(idx + 1).ToString, False)
                Dim DestinationTableName As String
                DestinationTableName = ColumnsUsed(0).ToString

                Columns.Clear()
                Columns.Add(DestinationTableName)

                ColumnValue.Clear()
                ColumnValue.Add(DestinationTableName)
                ColumnValue.Add(ColumnnameLoggedIn)
                ' ChrW(39) is the single quote. The value is wrapped in quotes with inner quotes
                ' doubled, so it is always written as a string literal whatever the column type.
                ColumnValue.Add(ChrW(39).ToString + ColumnValues(idx + 2).ToString.Replace(ChrW(39).ToString, ChrW(39).ToString + ChrW(39).ToString) + ChrW(39).ToString)

                WhereColumns.Clear()
                WhereColumns.Add(DestinationTableName)
                WhereColumns.Add(FK_DestTable)
                WhereColumns.Add("=")
                ' Rows are located through FK_<table> = NewRowID, the link column that GetNewRowID
                ' filled in the other member tables.
                WhereColumns.Add("'" + NewRowID + "'")

                returnvalue = UpdateWhere(ProviderNr, ProviderSystemname, constr, Columns, ColumnValue, WhereColumns)
                ' A failed update adds 0 to the total and is reported, but the loop continues with
                ' the next value.
                returnvalueT = returnvalueT + returnvalue

                If returnvalue = 0 Then
                    MessageBox.Show("Cannot insert '" + ColumnValues(idx + 2).ToString + "' in table '" + DestinationTableName + "'")
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error in InsertInto_MultiTable.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Return (returnvalueT)
    End Function

    ''' <summary>
    ''' Deletes rows of a multi-table's main table, chosen by conditions on columns that may live in
    ''' any member table. For providers 2 and 5, a subquery selects the main table's ID and
    ''' cross-joins every member table named in the conditions. Each member table is linked through
    ''' its FK_&lt;table&gt; column to that ID and filtered by the given values. The DELETE then
    ''' removes main-table rows whose ID is in that set; rows in other member tables are not deleted
    ''' by this statement.
    ''' </summary>
    Public Function DeleteWhere_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal Constraints As ArrayList) As Double

        Dim ColumnsUsed As New ArrayList

        Dim ColumnsToUse As New ArrayList

        Dim tablesarray As New ArrayList

        Dim ColumnValues As New ArrayList

        Dim ColumnValue As New ArrayList

        Dim returnvalue As Double
        Dim row_id As String

        Dim objString As New CString

        Dim strWhere As String
        Dim Srcstr1 As String
        Dim Srcstr2 As String
        Dim strTmp6 As String

        Dim ncolumns As Integer
        Dim i As Integer

        Try

            row_id = GetRealName(ProviderNr, ProviderSystemname, constr, Table(0).ToString, m_strID)
            Srcstr1 = GetRealName(ProviderNr, ProviderSystemname, constr, Table(0).ToString)
            Srcstr2 = "FK_" + Table(0).ToString
            ncolumns = Constraints.Count
            tablesarray.Clear()
            Dim tmpstr4 As String = Table(0).ToString
            Dim columnname As String
            Dim TabelName As String
            ' Constraints is read in groups of five: entry 1 is the column alias, entry 3 the
            ' value, and entry 4 a connector copied only when more entries follow. Entries 0 and 2
            ' are not read, and "=" is always used. Example: 9 entries give i=0 and i=5. The first
            ' group copies its connector because 8 > 4; the second does not because 8 > 9 fails,
            ' leaving 5+4 entries in tablesarray.
            For i = 0 To ncolumns - 4 Step 5
                ColumnsToUse.Clear()
                ColumnsToUse = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, tmpstr4, Constraints(i + 1).ToString, True)
                columnname = ColumnsToUse(0).ToString

                ColumnsToUse.Clear()
                ColumnsToUse = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, tmpstr4, Constraints(i + 1).ToString, True)
                TabelName = ColumnsToUse(0).ToString
                tablesarray.Add(TabelName)
                tablesarray.Add(columnname)
                tablesarray.Add("=")
                tablesarray.Add(Constraints(i + 3).ToString)
                If ncolumns - 1 > i + 4 Then
                    tablesarray.Add(Constraints(i + 4).ToString)
                End If
            Next i

            ' Only provider numbers 2 and 5 produce SQL here; any other number just shows a
            ' message.
            Select Case ProviderNr
                Case 2, 5
                    Dim strTmp7 As String = "SELECT [" + Srcstr1 + "].[" + row_id + "] FROM [" + Srcstr1 + "] "

                    Dim strTmp8 As String
                    strTmp8 = ""
                    ncolumns = tablesarray.Count
                    Dim b2 As Boolean
                    ' Reads tablesarray in steps of five to match the layout built above. The
                    ' connector at position 4 is never read, so all conditions are combined with
                    ' AND.
                    For i = 0 To ncolumns - 4 Step 5
                        ' b2 becomes True for the main table and for a table already seen in an
                        ' earlier group. As a result, each extra member table is listed once in
                        ' the comma-separated FROM list.
                        b2 = (tablesarray(i).ToString = Srcstr1)
                        For j As Integer = 0 To i - 1 Step 5
                            If tablesarray(j).ToString = tablesarray(i).ToString Then
                                ' table already processed ... 
                                b2 = True
                            End If
                        Next j
                        If b2 = False Then
                            strTmp7 = strTmp7 + ",[" + tablesarray(i).ToString + "] "
                        End If
                        If tablesarray(i).ToString <> Srcstr1 Then

                            ' For a non-main table, the link condition [T].[FK column] =
                            ' [main].[ID] is added. It is repeated for each condition on the same
                            ' table, which does not change the result.
                            tmpstr4 = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, tablesarray(i).ToString, Srcstr2)
                            strTmp8 = strTmp8 + "[" + tablesarray(i).ToString + "].[" + tmpstr4 + "] = "
                            strTmp8 = strTmp8 + "[" + Srcstr1 + "].[" + row_id + "] AND "

                        End If
                        strTmp8 = strTmp8 + "[" + tablesarray(i).ToString + "].[" + tablesarray(i + 1).ToString + "] = "
                        ' The value goes through objString.ApostropheReplace before being appended
                        ' after the equals sign.
                        strTmp8 = strTmp8 + objString.ApostropheReplace(tablesarray(i + 3).ToString) + " AND "
                    Next i

                    ' strTmp8 holds the "WHERE-JOINS" clause 
                    strTmp8 = strTmp8.Substring(0, strTmp8.Length - 4)

                    ' strTmp7 holds the "JOINS" clause
                    strTmp7 = strTmp7 + "WHERE " + strTmp8

                    ' strTmp6 holds the DELETE statement ... 
                    strTmp6 = "DELETE FROM " + Srcstr1 + " WHERE " + row_id + " IN ("
                    ' Example result: DELETE FROM M WHERE ID IN (SELECT [M].[ID] FROM [M] ,[T2]
                    ' WHERE [T2].[FK_M] = [M].[ID] AND [T2].[c] = 'x' ). The Substring above cut
                    ' only "AND " from the end, which leaves the trailing space.
                    strTmp6 = strTmp6 + strTmp7 + ")  "

                Case Else
                    MessageBox.Show("No Providernr - case.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select


            ' Runs the statement through MyOwnDirectCommand_SQL and returns its result unchanged.
            ' An exception leaves returnvalue at 0.
            returnvalue = MyOwnDirectCommand_SQL(ProviderSystemname, constr, strTmp6)

        Catch ex As Exception
            MessageBox.Show("Error in InsertInto_MultiTable.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return returnvalue

    End Function

    ''' <summary>
    ''' Aligns the columns of one multi-table (DestTable) with another (SourceTable) by alias.
    ''' Aliases from all member tables on each side are gathered, leaving out the standard ID,
    ''' created and modified columns and that side's own FK_&lt;name&gt; link. With RemoveOld or
    ''' Both, destination aliases absent from the source are dropped from the member table that
    ''' holds them. Then, for any Active value, source aliases absent from the destination are added
    ''' to the destination's main table with the source column's datatype. Returns the last drop or
    ''' add result.
    ''' </summary>
    Private Function RemoveOldAddNewColumnsFromDestTable_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SourceTable As ArrayList, ByVal DestTable As ArrayList, Optional ByVal ExceptionColumns As ArrayList = Nothing, Optional ByVal Active As eAction = eAction.Both) As Double

        Dim CDBC123 As New CDbCom_L1
        Dim dbc As New CDbCom
        Dim dt As New DataTable

        Dim b As Boolean

        Dim temp As New ArrayList
        Dim datatypes As New ArrayList
        Dim columns_dummy As New ArrayList
        Dim columnsSourceTable As New ArrayList
        Dim columnsDestTable As New ArrayList
        Dim tables_Source As New ArrayList
        Dim tables_Dest As New ArrayList
        Dim SingleTable As New ArrayList

        Dim addedlist As New ArrayList
        Dim removelist As New ArrayList

        Dim dummy As New ArrayList


        Dim idx_src As Integer
        Dim idx_dest As Integer

        Dim FieldName As String
        Dim returnvalue As Double

        Dim Srcstr4 As String

        Dim ColumnToDelete As String
        Dim DestinationTable As String
        Dim idx_column As Integer
        Dim SourceColumnName As String
        Dim datatype As String
        Dim columnalias As String

        Dim nTableCount_Source As Integer
        Dim nColumnCount_Source As Integer

        Dim nTableCount_Dest As Integer
        Dim nColumnCount_Dest As Integer
        Dim Table2 As String

        Try
            Srcstr4 = SourceTable(0).ToString
            tables_Source = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, Srcstr4, False)

            nTableCount_Source = tables_Source.Count

            ' Collects every non-standard alias of every source member table into addedlist. An
            ' alias present in two member tables appears twice.
            For idx_src = 0 To nTableCount_Source - 1
                SingleTable.Clear()
                SingleTable.Add(tables_Source(idx_src).ToString)

                columnsSourceTable.Clear()
                columnsSourceTable = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SingleTable, True, False)
                nColumnCount_Source = columnsSourceTable.Count
                For idx_column = 0 To nColumnCount_Source - 1
                    columnalias = columnsSourceTable(idx_column).ToString
                    If columnalias <> m_strID _
                        And columnalias <> m_strCreated _
                        And columnalias <> m_strCreatedBy _
                        And columnalias <> m_strModified _
                        And columnalias <> m_strModifiedBy _
                        And columnalias <> "FK_" + Srcstr4 Then

                        ' column is a regular column 
                        'warning- columns [ModifiedBy] etc not copied, etc
                        addedlist.Add(columnalias)
                    End If
                Next idx_column
            Next idx_src

            ' Srcstr4 now holds the destination name, so the FK exclusion below skips
            ' FK_<destination>, not FK_<source>.
            Srcstr4 = DestTable(0).ToString
            tables_Dest = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, Srcstr4, False)
            nTableCount_Dest = tables_Dest.Count

            For idx_dest = 0 To nTableCount_Dest - 1
                SingleTable.Clear()
                SingleTable.Add(tables_Dest(idx_dest).ToString)

                columnsDestTable.Clear()
                columnsDestTable = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SingleTable, True, False)
                nColumnCount_Dest = columnsDestTable.Count

                For idx_column = 0 To nColumnCount_Dest - 1
                    columnalias = columnsDestTable(idx_column).ToString
                    If columnalias <> m_strID _
                        And columnalias <> m_strCreated _
                        And columnalias <> m_strCreatedBy _
                        And columnalias <> m_strModified _
                        And columnalias <> m_strModifiedBy _
                        And columnalias <> "FK_" + Srcstr4 Then
                        removelist.Add(columnalias)
                    End If
                Next idx_column
            Next idx_dest

            ' *************************************************************************************************
            ' loop over removelist 
            ' *************************************************************************************

            If Active = eAction.RemoveOld Or Active = eAction.Both Then

                ' if the removelist contains a column that is not included in the sourcetable 
                ' -> then remove column from Desttable 

                nColumnCount_Source = addedlist.Count
                ' Drop pass: each destination alias is looked up in addedlist by trimmed, exact
                ' string comparison. Only aliases with no match are dropped.
                nColumnCount_Dest = removelist.Count
                For idx_src = 0 To nColumnCount_Dest - 1
                    b = False
                    columnalias = Trim(removelist(idx_src).ToString)
                    For idx_dest = 0 To nColumnCount_Source - 1
                        Table2 = Trim(addedlist(idx_dest).ToString)
                        If Table2 = columnalias Then
                            b = True
                            Exit For
                        End If
                    Next idx_dest
                    If b = False Then

                        ' column not found... delete column in dest table 
                        dummy.Clear()
                        ' The owning member table is looked up inside the destination. dummy,
                        ' holding that table first, serves as the table list, and SingleTable
                        ' (table, alias) serves as the column list for DropColumns.
                        dummy = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTable(0).ToString, columnalias, False)
                        Srcstr4 = dummy(0).ToString
                        SingleTable.Clear()
                        SingleTable.Add(Srcstr4)
                        SingleTable.Add(columnalias)
                        returnvalue = DropColumns(ProviderNr, ProviderSystemname, constr, dummy, SingleTable)
                        If returnvalue = 0 Then
                            MessageBox.Show("Cannot drop column '" + columnalias + "' from '" + Srcstr4 + "'.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Next idx_src


            End If
            ' *************************************************************************************************
            ' loop over addedlist 

            Dim temptable As ArrayList
            temptable = New ArrayList

            nColumnCount_Source = addedlist.Count
            nColumnCount_Dest = removelist.Count
            ' The add pass runs for any Active value, including RemoveOld. Each source alias not
            ' found among the trimmed destination aliases is added.
            For idx_dest = 0 To nColumnCount_Source - 1
                b = False
                columnalias = Trim(addedlist(idx_dest).ToString)
                For idx_src = 0 To nColumnCount_Dest - 1
                    FieldName = Trim(removelist(idx_src).ToString)
                    If FieldName = columnalias Then
                        b = True
                        Exit For
                    End If
                Next idx_src

                If b = False Then
                    ColumnToDelete = DestTable(0).ToString
                    temptable.Clear()
                    temptable.Add(ColumnToDelete)
                    temptable.Add(columnalias)

                    dummy.Clear()
                    dummy = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable(0).ToString, columnalias, True)
                    ' The source alias must resolve to exactly one source member table; otherwise
                    ' it is reported and skipped.
                    If dummy.Count <> 1 Then
                        ' column not found in exactly one table
                        MessageBox.Show("Cannot add column '" + columnalias + "' to '" + ColumnToDelete + "'.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If

                    DestinationTable = dummy(0).ToString
                    SourceColumnName = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, DestinationTable, columnalias)
                    ' The datatype is read from the source member table's real column. Here
                    ' DestinationTable holds that source table, not a destination table.
                    datatype = dbc.GetDatatype(ProviderNr, ProviderSystemname, constr, DestinationTable, SourceColumnName, True)

                    ' temptable becomes the main destination table, the alias, the datatype and an
                    ' empty fourth entry. It is passed to AddColumns with dummy as the table list,
                    ' so new columns always land in DestTable(0), never in another member table.
                    temptable.Add(datatype)
                    temptable.Add("")

                    dummy.Clear()
                    dummy.Add(ColumnToDelete)
                    returnvalue = AddColumns(ProviderNr, ProviderSystemname, constr, dummy, temptable)
                    If returnvalue = 0 Then
                        MessageBox.Show("Cannot drop column '" + FieldName + "' from '" + ColumnToDelete + "'.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next idx_dest
        Catch ex As Exception
            MessageBox.Show(ex.ToString + " Function 'RemoveOldColumnsFromDestTable_MultiTable'", g_MyApplicationName, MessageBoxButtons.OK)
            returnvalue = 0
        End Try

        dbc = Nothing
        CDBC123 = Nothing
        Return returnvalue

    End Function

    ''' <summary>
    ''' Fills a key column of DestTable from SrcTable in one UpdateJoin. Rows are matched on the
    ''' join columns listed in IndexColumns, and only destination rows whose target column is NULL
    ''' receive a value, so already filled values are kept. Returns True when UpdateJoin reports a
    ''' non-zero result.
    ''' </summary>
    Public Function CopyKeyColumn(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SrcTable As ArrayList, ByVal DestTable As ArrayList, ByVal SrcColumn As ArrayList, ByVal DestColumn As ArrayList, ByVal IndexColumns As ArrayList) As Boolean

        Dim ColumnValues As New ArrayList

        Dim tempList As New ArrayList

        Dim ColumnValue As New ArrayList

        Dim Columns As New ArrayList

        Dim SourceTable As New ArrayList

        Dim NeedColumns As New ArrayList

        Dim SourceTables As New ArrayList

        Dim DestinationTables As New ArrayList


        Dim strSource As String
        Dim returnvalue As Double
        Dim Destination As String
        Dim strDest As String
        Dim strJoinString As String
        Dim strCallerID As String
        Dim ncolumns As Integer
        Dim i As Integer

        Destination = DestTable(0).ToString
        strDest = DestColumn(1).ToString
        strSource = SrcColumn(1).ToString

        SourceTables.Add(SrcTable(0).ToString)
        DestinationTables.Add(DestTable(0).ToString)

        ColumnValues.Clear()
        ColumnValues.Add(SrcTable(0).ToString)
        ColumnValues.Add(strSource)

        ' The value expression comes from CompareColumnToString for the source table and column.
        ' Columns is the triple destination table, destination column, expression.
        strCallerID = CompareColumnToString(ProviderNr, ProviderSystemname, constr, ColumnValues)

        Columns.Clear()
        Columns.Add(DestTable(0).ToString)
        Columns.Add(strDest)
        Columns.Add(strCallerID)

        ColumnValue.Clear()
        ncolumns = IndexColumns.Count
        ' IndexColumns is read in pairs, and only the second entry of each pair is used. The same
        ' name appears on both sides of each condition, e.g. pairs (x,K1),(y,K2) give src.K1 =
        ' dest.K1 and src.K2 = dest.K2.
        For i = 0 To ncolumns - 1 Step 2
            strJoinString = IndexColumns(i + 1).ToString
            ColumnValue.Add(SrcTable(0).ToString)
            ColumnValue.Add(strJoinString)
            ColumnValue.Add(DestTable(0).ToString)
            ColumnValue.Add(strJoinString)
        Next i


        ' The filter [dest].[column] is NULL restricts the update to destination rows that have no
        ' value yet.
        NeedColumns.Clear()
        NeedColumns.Add(DestTable(0).ToString)
        NeedColumns.Add(strDest)
        NeedColumns.Add("is ")
        NeedColumns.Add("NULL")
        returnvalue = UpdateJoin(ProviderNr, ProviderSystemname, constr, DestinationTables, Columns, SourceTables, ColumnValue, NeedColumns)
        Return returnvalue <> 0

    End Function


    ''' <summary>
    ''' Calls InitializeNullFields for each column alias of one table, including the standard
    ''' columns only when InclStandardCols is set. The function name serves as the result variable.
    ''' It starts True, becomes False after any failed column while the loop still visits the rest,
    ''' and is False if the alias lookup throws.
    ''' </summary>
    Public Function InitializeNullFields(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TableName As String, Optional ByVal InclStandardCols As Boolean = False) As Boolean

        Dim tempList As New ArrayList
        Dim ColumnValues As New ArrayList
        Dim ncolumns As Integer
        Dim i As Integer
        Dim StringValue As String

        Try
            tempList.Clear()
            tempList.Add(TableName)
            ColumnValues = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, tempList, InclStandardCols, False)
            ncolumns = ColumnValues.Count

            InitializeNullFields = True
            For i = 0 To ncolumns - 1
                StringValue = ColumnValues(i).ToString.Trim
                ' Aliases are trimmed before being passed on; a failed column does not stop the
                ' later ones.
                If Not InitializeNullFields(ProviderNr, ProviderSystemname, constr, TableName, StringValue) Then InitializeNullFields = False
            Next i
        Catch ex As Exception
            InitializeNullFields = False
        End Try

    End Function

#End Region

End Class
