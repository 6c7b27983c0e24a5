' Translates alias table and column names into real database names and forwards inserts,
' insert-selects, selects and raw SQL to the database layer. Table and column names travel in flat
' ArrayLists, usually as alternating table/column entries. Each list goes through
' m_instanzStr.ConvertArraylistAliasToReal, with mode 1 for table lists, 2 for table/column pairs,
' 3 for insert values and ordering, and 4 for constraints. The converted lists are then handed to
' m_instanz. Inserts and insert-selects add the created/modified audit columns, and selects rename
' the result columns back to their aliases.
Imports System
Imports System.Data

Partial Friend Class CDbCom_L1

#Region "Fields"

#End Region

#Region "Constructor/Destructor"
#End Region 'Constructord/Destructors

#Region "Methods"

    ''' <summary>
    ''' Copies the caller's value list as strings and appends the four audit entries for each table.
    ''' The whole list is converted in one call, and the real table list and converted values go to
    ''' m_instanz.InsertInto, whose Double result is returned unchanged.
    ''' </summary>
    Public Function InsertInto(ProviderNr As Integer, ProviderSystemname As String, constr As String, Tables As ArrayList, ColumnsValue As ArrayList) As Double
        Dim aryHilfe As New ArrayList
        Dim aryReal As New ArrayList
        Dim aryHilfean As New ArrayList
        Dim aryHilfeak As New ArrayList
        Dim dNr As Double
        Dim j As Integer

        Dim Anzahl = ColumnsValue.Count
        Dim i As Integer
        Dim strTime As String
        Dim strUser As String

        aryHilfeak.Clear()
        For i = 0 To Anzahl - 1
            aryHilfeak.Add(ColumnsValue(i).ToString())
        Next i

        ' The loop below counts the converted tables but reads alias names from Tables, so both
        ' lists are expected to line up index by index; more converted entries than aliases would
        ' make Tables(i) throw.
        aryHilfe = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)
        ' User and time are read once, so every audit value of every table in this insert shares
        ' the same user and timestamp.
        strUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        strTime = GetCurrentSQLTime()
        Dim CountTables As Integer
        CountTables = aryHilfe.Count
        For i = 0 To CountTables - 1
            ' Audit entries are added in groups of three (table alias, column alias, quoted
            ' value), four groups per table: ModifiedBy, Modified, CreatedBy, Created.
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strModifiedBy)
            ' Doubling single quotes keeps the user name a valid SQL string literal, e.g. ab'c
            ' becomes 'ab''c'.
            aryHilfeak.Add("'" & Replace(strUser, "'", "''") & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strModified)
            aryHilfeak.Add("'" & strTime.ToString & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strCreatedBy)
            aryHilfeak.Add("'" & Replace(strUser, "'", "''") & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strCreated)
            aryHilfeak.Add("'" & strTime.ToString & "'")
        Next i

        ' Conversion runs after the audit groups are appended, so their table and column aliases
        ' are resolved the same way as the caller's.
        aryReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, aryHilfeak, 3)

        dNr = m_instanz.InsertInto(ProviderNr, ProviderSystemname, constr, aryHilfe, aryReal)

        Return dNr
    End Function
    ''' <summary>
    ''' Works like the public InsertInto, but the ModifiedBy value comes from the UserName argument
    ''' while CreatedBy still comes from CurrentUser.
    ''' </summary>
    Private Function InsertInto(ProviderNr As Integer, ProviderSystemname As String, constr As String, Tables As ArrayList, ColumnsValue As ArrayList, UserName As String) As Double
        Dim aryHilfe As New ArrayList
        Dim aryReal As New ArrayList
        Dim aryHilfean As New ArrayList
        Dim aryHilfeak As New ArrayList
        Dim dNr As Double
        Dim j As Integer
        Dim i As Integer

        Dim Anzahl = ColumnsValue.Count

        aryHilfeak.Clear()
        ' A value list with fewer than two entries is not copied, so in that case only the audit
        ' groups are inserted.
        If Anzahl > 1 Then
            For i = 0 To Anzahl - 1
                aryHilfeak.Add(ColumnsValue(i).ToString())
            Next i
        End If

        aryHilfe = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)
        Dim strUser As String
        strUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        Dim strTime As String
        strTime = GetCurrentSQLTime()
        Dim CountTables As Integer
        CountTables = aryHilfe.Count
        For i = 0 To CountTables - 1
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strModifiedBy)
            aryHilfeak.Add("'" & Replace(UserName, "'", "''") & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strModified)
            aryHilfeak.Add("'" & strTime.ToString & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strCreatedBy)
            aryHilfeak.Add("'" & Replace(strUser, "'", "''") & "'")
            aryHilfeak.Add(Tables(i).ToString)
            aryHilfeak.Add(m_strCreated)
            aryHilfeak.Add("'" & strTime.ToString & "'")
        Next i

        aryReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, aryHilfeak, 3)

        dNr = m_instanz.InsertInto(ProviderNr, ProviderSystemname, constr, aryHilfe, aryReal)

        Return dNr
    End Function

    ''' <summary>
    ''' Builds matching source and destination column lists, both converted as table/column pairs,
    ''' and lets m_instanz.InsertSelect copy rows from the source tables into the destination
    ''' tables. Optional constraints are converted and passed along.
    ''' </summary>
    Public Function InsertSelect(ProviderNr As Integer, ProviderSystemname As String, constr As String, TableSrc As ArrayList, ColumnsSrc As ArrayList, TableDest As ArrayList, ColumnsDest As ArrayList, _
    Optional Constraints As ArrayList = Nothing) As Double
        Dim aryHilfe As New ArrayList
        Dim aryHilfeSrc As New ArrayList
        Dim aryRealSrc As New ArrayList
        Dim aryHilfeDest As New ArrayList
        Dim aryRealDest As New ArrayList
        Dim aryHilfeak As New ArrayList
        Dim aryHilfean As New ArrayList
        Dim rtnAryList As New ArrayList
        Dim dNr As Double
        Dim j As Integer
        Dim i As Integer

        Dim Anzahl = ColumnsSrc.Count

        aryHilfeak.Clear()
        For i = 0 To Anzahl - 1
            aryHilfeak.Add(ColumnsSrc(i).ToString())
        Next i
        Anzahl = ColumnsDest.Count

        aryHilfean.Clear()
        For i = 0 To Anzahl - 1
            aryHilfean.Add(ColumnsDest(i).ToString())
        Next i

        aryHilfeSrc = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, TableSrc, 1)
        aryHilfeDest = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, TableDest, 1)
        Dim aaryColumnReal As New ArrayList
        ' Entry 1 is the column slot of the first table/column pair, so ColumnsSrc must hold at
        ' least two entries or this index throws.
        If ColumnsSrc(1).ToString = "*" Then
            aryHilfeak.Clear()
            ' In the "*" case the caller's source columns are discarded and replaced by every
            ' column alias of the first source table, each paired with that table. This list is
            ' also reused for the destination below.
            aaryColumnReal = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, TableSrc, True, False)
            Anzahl = aaryColumnReal.Count
            For i = 0 To Anzahl - 1
                aryHilfeak.Add(Trim(TableSrc(0).ToString))
                aryHilfeak.Add(Trim(aaryColumnReal(i).ToString))
            Next i
        Else
            ' Without "*", the four audit pairs are appended to the caller's source columns in the
            ' same order as in the destination branch. Because the pairs match by position, the
            ' copied rows carry the source audit values into the destination audit columns.
            i = 0
            aryHilfeak.Add(TableSrc(i).ToString)
            aryHilfeak.Add(m_strModifiedBy)
            aryHilfeak.Add(TableSrc(i).ToString)
            aryHilfeak.Add(m_strModified)
            aryHilfeak.Add(TableSrc(i).ToString)
            aryHilfeak.Add(m_strCreatedBy)
            aryHilfeak.Add(TableSrc(i).ToString)
            aryHilfeak.Add(m_strCreated)
        End If
        aryRealSrc = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, aryHilfeak, 2)

        ' A "*" destination reuses the source's column alias list, paired with the first
        ' destination table. If the source side was not "*", that list is empty and the
        ' destination gets no column pairs.
        If ColumnsDest(1).ToString = "*" Then
            aryHilfean.Clear()
            Anzahl = aaryColumnReal.Count
            For i = 0 To Anzahl - 1
                aryHilfean.Add(Trim(TableDest(0).ToString))
                aryHilfean.Add(Trim(aaryColumnReal(i).ToString))
            Next i
        Else
            i = 0
            aryHilfean.Add(TableDest(i).ToString)
            aryHilfean.Add(m_strModifiedBy)
            aryHilfean.Add(TableDest(i).ToString)
            aryHilfean.Add(m_strModified)
            aryHilfean.Add(TableDest(i).ToString)
            aryHilfean.Add(m_strCreatedBy)
            aryHilfean.Add(TableDest(i).ToString)
            aryHilfean.Add(m_strCreated)
        End If
        aryRealDest = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, aryHilfean, 2)

        ' The Constraints argument is converted to real names and forwarded. Without it, the copy
        ' runs with Nothing as its constraints.
        Dim aryConstraintsReal As ArrayList = Nothing
        If Not Constraints Is Nothing Then aryConstraintsReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
        dNr = m_instanz.InsertSelect(ProviderNr, ProviderSystemname, constr, aryHilfeSrc, aryRealSrc, aryHilfeDest, aryRealDest, aryConstraintsReal)
        Return dNr
    End Function

    ''' <summary>
    ''' Finds the real columns a select over the given tables would return and gives them back as
    ''' table/column pairs. Unqualified ID and audit columns are left out.
    ''' </summary>
    Private Function GetFilteredRealColumnsAsArraylistFromAlias(ProviderNr As Integer, ProviderSystemname As String, constr As String, Tables As ArrayList, Columns As ArrayList) As ArrayList
        Dim DT As New DataTable
        Dim aryConstraints As New ArrayList
        Dim aryResult As New ArrayList
        Dim aryTablesReal As New ArrayList
        Dim aryColumnsReal As New ArrayList
        aryConstraints.Clear()
        Dim Anzahl = Tables.Count
        Dim i As Integer
        Dim c As DataColumn
        Dim strColumn As String
        Dim strColumnAlias As String
        Dim strColumnName As String
        Dim strTableName As String
        Dim strTable As String
        Dim iPos As Integer

        For i = 0 To Anzahl - 1
            ' The last table gets no trailing OR. For two tables the constraint reads T1 ID = 1 OR
            ' T2 ID = 1, built from real names.
            If i >= Anzahl - 1 Then
                strTableName = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, Tables(i).ToString)
                aryConstraints.Add(strTableName)
                strColumnName = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, strTableName, m_strID)
                aryConstraints.Add(strColumnName)
                aryConstraints.Add("=")
                aryConstraints.Add("1")
            Else
                strTableName = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, Tables(i).ToString)
                aryConstraints.Add(strTableName)
                strColumnName = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, strTableName, m_strID)
                aryConstraints.Add(strColumnName)
                aryConstraints.Add("=")
                aryConstraints.Add("1")
                aryConstraints.Add("OR")
            End If
        Next i

        aryTablesReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)
        aryColumnsReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Columns, 2)
        ' The constraints already hold real names, so they are passed without conversion; only the
        ' shape of the result table is used, not its rows.
        DT = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, aryTablesReal, aryColumnsReal, aryConstraints, Nothing, Nothing)
        aryResult.Clear()
        Try
            For Each c In DT.Columns
                strColumnName = c.ColumnName.ToString
                ' InStr is 1-based: for "T.Col" iPos is 2, so Substring(0, 1) gives table "T" and
                ' Substring(2) gives column "Col". Qualified names are kept without the audit
                ' filter.
                iPos = InStr(strColumnName, ".")
                If iPos > 0 Then
                    strColumn = strColumnName.Substring(iPos)
                    strTable = strColumnName.Substring(0, iPos - 1)
                    aryResult.Add(strTable)
                    aryResult.Add(strColumn)
                Else
                    strColumn = strColumnName
                    ' An unqualified column is assigned to the first real table, and its alias
                    ' decides whether it is an ID or audit column to skip.
                    strTable = aryTablesReal(0).ToString
                    strColumnAlias = GetColumnAliasFromReal(ProviderNr, ProviderSystemname, constr, strTable, strColumn, False)
                    If strColumnAlias <> m_strID And strColumnAlias <> m_strCreated And strColumnAlias <> m_strCreatedBy And strColumnAlias <> m_strModified And strColumnAlias <> m_strModifiedBy Then
                        aryResult.Add(strTable)
                        aryResult.Add(strColumn)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
        Return aryResult
    End Function

    ''' <summary>
    ''' Converts every alias list to real names, runs the select through m_instanz.SelectWhere, then
    ''' renames each result column to its table and column alias with m_instanz.RenameColumn.
    ''' </summary>
    Public Function SelectWhere(ProviderNr As Integer, ProviderSystemname As String, constr As String, Tables As ArrayList, Columns As ArrayList, _
    Optional Constraints As ArrayList = Nothing, Optional Orderby As ArrayList = Nothing, Optional SelectProperty As ArrayList = Nothing) As DataTable
        Dim DT As DataTable
        Dim aryTablesReal As New ArrayList
        Dim aryColumnsReal As New ArrayList
        Dim aryConstraintsReal As New ArrayList
        Dim aryOrderbyReal As New ArrayList
        Dim aryColumnPair As New ArrayList
        Dim aryAliasPair As New ArrayList
        Dim Anzahl As Integer
        Dim i As Integer
        Dim strColumnAlias As String
        Dim strColumnReal As String
        Dim strTableAlias As String
        Dim strTableReal As String
        Dim c As DataColumn
        ' Any failure is shown. If it happens before the select returns, Nothing is returned.
        ' Otherwise the table is returned with whatever columns were renamed so far.
        Try
            aryTablesReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)
            aryColumnsReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Columns, 2)
            If Not Orderby Is Nothing Then aryOrderbyReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Orderby, 3)
            If Not Constraints Is Nothing Then aryConstraintsReal = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
            ' The four branches cover every combination of the two optional lists and pass Nothing
            ' for a missing one instead of the empty lists created above.
            If Not Constraints Is Nothing And Not Orderby Is Nothing Then
                DT = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, aryTablesReal, aryColumnsReal, aryConstraintsReal, aryOrderbyReal, SelectProperty)
            ElseIf Not Constraints Is Nothing And Orderby Is Nothing Then
                DT = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, aryTablesReal, aryColumnsReal, aryConstraintsReal, Nothing, SelectProperty)
            ElseIf Constraints Is Nothing And Not Orderby Is Nothing Then
                DT = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, aryTablesReal, aryColumnsReal, Nothing, aryOrderbyReal, SelectProperty)
            ElseIf Constraints Is Nothing And Orderby Is Nothing Then
                DT = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, aryTablesReal, aryColumnsReal, Nothing, Nothing, SelectProperty)
            End If

            Anzahl = aryColumnsReal.Count
            ' Columns are read as table/column pairs, e.g. four entries give i = 0 and 2; with an
            ' odd count the last lone entry is ignored.
            For i = 0 To Anzahl - 2 Step 2
                aryColumnPair.Clear()
                strTableReal = aryColumnsReal(i).ToString
                aryColumnPair.Add(strTableReal)
                strColumnReal = aryColumnsReal(i + 1).ToString
                ' An explicit column is renamed once, using the aliases looked up from its real
                ' table and column names.
                If strColumnReal <> "*" Then
                    aryColumnPair.Add(strColumnReal)
                    strColumnAlias = GetColumnAliasFromReal(ProviderNr, ProviderSystemname, constr, strTableReal, strColumnReal, False)
                    strTableAlias = GetTableAliasFromReal(ProviderNr, ProviderSystemname, constr, strTableReal)
                    aryAliasPair.Clear()
                    aryAliasPair.Add(strTableAlias)
                    aryAliasPair.Add(strColumnAlias)
                    DT = m_instanz.RenameColumn(ProviderNr, DT, aryTablesReal, aryColumnPair, aryAliasPair)
                Else
                    ' For "*", every result column is treated as a column of this pair's table and
                    ' looked up by its own name.
                    For Each c In DT.Columns
                        aryColumnPair.Clear()
                        aryColumnPair.Add(strTableReal)
                        strColumnReal = c.ColumnName.ToString
                        aryColumnPair.Add(strColumnReal)
                        strColumnAlias = GetColumnAliasFromReal(ProviderNr, ProviderSystemname, constr, strTableReal, strColumnReal, False)
                        strTableAlias = GetTableAliasFromReal(ProviderNr, ProviderSystemname, constr, strTableReal)
                        aryAliasPair.Clear()
                        aryAliasPair.Add(strTableAlias)
                        aryAliasPair.Add(strColumnAlias)
                        ' A column of another table of the select has no alias in this one and keeps its name.
                        If strColumnAlias <> "" Then DT = m_instanz.RenameColumn(ProviderNr, DT, aryTablesReal, aryColumnPair, aryAliasPair)
                    Next
                End If
            Next i
        Catch ex As Exception
            MessageBox.Show(ex.Message, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' CompareColumnToString zeigt den Wert der ersten Zeile der Columne als String an
    ''' </summary>
    ''' <param name="CompareColumn">ArrayList enthaelt Tabelle und Columne</param>
    Public Function CompareColumnToString(ProviderNr As Integer, ProviderSystemname As String, constr As String, CompareColumn As ArrayList) As String
        Dim ary As New ArrayList
        ' The table/column pair is converted with mode 2 before the comparison is delegated.
        ary = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, CompareColumn, 2)
        Dim str = m_instanz.CompareColumnToString(ProviderNr, ProviderSystemname, constr, ary)
        Return str
    End Function

    ''' <summary>
    ''' Returns the real table name for a table alias.
    ''' </summary>
    Public Function GetRealName(ProviderNr As Integer, ProviderSystemname As String, constr As String, TableAliasName As String) As String
        Dim strHt As String = ""
        strHt = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, TableAliasName)
        Return strHt
    End Function

    ''' <summary>
    ''' Returns the real column name for a column alias. The table alias is resolved first because
    ''' the column lookup needs the real table name.
    ''' </summary>
    Public Function GetRealName(ProviderNr As Integer, ProviderSystemname As String, constr As String, TableAliasName As String,  _
                                    ColumnAliasName As String) As String
        Dim strHt As String = ""
        Dim strHc As String = ""
        strHt = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, TableAliasName)
        strHc = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, strHt, ColumnAliasName)
        Return strHc
    End Function

    ''' <summary>
    ''' Runs the SQL text as given and can replace each result column name with its alias from
    ''' MySysColumnDef. It can also mark columns that begin with the real name of the Parts table.
    ''' </summary>
    Public Function MyOwnSelect_SQL(ProviderNr As Integer, ProviderSystemname As String, constr As String, sql_str As String, _
    Optional TryToGetAliasNames As Boolean = False, Optional PartAliasWithNameCadstar As Boolean = False) As DataTable
        Dim DT As New DataTable
        Dim rDR As System.Data.Common.DbDataReader
        Dim i As Integer
        Dim c As DataColumn
        Dim ts As CTimeSpan = New CTimeSpan
        ts.StartTimer()
        ' The SQL is passed straight to FillDataTable, so any quoting or escaping is up to the
        ' caller.
        DT = m_instanz.FillDataTable(ProviderSystemname, constr, sql_str)


        If TryToGetAliasNames Then
            Dim bTry As Boolean
            Dim ary As ArrayList
            Dim arySub As ArrayList
            Dim aryCount As ArrayList
            Dim sqlStr As String
            Dim instanz As CDbCom
            Dim realname As String
            Dim sCol As String
            bTry = True
            ary = New ArrayList
            arySub = New ArrayList
            aryCount = New ArrayList
            instanz = New CDbCom
            ' The real name of Parts is needed only for the prefix check further down, which runs
            ' under the same flag.
            If PartAliasWithNameCadstar Then
                realname = GetRealName(ProviderNr, ProviderSystemname, constr, "Parts")
            End If
            Dim InsgesAnzCol = DT.Columns.Count
            For i = 0 To InsgesAnzCol - 1

                Dim sqlReal As String
                Dim sqlVal As String

                sqlReal = DT.Columns(i).ColumnName
                sqlVal = sqlReal

                Dim taReal As Boolean = False

                ary.Clear()
                ' These lists count the MySysColumnDef rows whose Col_Real equals the result
                ' column's name, with quotes doubled for the literal.
                ary.Add("MySysColumnDef")
                arySub.Clear()
                arySub.Add("MySysColumnDef")
                arySub.Add("Col_Alias")
                aryCount.Clear()
                aryCount.Add("MySysColumnDef")
                aryCount.Add("Col_Real")
                aryCount.Add("=")
                aryCount.Add("'" & Replace(sqlReal, "'", "''") & "'")
                sCol = instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, ary, arySub, CDbCom.eAggregateType.Count, aryCount)
                ' Only exactly one match is trusted. Zero, several or a non-numeric count leave
                ' the real name in place.
                If IsNumeric(sCol) Then
                    If CInt(sCol) = 1 Then
                        sqlVal = GetColumnAliasFromReal(ProviderNr, ProviderSystemname, constr, "", sqlReal, True)
                        taReal = True
                    End If
                End If

                If PartAliasWithNameCadstar Then
                    'Falls Cadstar in names vorhanden mit dem anfangsnamen verwechselt wird updaten
                    If sqlReal.StartsWith(realname & "_") Then
                        ' For example, if Parts resolves to X, a column named X_Name becomes
                        ' "CADSTAR " followed by its alias or real name.
                        sqlVal = "CADSTAR " & sqlVal
                    End If
                End If
                ' The name is written even when no alias was found, in which case it stays the
                ' same.
                DT.Columns(i).ColumnName = sqlVal

            Next i
        End If
        Return DT
    End Function

    ''' <summary>
    ''' Sends the SQL text unchanged to DirectCommand and returns its result as a Double; no alias
    ''' conversion is done.
    ''' </summary>
    Public Function MyOwnDirectCommand_SQL(ProviderSystemname As String, constr As String, sql_str As String) As Double
        Dim intRet As Double
        Dim rDR As System.Data.Common.DbDataReader
        Dim DT As New DataTable
        intRet = m_instanz.DirectCommand(ProviderSystemname, constr, sql_str)
        Return intRet
    End Function


#End Region

End Class
