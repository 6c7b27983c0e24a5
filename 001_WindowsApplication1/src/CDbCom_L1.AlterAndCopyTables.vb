' Schema operations that take tables and columns as alias names in ArrayLists, resolve them to
' physical names, and hand the work to lower-level CDbCom helpers. CopyTable and TableSplit share
' one pattern. They create a new default table and add each column as nvarchar(1024).
' CopyDatatypes then calls AlterColumn per column to give it the source datatype, and InsertSelect
' moves the data; if an earlier step fails, they drop the new table. AlterColumn also writes
' column metadata through MySysColumnDefUpdate. DeleteOldRowsInDestTable builds SQL text and
' deletes row by row, raising the shared command timeout while it runs. In the composed methods a
' Double result of 0 marks a failed step.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Partial Friend Class CDbCom_L1



    ''' <summary>
    ''' Runs SelectWhere and returns the first field, trimmed, of the result. The function value
    ''' stays Nothing when no row comes back, and also when SelectWhere throws, because the Catch
    ''' below swallows the exception.
    ''' </summary>
    Public Function SelectWhereOneResult(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String _
                                            , ByVal Tables As ArrayList _
                                            , ByVal Column As ArrayList _
                                            , Optional ByVal Constraints As ArrayList = Nothing) As String

        Dim g_DbData_Table As New DataTable

        Try

            g_DbData_Table = SelectWhere(ProviderNr, ProviderSystemname, constr _
                                            , Tables _
                                            , Column _
                                            , Constraints, Nothing, Nothing)

            ' Each pass overwrites the return value, so with rows whose first fields are "A" and
            ' "B" the result is "B", the last row.
            For Each row As DataRow In g_DbData_Table.Rows

                ' Das erste Feld ist das eigentlich gesuchte Feld
                ' ----------------------------------------------------------------------
                SelectWhereOneResult = row.Item(0).ToString.Trim

            Next


        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' NewColumnDeclaration is read in groups of four: table alias, column alias, datatype, and a
    ''' fourth entry used as the access value. Only Table(0) is used, as the table alias. The result
    ''' comes from the lower-level AlterColumn and is forced to 1 when the datatype read back
    ''' matches the requested one. It stays 0 when any column alias is unknown.
    ''' </summary>
    Public Function AlterColumn(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal NewColumnDeclaration As ArrayList) As Double

        Dim exceptionF_Liste As ArrayList
        Dim exceptionGN_Liste As ArrayList
        Dim exceptionGN_Liste_trans As ArrayList
        Dim strMySqlInsert_List As ArrayList
        Dim strMySqlInsert_Values As ArrayList
        Dim exceptionSelectColumns As ArrayList
        Dim columnDeclarationSTD As ArrayList
        Dim NewColumnDeclarationSTD As ArrayList
        Dim DatatypeOld As String
        Dim DatatypeNew As String
        Dim Column As ArrayList
        Dim i As Integer
        Dim cColumn As String

        Dim Problem As Boolean = False

        AlterColumn = 0

        exceptionF_Liste = New ArrayList
        exceptionGN_Liste = New ArrayList
        exceptionGN_Liste_trans = New ArrayList
        exceptionSelectColumns = New ArrayList
        columnDeclarationSTD = New ArrayList
        NewColumnDeclarationSTD = New ArrayList
        Column = New ArrayList

        ' These assignments only point the variables at the caller's lists. The ArrayLists created
        ' just above are dropped.
        NewColumnDeclarationSTD = NewColumnDeclaration
        columnDeclarationSTD = Table
        ' Column is a trimmed copy of the declaration, so the in-place rename to physical names
        ' below never touches the caller's list.
        For i = 0 To NewColumnDeclaration.Count - 1
            Column.Add(Trim(NewColumnDeclaration.Item(i).ToString))
        Next

        Dim TableNamePhysical As String = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, Table(0).ToString)

        strMySqlInsert_List = New ArrayList

        exceptionSelectColumns = New ArrayList

        strMySqlInsert_Values = New ArrayList


        Dim aliasColumn As String
        Dim rr As Boolean = False

        Dim coll_tables As New ArrayList

        coll_tables.Clear()
        coll_tables.Add(TableNamePhysical)


        ' Alle Aliasspaltenanmen in Realnamen umwandeln
        '---------------------------------------------------------------
        For i = 0 To Column.Count - 4 Step 4

            aliasColumn = Column.Item(i + 1).ToString
            ' An empty string means the alias is not a column of the physical table.
            cColumn = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, TableNamePhysical, aliasColumn)

            ' Wenn Spalte existiert dann Realnamen zurückgeben
            ' ------------------------------------------------------------
            If cColumn = "" Then
                ' One unknown column is enough to skip the whole alter and show the failure
                ' message.
                rr = True
                ' Diese Spalte existiert nicht
                ' ----------------------------------------------------
            Else
                ' The table and column entries are overwritten with physical names, so the
                ' lower-level AlterColumn receives real names while datatype and access stay
                ' untouched.
                Column(i) = TableNamePhysical
                Column(i + 1) = cColumn

            End If

        Next


        If rr = False Then

            ' Spaltennamen ändern
            ' ----------------------------------------------------
            AlterColumn = m_instanz.AlterColumn(ProviderNr, ProviderSystemname, constr, coll_tables, Column)
            ' Only the first group is verified. The datatype read back is compared
            ' case-insensitively, so "nvarchar(50)" and "NVARCHAR(50)" count as a match and give
            ' 1.
            Dim qq As String = m_instanz.GetDatatype(ProviderNr, ProviderSystemname, constr, coll_tables(0).ToString, Column(1).ToString, True)
            If qq.ToUpper = Column(2).ToString.ToUpper Then
                AlterColumn = 1
            End If

        Else

            ' The return value stays 0 here, and the metadata loop below then skips every group.
            MessageBox.Show("Alter Column failed.", g_MyApplicationName)
        End If


        Dim userId As String
        Dim timestamp As String
        Dim desc As String
        Dim access As String

        Dim AlterResult As Double = AlterColumn

        ' SYSCOLUMNDEF updaten
        '-------------------------------------------------------------
        For i = 0 To Column.Count - 2 Step 4

            ' When the alter returned 0, the jump goes to the loop end, so no metadata is written
            ' for any group.
            If AlterColumn = 0 Then
                GoTo A000
            Else

                ' First the new Data for the SysTableDef
                ' ---------------------------------------------------
                userId = CurrentUser(ProviderNr, ProviderSystemname, constr)
                timestamp = GetCurrentSQLTime()
                ' Entries 2 and 3 of the group become the description and access values. With the
                ' list built by CopyDatatypes, these are the datatype string and an empty string.
                desc = Column(i + 2).ToString
                access = Column(i + 3).ToString

                ' Database SysTableDef updaten
                '----------------------------------------------------------------------------------------------------------
                Dim Result1 As Double = MySysColumnDefUpdate(ProviderNr, ProviderSystemname, constr, Column(i + 1).ToString, userId, timestamp, "", False, "", desc, access, "", "")

            End If
A000:
        Next


        exceptionGN_Liste = Nothing

        exceptionF_Liste = Nothing

        exceptionSelectColumns = Nothing

    End Function

    ''' <summary>
    ''' Finds destination rows whose first key column value has no match in the source table, then
    ''' deletes each one through DeleteWhere. IndexColumns holds (table alias, column alias) pairs,
    ''' and only the column entries are used. Constraints are ANDed onto the outer query. The return
    ''' value is the sum of the DeleteWhere results. It is 0 for providers other than 2 and 5, for
    ''' which only a message is shown.
    ''' </summary>
    Public Function DeleteOldRowsInDestTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String _
                                            , ByVal SourceTable As System.Collections.ArrayList _
                                            , ByVal DestTable As System.Collections.ArrayList _
                                            , ByVal IndexColumns As System.Collections.ArrayList _
                                            , Optional ByVal ExceptionColumns As System.Collections.ArrayList = Nothing _
                                            , Optional ByVal Constraints As System.Collections.ArrayList = Nothing) As Double

        ' SourceTable: Quelltabelle
        ' DestTable: Zieltabelle
        '---------------------------------------------------------------------------------------------
        Dim dtb_src As New DataTable

        Dim selectColumns_src As New ArrayList
        Dim wichtigeColumns_src As New ArrayList

        Dim ConstrTable As String

        Dim ColumnsOfTable As New ArrayList

        Dim wichtigeColumns_dest As New ArrayList
        ' This helper is used only to decide whether a key value is written as a number or as a
        ' quoted string.
        Dim c_Dbc As New CDbCom

        Dim isIn As Boolean = False
        Dim SELECTTEXT As String

        ' Timespan results
        ' ------------------------------------------------------------
        Dim tspan As New CTimeSpan
        Dim DeleteOldRowsTime_Sum As Double = 0
        Dim DeleteOldRows2_Time As Double

        ' The shared command timeout is raised to at least 3333 for the many statements below and
        ' restored just before returning.
        Dim oldtimeoutvalue As Integer = CDbCom.CommandObject.Timeout

        If oldtimeoutvalue < 3333 Then
            CDbCom.CommandObject.Timeout = 3333
        End If

        ' Timing and the generated SQL are written to a report file in the temp folder.
        tspan.Path = g_TempFolder
        tspan.Filename = "DeleteOldRowsInSourceTable.txt"
        tspan.StartTimer()

        Dim Benutzer As String = CurrentUser(ProviderNr, ProviderSystemname, constr)
        Dim Jetzt As String = GetCurrentSQLTime()
        tspan.WriteReportLine("Anfang von DeleteOldRowsInSourceTable...")

        Dim aliasSourceTable As String = Trim(SourceTable(0).ToString())
        Dim realSourceTable As String = GetRealName(ProviderNr, ProviderSystemname, constr, aliasSourceTable)

        Dim aliasDestTable As String = Trim(DestTable(0).ToString())
        Dim realDestTable As String = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable)

        Select Case ProviderNr

            Case 2, 5

                selectColumns_src = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, True, False)
                Dim anzCol As Integer = selectColumns_src.Count
                Dim anzIndexCol As Integer = IndexColumns.Count
                Dim Column_Fk As String

                Dim arrayIndex As Integer
                Dim strMySql_Str As String
                Dim columnAlias As String
                Dim columnName_dest As String
                Dim columnName_src As String

                ' The NOT IN test uses only the first pair's column, resolved separately for each
                ' table because the physical names can differ.
                Dim aliasColumn As String = Trim(IndexColumns.Item(1).ToString)
                Dim realColumn_src As String = GetRealName(ProviderNr, ProviderSystemname, constr, aliasSourceTable, aliasColumn)
                Dim realColumn_dest As String = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable, aliasColumn)

                ' Bei mehr als einem FK ist das trennungszeichen für den select ein AND
                ' Ziel: Select * from T00001 where T00001.FK=1504 AND T00001.FK2=1203 AND...
                ' ------------------------------------------------------------------------------
                strMySql_Str = "SELECT "


                ' Builds the select list of destination key columns. For keys a and b this gives
                ' "SELECT [D].[a], [D].[b], ", and the trailing ", " is cut right after the loop.
                For arrayIndex = 0 To anzIndexCol - 1 Step 2

                    aliasColumn = Trim(IndexColumns.Item(arrayIndex + 1).ToString)
                    columnName_dest = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable, aliasColumn)
                    strMySql_Str = strMySql_Str + "[" & realDestTable & "]" & ".[" & columnName_dest & "], "

                Next

                ' Das letzte Komma entfernen
                ' -------------------------------------------
                strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 2)

                ' Den Tabellennamen ergänzen
                ' --------------------------------------------
                strMySql_Str = strMySql_Str & " FROM "

                Dim RealTablenamesOfConstraint As ArrayList = New ArrayList
                Dim TName As String

                ' Constraint tables are added to the FROM list as "[name]," entries, each only
                ' once thanks to the InStr check.
                If Constraints Is Nothing = False Then

                    If Constraints.Count > 0 Then

                        RealTablenamesOfConstraint.Clear()
                        RealTablenamesOfConstraint = GetRealTableNamesFromConstraint(ProviderNr, ProviderSystemname, constr, Constraints)

                        Dim AnzConst As Integer = RealTablenamesOfConstraint.Count

                        For arrayIndex = 0 To AnzConst - 1
                            TName = RealTablenamesOfConstraint(arrayIndex).ToString
                            If InStr(SELECTTEXT, "[" & TName & "]") < 1 Then
                                SELECTTEXT = SELECTTEXT & "[" & TName & "],"

                            End If
                        Next arrayIndex

                        ' Die Namen der Tabellen der Constraints in den SELECT eintragen
                        ' --------------------------------------------------------------
                        strMySql_Str = strMySql_Str + SELECTTEXT

                    End If

                End If

                ' The destination table is appended only when the constraints did not already list
                ' it. With constraint tables T1 and T2 and destination T3, the list becomes
                ' "[T1],[T2],[T3] ".
                If InStr(SELECTTEXT, "[" & realDestTable & "]") < 1 Then
                    strMySql_Str = strMySql_Str & "[" & realDestTable & "] "
                End If


                ' A trailing comma remains only when the destination was already among the
                ' constraint tables, because otherwise the string ends with a space.
                If strMySql_Str.EndsWith(",") Then
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 1)
                End If


                ' Nur die Datensätze der Zieltabelle, deren Schlüssel
                ' nicht in der Quelltabelle vorkommt

                strMySql_Str = strMySql_Str & " "

                ' The outer WHERE keeps destination rows whose key value does not appear in the
                ' subquery over the source table.
                strMySql_Str = strMySql_Str & "WHERE "
                strMySql_Str = strMySql_Str & "[" & realDestTable & "].[" & realColumn_dest & "] NOT IN "
                strMySql_Str = strMySql_Str & "(SELECT [" & realSourceTable & "].[" & realColumn_src & "] FROM "

                ' Aus welchen Tabellen sind die einzelnen Spalten
                ' ----------------------------------------------------------------
                strMySql_Str = strMySql_Str + " [" & realSourceTable & "]" & " WHERE "

                ' Each key pair adds "[D].[col] = [S].[col] AND", which correlates the subquery
                ' with the outer destination row. The last "AND " is cut after the loop.
                For arrayIndex = 0 To anzIndexCol - 1 Step 2

                    ' Spaltenname aus Dictionary holen
                    ' ----------------------------------------------------------------
                    aliasColumn = Trim(IndexColumns.Item(arrayIndex + 1).ToString)
                    columnName_src = GetRealName(ProviderNr, ProviderSystemname, constr, aliasSourceTable, aliasColumn)
                    columnName_dest = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable, aliasColumn)

                    strMySql_Str = strMySql_Str + " [" & realDestTable & "]" & ".[" & columnName_dest & "] = "

                    ' and = and ist nicht korrekt, soll jedoch für SQL-CE als SYONOM bestehen bleiben
                    ' -------------------------------------------------------------------------------------
                    strMySql_Str = strMySql_Str + "[" & realSourceTable & "]" & ".[" & columnName_src & "] "
                    strMySql_Str = strMySql_Str + "AND "

                Next arrayIndex

                If anzIndexCol > 0 Then
                    ' Removes the final four characters "AND ". With no key pairs there is nothing
                    ' to cut.
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 4)
                End If

                ' Klammerz zumachen zum Subselect
                ' ------------------------------------------------
                strMySql_Str = strMySql_Str + ")"


                ' Constraints are converted from aliases to physical names in groups of four, then
                ' rendered as text by ArrayList_To_String and appended after the subquery.
                If Constraints Is Nothing = False Then

                    If Constraints.Count > 0 Then

                        strMySql_Str = strMySql_Str + " AND "

                        Dim tempConstraints As ArrayList = New ArrayList
                        Dim ConstrConverter As New CString
                        tempConstraints = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
                        Dim ConstrRealStr As String = ConstrConverter.ArrayList_To_String(ProviderNr, tempConstraints, 3, ",", "[", "]")
                        strMySql_Str = strMySql_Str + ConstrRealStr

                    End If

                End If


                ' The result columns are the physical destination key columns from the select
                ' list. Each row is one destination row to delete.
                dtb_src = MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, strMySql_Str, False, False)

                Dim cc As Integer = dtb_src.Rows.Count

                tspan.WriteReportLine("strMySql_Str: " & strMySql_Str)

                Dim sdColumns As New ArrayList

                Try

                    ' For every row, a fresh condition list of the form dest alias, column alias,
                    ' "=", literal, "AND" is built per key pair for DeleteWhere.
                    For Each drSourceRows As DataRow In dtb_src.Rows

                        ColumnsOfTable.Clear()
                        ColumnsOfTable.Add(aliasDestTable)
                        sdColumns.Clear()

                        ' Zu löschende Daten aufsammeln.
                        ' Beachte nur die Spalte, welche gelöscht werden soll
                        ' ----------------------------------------------------------
                        For arrayIndex = 0 To anzIndexCol - 1 Step 2

                            Column_Fk = IndexColumns.Item(arrayIndex + 1).ToString

                            sdColumns.Add(aliasDestTable)
                            sdColumns.Add(Column_Fk)
                            sdColumns.Add("=")

                            columnName_dest = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable, Column_Fk)
                            Dim ttable As String = GetRealName(ProviderNr, ProviderSystemname, constr, aliasDestTable)

                            ' Numeric values are formatted with the invariant culture, so 1.5 is
                            ' written as "1.5" whatever the user's locale.
                            If c_Dbc.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, ttable, columnName_dest) Then
                                sdColumns.Add("" & Trim(Convert.ToString(drSourceRows.Item(columnName_dest), System.Globalization.CultureInfo.InvariantCulture)) & "")

                            Else
                                ' Other values are quoted, with embedded quotes doubled, so it's
                                ' becomes 'it''s'.
                                sdColumns.Add("'" & Trim(drSourceRows.Item(columnName_dest).ToString).Replace("'", "''") & "'")

                            End If

                            sdColumns.Add("AND")
                        Next



                        ' Drops the trailing "AND" so the condition list ends with a value.
                        If sdColumns.Count > 0 Then
                            sdColumns.RemoveAt(sdColumns.Count - 1)
                        End If

                        ' One DELETE per selected row. The per-row results are summed into the
                        ' return value.
                        DeleteOldRows2_Time = DeleteWhere(ProviderNr, ProviderSystemname, constr, ColumnsOfTable, sdColumns)

                        tspan.WriteReportLine("Totaltime 'Insert new rows'.")
                        DeleteOldRowsTime_Sum = DeleteOldRowsTime_Sum + DeleteOldRows2_Time

                    Next

                Catch ex As Exception

                    ' An exception stops the remaining rows. The sum gathered so far is still
                    ' returned after cleanup.
                    tspan.WriteReportLine("Fehler " & ex.ToString & vbCr & " Sql_Str: " & strMySql_Str & " CADSTAR MRPLINK")


                    MessageBox.Show(ex.ToString & vbCr & " Sql_Str: " & strMySql_Str, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case Else

                MessageBox.Show("providernumber " & ProviderNr & " not found in 'DeleteOldRowsInSourceTable'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select


        ' Disposal errors are ignored so the timeout is still restored.
        Try
            ' dtb_src löschen
            ' -------------------------------------
            dtb_src.Clear()
            dtb_src.Dispose()

        Catch ex As Exception

        End Try

        dtb_src = Nothing
        c_Dbc = Nothing

        ' Puts back the value saved on entry, so later commands use the caller's timeout again.
        CDbCom.CommandObject.Timeout = oldtimeoutvalue

        Return DeleteOldRowsTime_Sum


    End Function

    ''' <summary>
    ''' SourceColumns and DestColumns are parallel lists of (table alias, column alias) pairs. For
    ''' each pair, the source column's physical datatype is read and applied to the matching
    ''' destination column through AlterColumn. The return value is the sum of the AlterColumn
    ''' results, so callers that test for 0 see failure only when the sum is 0.
    ''' </summary>
    Public Function CopyDatatypes(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String _
                                    , ByVal SourceTable As ArrayList _
                                    , ByVal SourceColumns As ArrayList _
                                    , ByVal DestTable As ArrayList _
                                    , ByVal DestColumns As ArrayList) As Double


        ' This local instance shadows the class-level m_instanz inside this method. AlterColumn,
        ' called below, still uses the class-level one.
        Dim m_instanz As New CDbCom

        Dim rSourceTable As ArrayList
        Dim rSourceColumns As ArrayList
        Dim rDestTable As ArrayList
        Dim rDestColumns As ArrayList
        Dim ar_as As ArrayList
        Dim answ As Double
        Dim i As Integer
        CopyDatatypes = 0

        rSourceTable = New ArrayList
        rSourceColumns = New ArrayList
        rDestTable = New ArrayList
        rDestColumns = New ArrayList


        rSourceTable = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, SourceTable, 1)
        rSourceColumns = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, SourceColumns, 2)

        rDestTable = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, DestTable, 1)
        rDestColumns = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, DestColumns, 2)

        ar_as = New ArrayList

        ' Steps over pairs: a count of 4 gives i = 0 and 2. Both lists must hold the same number
        ' of pairs in the same order.
        For i = 0 To SourceColumns.Count - 2 Step 2

            Dim tbl As String = rSourceColumns(i).ToString()
            Dim column As String = rSourceColumns(i + 1).ToString()

            ' The datatype is read from the physical source table and column produced by the alias
            ' conversion.
            Dim orgDatatype As String = m_instanz.GetDatatype(ProviderNr, ProviderSystemname, constr, tbl, column, True)

            ' Neue Kolonne vorbereiten und altes Format zuweisen
            ' --------------------------------------------------
            tbl = rDestColumns(i).ToString()
            column = rDestColumns(i + 1).ToString()
            ar_as.Clear()
            ' Aliases are passed rather than physical names, because AlterColumn translates them
            ' itself. The empty fourth entry becomes its access value.
            ar_as.Add(DestColumns(i).ToString)
            ar_as.Add(DestColumns(i + 1).ToString)
            ar_as.Add(orgDatatype)
            ar_as.Add("")
            ' AlterColumn takes only DestTable(0) as the table alias.
            answ = AlterColumn(ProviderNr, ProviderSystemname, constr, DestTable, ar_as)

            CopyDatatypes = CopyDatatypes + answ

        Next


        rSourceTable = Nothing
        rSourceColumns = Nothing
        rDestTable = Nothing
        rDestColumns = Nothing

    End Function

    ''' <summary>
    ''' Translates the table, the columns and the optional FK reference lists from aliases to
    ''' physical names, then delegates to the lower-level CreateIndex. ConstraintName is passed
    ''' unchanged. For any index type other than ForeignKey, the FK arguments are replaced by
    ''' Nothing, Cascade and 'No Value', whatever the caller supplied.
    ''' </summary>
    Public Function CreateIndex(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String _
                                , ByVal Table As ArrayList _
                                , ByVal Columns As ArrayList _
                                , ByVal ConstraintName As ArrayList _
                                , ByVal ConstraintTypeNr As eIndexType _
                                , Optional ByVal FKRefTabname As System.Collections.ArrayList = Nothing _
                                , Optional ByVal FKRefColumns As System.Collections.ArrayList = Nothing _
                                , Optional ByVal FKDelNr As eFKConstraint = eFKConstraint.Cascade _
                                , Optional ByVal FKUpNr As eFKConstraint = eFKConstraint.Cascade _
                                , Optional ByVal FKDelDefault As String = "'No Value'" _
                                , Optional ByVal FKUpDefault As String = "'No Value'") As Double


        Dim real_Table As New ArrayList
        Dim real_Columns As New ArrayList
        Dim real_ConstraintName As New ArrayList
        Dim real_FKTables As New ArrayList
        Dim real_FKCols As New ArrayList

        Dim retD As Double


        real_Table = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Table, 1)
        real_Columns = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Columns, 2)

        ' Without a reference list, real_FKTables stays an empty ArrayList, and that empty list is
        ' what a ForeignKey call passes on.
        If FKRefTabname Is Nothing = False Then
            real_FKTables = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, FKRefTabname, 1)
        End If

        If FKRefColumns Is Nothing = False Then
            real_FKCols = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, FKRefColumns, 2)
        End If


        If ConstraintTypeNr = eIndexType.ForeignKey Then
            ' FK für Tabelle anlegen
            ' -----------------------------------
            retD = m_instanz.CreateIndex(ProviderNr, ProviderSystemname, constr, real_Table, real_Columns, ConstraintName, ConstraintTypeNr, real_FKTables, real_FKCols, FKDelNr, FKUpNr, FKDelDefault, FKUpDefault)
        Else
            retD = m_instanz.CreateIndex(ProviderNr, ProviderSystemname, constr, real_Table, real_Columns, ConstraintName, ConstraintTypeNr, Nothing, Nothing, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")
        End If

        real_Table = Nothing
        real_Columns = Nothing
        real_ConstraintName = Nothing
        real_FKTables = Nothing
        real_FKCols = Nothing

        Return retD

    End Function

    ''' <summary>
    ''' Creates NewTable with the same user columns as Table, leaving out the ID and the four audit
    ''' columns. Columns start as nvarchar(1024), get the source datatypes, and then receive the
    ''' data unless OnlyStructure is set. Returns True once the datatypes are copied. Otherwise it
    ''' drops the new table and returns False.
    ''' </summary>
    Public Function CopyTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal NewTable As ArrayList, Optional ByVal OnlyStructure As Boolean = False) As Boolean


        Dim rTable As ArrayList
        Dim rColumns As ArrayList
        Dim columnsDeclaration As ArrayList

        Dim m_instanz As CDbCom

        Dim ElemStr As String

        Dim result As Boolean = False

        Dim newColumnDeclaration As ArrayList
        Dim dtbTable As New DataTable
        Dim i As Integer

        rTable = New ArrayList
        rColumns = New ArrayList
        columnsDeclaration = New ArrayList

        ' Holt alle Spaltennamen aus dieser Tabelle.
        '
        Dim Tabelle As String = Table(0).ToString

        ' Liste aller Spalten der Tabelle holen
        ' ------------------------------------------
        newColumnDeclaration = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, Table, True, False)

        ' newColumnDeclaration holds column aliases of the source table. coll is built from them
        ' as (source table alias, column alias) pairs.
        Dim AnzColumns As Integer = newColumnDeclaration.Count
        Dim newC As String
        Dim coll As ArrayList
        Dim result1 As Double
        Dim sourceSchemaColumn As ArrayList
        Dim lists As ArrayList
        Dim Table_SRC As String

        coll = New ArrayList
        coll.Clear()
        For i = 0 To AnzColumns - 1

            newC = newColumnDeclaration(i).ToString

            ' Neue Spaltennamen sind alles spaltennamen
            ' außer der ID und den Verwaltungsspalten der alten Tabelle
            ' Deshalb diese aussortieren
            ' ------------------------------------------------------------
            If newC <> m_strID And newC <> m_strModified And newC <> m_strModifiedBy And newC <> m_strCreated And newC <> m_strCreatedBy Then
                coll.Add(Tabelle)
                coll.Add(newC)
            End If

        Next


        Dim rNewTable As ArrayList = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Table, 1)
        Dim rNewColumns As ArrayList = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, coll, 2)


        ' Leere Tabelle anlegen, damme der Alias zugewiesen wird
        ' Alle notwendigen Spalten anlegen
        ' ------------------------------------------------------------------------------------------------
        Table_SRC = NewTable(0).ToString()

        ' Only the remaining columns are added afterwards. The columns excluded above are not
        ' added by this method.
        result1 = CreateDefaultTable(ProviderNr, ProviderSystemname, constr, NewTable, False)

        ' A 0 from any step jumps to A000, which reports the error and drops the new table.
        If result1 = 0 Then GoTo A000

        ' Every column starts as nvarchar(1024). CopyDatatypes changes it to the source type
        ' afterwards.
        For i = 0 To coll.Count - 2 Step 2

            columnsDeclaration.Clear()
            columnsDeclaration.Add(Table_SRC)
            columnsDeclaration.Add(coll.Item(i + 1).ToString)
            columnsDeclaration.Add("nvarchar(1024)")
            columnsDeclaration.Add("")

            result1 = AddColumns(ProviderNr, ProviderSystemname, constr, NewTable, columnsDeclaration)

            If Not result1 = 0 Then

            Else
                GoTo A000
            End If


        Next

        lists = New ArrayList

        sourceSchemaColumn = New ArrayList

        ' lists mirrors coll pair by pair with the new table alias. This keeps source and
        ' destination positions aligned for CopyDatatypes and InsertSelect.
        For i = 0 To coll.Count - 2 Step 2
            lists.Add(Table_SRC)
            lists.Add(coll.Item(i + 1).ToString)

        Next

        ' SynonymColumnName besteht aus dem Alias der ID der Tabelle und der Spalte
        ' --------------------------------------------------------------------------
        result1 = CopyDatatypes(ProviderNr, ProviderSystemname, constr, Table, coll, NewTable, lists)

        ' CopyDatatypes returns the sum of the per-column alter results, so the copy stops only
        ' when that sum is 0.
        If result1 = 0 Then
            GoTo A000
        End If

        ' Success is fixed before the data copy, so the result of InsertSelect does not change the
        ' return value.
        result = True

        ' ColumnsToInsert is a plain copy of the source pair list coll.
        Dim ColumnsToInsert As New ArrayList
        ' Daten von Tabelle in neue Tabelle kopieren
        ' ------------------------------------------------------
        For i = 0 To coll.Count - 1
            'datenbank-IDs sind bei MSSQL nicht mehr spezifiziert
            ColumnsToInsert.Add(coll.Item(i).ToString)
        Next

        If Not OnlyStructure Then
            result1 = InsertSelect(ProviderNr, ProviderSystemname, constr, Table, ColumnsToInsert, NewTable, lists, Nothing)
        End If

        CopyTable = result
        Exit Function

' Reached when table creation, a column add or the datatype copy returns 0. CopyTable is never
' assigned on this path, so it returns False.
A000:

        ' Die neue Tabelle löschen
        ' -------------------------------------------------------------------------
        Call MessageBox.Show("Could not Copy table", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        result1 = DropTable(ProviderNr, ProviderSystemname, constr, NewTable)

        If result1 = 0 Then
            Call MessageBox.Show("Can't drop table " & NewTable(0).ToString, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If



    End Function

    ''' <summary>
    ''' Moves the given columns into a new table. The new table gets the moved columns plus a "FK_"
    ''' &amp; table alias column holding each source row's ID, with a foreign key to the source ID
    ''' column. The moved columns are then dropped from the source. On any failed step, the new
    ''' table is dropped and False is returned.
    ''' </summary>
    Public Function TableSplit(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal Columns As ArrayList, ByVal FKRespond As eFKConstraint, Optional ByVal FKDefaultValue As String = "") As Boolean

        ' Diese Funktion teilt die Tabelle auf. Die Inhalte der geteilten Spalten werden in eine neue
        ' Tabelle eingetragen. Und anstelle der entfernten Spalten kommt ein Fremdschlüsselbezug,
        ' der auf die neu erstellte Tabelle zeigt.
        ' ---------------------------------------------------------------------------------------
        '
        ' Create Table [foo_table_2] in CADSTAR...
        ' Create FK for foo_table_2.[FK_foo_table] in CADSTAR.foo_table_2 ...
        ' Alter Column ... from Table CADSTAR.foo_table_2...
        ' Insert into Table CADSTAR.foo_table_2 values xx,yy,zz...
        ' Delete Columns ... from table [foo_table] ...


        Dim rTable As ArrayList
        Dim rColumns As ArrayList
        Dim newTableNameStr As String
        Dim columnsDeclaration As ArrayList

        Dim m_instanz As CDbCom

        Dim TableDeclarationK As ArrayList

        Dim ElemStr As String

        Dim result As Boolean = False
        Dim result1 As Double
        Dim dtbTable As New DataTable
        Dim i As Integer

        columnsDeclaration = New ArrayList

        rTable = New ArrayList
        rColumns = New ArrayList

        rTable = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Table, 1)
        rColumns = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Columns, 2)

        Dim Tabelle As String = Table(0).ToString

        ' Neuen Namen für neue Tabelle bilden
        ' ----------------------------------------------------------
        newTableNameStr = CreateNewTableAliasForAdvancedTables(ProviderNr, ProviderSystemname, constr, Tabelle)

        ' Leere Tabelle anlegen
        ' ------------------------------------------------------------------------------------------------
        TableDeclarationK = New ArrayList
        ' The new alias comes from CreateNewTableAliasForAdvancedTables and is used as the table
        ' name in every later declaration list.
        TableDeclarationK.Add(newTableNameStr)

        result1 = CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableDeclarationK, False)

        If result1 = 0 Then GoTo A000


        ' Columns holds (table alias, column alias) pairs. Each moved column is first added as
        ' nvarchar(1024), and its type is copied later.
        For i = 0 To Columns.Count - 2 Step 2

            columnsDeclaration.Clear()
            columnsDeclaration.Add(newTableNameStr)
            columnsDeclaration.Add(Columns.Item(i + 1).ToString)
            columnsDeclaration.Add("nvarchar(1024)")
            columnsDeclaration.Add("")

            result1 = AddColumns(ProviderNr, ProviderSystemname, constr, TableDeclarationK, columnsDeclaration)

            If Not result1 = 0 Then

            Else
                GoTo A000
            End If


        Next


        ' Foreign Key iin der neuen Tabelle anlegen.
        ' -----------------------------------------------------------
        ' Spalte der neuen Tabelle anlegen, welche als Referenz 
        ' für die neue Foreign Key Verknüpfung genommen wird
        Dim FK_Column As New ArrayList
        ' For a source alias "Parts" the reference column is "FK_Parts", declared as
        ' UNIQUEIDENTIFIER, with an empty access entry.
        FK_Column.Add(newTableNameStr)
        FK_Column.Add("FK_" & Tabelle)
        FK_Column.Add("UNIQUEIDENTIFIER")
        FK_Column.Add("")

        result1 = AddColumns(ProviderNr, ProviderSystemname, constr, TableDeclarationK, FK_Column)

        ' neuen FK anlegen
        ' ------------------------------------------------------------------------------------------
        Dim NewFK_Column As New ArrayList
        NewFK_Column.Add(newTableNameStr)
        NewFK_Column.Add("FK_" & Tabelle)

        ' Die Spalte der zu change Tabelle
        ' ----------------------------------------------------
        Dim FK_REF_COLS As New ArrayList
        FK_REF_COLS.Add(Tabelle)
        FK_REF_COLS.Add(m_strID)

        Dim FK_CONST_NAMES As New ArrayList
        Dim FKlabl As String
        Dim FKNr As Integer

        FKNr = 0
        result1 = 0

        ' Tries constraint names FK_Parts_0, FK_Parts_1 and so on until CreateIndex returns
        ' nonzero. That is at most 100001 attempts; if all fail, the result is still 0 and the
        ' method goes to A000.
        Do While result1 = 0 And FKNr <= 100000

            FK_CONST_NAMES.Clear()
            FK_CONST_NAMES.Add("FK_" & Tabelle & "_" & FKNr)

            ' Calls this class's CreateIndex, which translates the aliases. FKRespond and
            ' FKDefaultValue are used for both the delete rule and the update rule.
            result1 = CreateIndex(ProviderNr, ProviderSystemname, constr, TableDeclarationK, NewFK_Column, FK_CONST_NAMES, eIndexType.ForeignKey, Table, FK_REF_COLS, FKRespond, FKRespond, FKDefaultValue, FKDefaultValue)

            If result1 = 0 Then
                FKNr = FKNr + 1
            End If

        Loop

        If result1 = 0 Then
            GoTo A000
        End If


        ' Spaltentypen ändern
        ' ----------------------------------------------------------------------------------------
        Dim newDatatypeAlias As New ArrayList

        ' newDatatypeAlias pairs the new table alias with each moved column, in the same order as
        ' Columns, so CopyDatatypes matches them by position.
        For i = 0 To Columns.Count - 2 Step 2

            newDatatypeAlias.Add(newTableNameStr)
            newDatatypeAlias.Add(Columns.Item(i + 1).ToString)

        Next


        ' Datatypen ändern
        ' --------------------------------------------------------------
        result1 = CopyDatatypes(ProviderNr, ProviderSystemname, constr, Table, Columns, TableDeclarationK, newDatatypeAlias)

        If result1 = 0 Then
            GoTo A000
        End If

        ' Daten von Tabelle in neue Tabelle kopieren
        ' ------------------------------------------------------
        Dim ColumnsWithoutID As New ArrayList
        ' Despite the name, the list holds every pair of Columns and then (source alias, ID
        ' column) as the last pair.
        For i = 0 To Columns.Count - 1
            ColumnsWithoutID.Add(Columns.Item(i).ToString)
        Next
        ' Appending the source ID here and FK_<table> on the destination side below keeps
        ' positions aligned. For moved columns a and b, the source list is [T,a,T,b,T,ID] and the
        ' destination list is [N,a,N,b,N,FK_T].
        ColumnsWithoutID.Add(Tabelle)
        ColumnsWithoutID.Add(m_strID)

        ' Einsetzen der neuen Tabelle mit den Spalten von der zu ändernden Tabelle
        ' Ausserdem der FK von der neuen Tabelle zur Quelltabelle ebefalls in die
        ' neue Tabelle hinzufügen
        ' --------------------------------------------------------------------------------------------
        newDatatypeAlias.Add(newTableNameStr)
        newDatatypeAlias.Add("FK_" & Tabelle)

        result1 = InsertSelect(ProviderNr, ProviderSystemname, constr, Table, ColumnsWithoutID, TableDeclarationK, newDatatypeAlias, Nothing)

        If result1 = 0 Then
            GoTo A000
        End If

        ' The columns are removed from the source only after the data copy returned nonzero.
        result1 = DropColumns(ProviderNr, ProviderSystemname, constr, Table, Columns)

        If result1 = 0 Then
            GoTo A000
        End If

        result = True

        TableSplit = result
        Exit Function


' Reached when creation, the FK, the datatype copy, the insert or the column drop returns 0.
' TableSplit stays False on this path.
A000:

        ' Die neue Tabelle löschen
        ' -------------------------------------------------------------------------
        Call MessageBox.Show("Could not split table", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        result1 = DropTable(ProviderNr, ProviderSystemname, constr, TableDeclarationK)

        If result1 = 0 Then
            Call MessageBox.Show("Can't delete table " & TableDeclarationK(0).ToString, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If


    End Function

End Class
