' Synchronises rows between two multi-tables, each named by the first item of an ArrayList and
' resolved column by column into real tables and columns through GetColumnInMultiTable and
' GetTableOfColumnInMultiTable. The insert routine selects source rows whose first index value has
' no destination row matching on every index column, then inserts each such row into the
' destination. The delete routine mirrors this to find destination rows absent from the source and
' deletes them one at a time. Both act only for provider numbers 2 and 5 and write their SQL to a
' CTimeSpan report file. Constraint helpers turn flat constraint lists into real table and column
' names, and an older select builder joins a multi-table's tables through their FK_ columns.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Threading
Partial Class CDbCom_L1

    ''' <summary>
    ''' Copies missing rows from SourceTable to DestTable. Only item 0 of SourceTable and DestTable
    ''' is read, as the multi-table name. IndexColumns is read in pairs, and only the odd positions
    ''' (1, 3, 5 …) are used as column names. So the list needs at least two items, or Item(1) below
    ''' throws.
    ''' </summary>
    Private Function InsertNewRowsFromSourceTable_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SourceTable As ArrayList, ByVal DestTable As ArrayList, ByVal IndexColumns As ArrayList, Optional ByVal ExceptionColumns As ArrayList = Nothing, Optional ByVal Constraints As ArrayList = Nothing, Optional ByVal RemoveOldColumns As Boolean = False) As Double
        Dim mydt As New DataTable
        Dim tempal As New ArrayList
        Dim tablest As New ArrayList
        Dim columnst As New ArrayList
        Dim temptsl2 As New ArrayList
        Dim tempal2 As New ArrayList

        Dim tempstr As String

        Dim mydb As New CDbCom

        Dim IstFertig As Boolean

        Dim DestTableName As String
        Dim SourceColumnName As String
        Dim SourceValue As String
        Dim SourceTableName As String
        Dim DestValue As String
        Dim DestColumnName As String


        Dim SourceTableNumberofRows As Integer
        Dim DestTableNumberofRows As Integer
        Dim i As Integer
        Dim k As Integer
        Dim mynumber As Integer
        Dim myindex As Integer
        Dim DatumUhr As String
        Dim myuser As String
        Dim ReturnValue As Double
        ' Report lines go to UpdatInsertColumnsFromSourceTable.txt in the application temp folder,
        ' so the generated SQL can be checked after a run.
        Dim DbTime As New CTimeSpan
        DbTime.Path = CMyApp.g_TempFolder
        DbTime.Filename = "UpdatInsertColumnsFromSourceTable.txt"
        DbTime.StartTimer()
        myuser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        DatumUhr = GetCurrentSQLTime()

        DbTime.WriteReportLine("Anfang von UpdateInsert...")
        Try

        Catch ex As Exception
        End Try
        'TempArray füllen mit Master-, und MRP_Tabellenname
        Select Case ProviderNr
            ' Providers 2 and 5 share one SQL Server style syntax with bracketed identifiers; any
            ' other number only shows a message box and nothing is written.
            Case 2, 5
                temptsl2 = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, True)
                tempal2 = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, True)

                'Die erste Spalte die als Alternativspalte dient, ist nun immer benötigt, Feldname aus ArrayList 'IndexColumns'
                ' exemplarisch nehmen, Tabellenname ist analog dem weiter oben in der Routine deklarierten, da die Alternativspalte immer gleichtabelliert sein muss.

                'Abfrage erstellen
                Dim spatl As New ArrayList
                'der erste Spaltenname aus dem Indexablauf wird für die Abfrage genutzt, der Kopf des Subquery
                Dim anzcols As Integer = IndexColumns.Count
                ' The first index column heads the NOT IN test; it is resolved separately in the
                ' source and the destination, because the same column name can map to different
                ' real columns in each multi-table.
                Dim SrcSelectIndex As String = Trim(IndexColumns.Item(1).ToString)
                spatl.Clear()
                spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, SrcSelectIndex, True)
                Dim SrcSelectIndexSpalte As String = spatl.Item(0).ToString

                spatl.Clear()
                spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, SrcSelectIndex, True)
                Dim DestSelectIndexSpalte As String = spatl.Item(0).ToString

                'mit dem Subselect -hier immer über die erste Tabelle- kann gearbeitet werden
                tempstr = "SELECT "
                'hier die Schleife nur über die Listglieder machen, um die Tabelleninhalte zu bekommen
                'dazu wird immer das nächste Glied benötigt, Zeilennummern sind unterschiedlich! Spaltennummer immer anzcols !
                For k = 0 To anzcols - 1 Step 2
                    spatl.Clear()
                    Dim SourceIndexColintern As String = SourceTable.Item(0).ToString
                    ' Each index column is resolved to its real source column name, which then
                    ' becomes an output column of the SrcSelect derived table.
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, Trim(SourceIndexColintern), Trim(IndexColumns.Item(k + 1).ToString), True)
                    SourceColumnName = spatl.Item(0).ToString
                    spatl.Clear()
                    spatl = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, Trim(SourceIndexColintern), Trim(IndexColumns.Item(k + 1).ToString), True)
                    SourceTableName = spatl.Item(0).ToString
                    tempstr = tempstr & "[" & "SrcSelect" & "]" & "." & "[" & SourceColumnName & "], "
                Next k
                ' Drops the trailing ", " left by the last loop pass.
                tempstr = tempstr.Remove(tempstr.Length - 2)
                'hinzufügen anstatt tabellenname den string makier als 'sourceSelect'
                Dim ersteSrcSelect As String = BuildSimpleSelectStringforMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable, IndexColumns)
                ' Both derived tables come from the same IndexColumns list, so SrcSelect and
                ' DestSelect expose the same logical columns under their own real names.
                Dim ersteDestSelect As String = BuildSimpleSelectStringforMultiTable(ProviderNr, ProviderSystemname, constr, DestTable, IndexColumns)
                ' Example of the final shape with index columns A and B: SELECT [SrcSelect].[a1],
                ' [SrcSelect].[b1] FROM (src) as SrcSelect WHERE [SrcSelect].[a1] NOT IN (SELECT
                ' [DestSelect].[a2] FROM (dest) as DestSelect WHERE [SrcSelect].[a1] =
                ' [DestSelect].[a2] AND [SrcSelect].[b1] = [DestSelect].[b2] ).
                tempstr = tempstr & " FROM " & "(" & ersteSrcSelect & ") as " & "SrcSelect" & " "
                tempstr = tempstr & "WHERE "

                tempstr = tempstr & "[" & "SrcSelect" & "]" & "." & "[" & SrcSelectIndexSpalte & "]" & " NOT IN "
                tempstr = tempstr & "(SELECT [" & "DestSelect" & "]" & "." & "[" & DestSelectIndexSpalte & "]" & " FROM "
                tempstr = tempstr & " (" & ersteDestSelect & ") as " & "DestSelect" & " WHERE "
                'hier die Restlichen Parameter für den Index aufbauen, diese sind nicht gleich tabellentief
                For k = 0 To anzcols - 1 Step 2
                    ' The correlated subquery compares every index column, so a source row is
                    ' taken only when no destination row matches on all of them together.
                    Dim DstSelectIndex As String = Trim(IndexColumns.Item(k + 1).ToString)
                    spatl.Clear()
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, DstSelectIndex, True)
                    Dim SourceSelectIndexSpalte As String = spatl.Item(0).ToString
                    spatl.Clear()
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, DstSelectIndex, True)
                    DestSelectIndexSpalte = spatl.Item(0).ToString
                    tempstr = tempstr & " [" & "SrcSelect" & "]" & "." & "[" & SourceSelectIndexSpalte & "]" & " = "
                    tempstr = tempstr & "[" & "DestSelect" & "]" & "." & "[" & DestSelectIndexSpalte & "]" & " "
                    tempstr = tempstr & "AND "
                Next k
                ' Removes the last "AND " (4 characters) so the subquery's WHERE list ends on a
                ' comparison.
                If anzcols > 1 Then
                    tempstr = tempstr.Remove(tempstr.Length - 4)
                End If
                tempstr = tempstr & ")"
                ' The query runs before it is logged, so if it fails in MyOwnSelect_SQL it never
                ' reaches the report file.
                mydt = MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, tempstr, False, False)
                DbTime.WriteReportLine("strMySql_Str: " & tempstr)
                'das mit dem subselect geht
                Try

                    Dim NumberofRows As Integer
                    ' Every result row becomes one InsertInto_MultiTable call, so the work grows
                    ' with the number of missing rows times the index columns; the column lookups
                    ' are repeated for every row.
                    For Each mydr As DataRow In mydt.Rows
                        tablest.Clear()
                        DestTableName = DestTable.Item(0).ToString
                        SourceTableName = SourceTable.Item(0).ToString
                        tablest.Add(DestTableName)
                        columnst.Clear()
                        For k = 0 To anzcols - 1 Step 2
                            ' columnst gets triples of destination multi-table name, logical
                            ' column name and SQL literal, one triple per index column.
                            DestColumnName = IndexColumns.Item(k + 1).ToString
                            columnst.Add(DestTableName)
                            columnst.Add(DestColumnName)
                            spatl.Clear()
                            spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTableName, DestColumnName, True)
                            SourceColumnName = spatl.Item(0).ToString
                            spatl.Clear()
                            spatl = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTableName, DestColumnName, True)
                            Dim SourceColumnTableName As String = spatl.Item(0).ToString
                            ' The datatype is checked on the real source table and column, not on
                            ' the multi-table name.
                            If mydb.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, SourceColumnTableName, SourceColumnName) = True Then
                                ' Numbers use invariant culture, so a decimal is written with a
                                ' dot whatever the machine's locale; the value goes in unquoted.
                                columnst.Add("" & Trim(Convert.ToString(mydr(SourceColumnName), System.Globalization.CultureInfo.InvariantCulture)) & "")
                            Else
                                ' Text values are quoted, with embedded single quotes doubled; for
                                ' example O'Neil becomes 'O''Neil'.
                                columnst.Add("'" & Trim(mydr(SourceColumnName).ToString).Replace("'", "''") & "'")
                            End If
                        Next k
                        ReturnValue = InsertInto_MultiTable(ProviderNr, ProviderSystemname, constr, tablest, columnst)
                        DbTime.WriteReportLine("Totaltime 'Insert new rows'.")

                    Next
                Catch ex As Exception
                    ' A failure in any row stops the remaining rows; rows already inserted stay,
                    ' and the error goes to the log and a message box instead of the caller.
                    DbTime.WriteReportLine("Fehler " & ex.ToString & vbCr & " Sql_Str: " & tempstr & " " & "CADSTAR MRPLINK")
                    MessageBox.Show(ex.ToString & vbCr & " Sql_Str: " & tempstr, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Else
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'InsertColumsFromSourceTable'", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        ' Releases the result table; any error here is ignored, so cleanup can never override the
        ' outcome above.
        Try
            mydt.Clear()
            mydt.Dispose()
            mydt = Nothing
            mydb = Nothing
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Deletes destination rows whose index values have no source counterpart. Parameters follow
    ''' the insert routine's layout, and Constraints, when given, limits which destination rows are
    ''' considered.
    ''' </summary>
    Public Function DeleteOldRowsInDestTable_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SourceTable As ArrayList, ByVal DestTable As ArrayList, ByVal IndexColumns As ArrayList, Optional ByVal ExceptionColumns As ArrayList = Nothing, Optional ByVal Constraints As ArrayList = Nothing) As Double
        Dim mydt As New DataTable
        Dim tempal As New ArrayList
        Dim tablest As New ArrayList
        Dim columnst As New ArrayList
        Dim temptsl2 As New ArrayList
        Dim tempal2 As New ArrayList
        Dim timeout As Integer

        Dim tempstr As String

        Dim mydb As New CDbCom

        Dim IstFertig As Boolean

        Dim DestTableName As String
        Dim SourceColumnName As String
        Dim SourceValue As String
        Dim SourceTableName As String
        Dim DestValue As String
        Dim DestColumnName As String


        Dim SourceTableNumberofRows As Integer
        Dim DestTableNumberofRows As Integer
        Dim i As Integer
        Dim k As Integer
        Dim mynumber As Integer
        Dim myindex As Integer
        Dim DatumUhr As String
        Dim myuser As String
        Dim ReturnValue As Double
        Dim DbTime As New CTimeSpan
        ' The command timeout is raised to at least 3333 for this run, since the NOT IN query over
        ' two derived tables can be slow; the Finally block restores the old value, even on error.
        timeout = CDbCom.CommandObject.Timeout
        If timeout < 3333 Then
            CDbCom.CommandObject.Timeout = 3333
        End If
        Try
        DbTime.Path = CMyApp.g_TempFolder
        DbTime.Filename = "DeleteOldRowsInDestTable_MultiTable.txt"
        DbTime.StartTimer()
        myuser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        DatumUhr = GetCurrentSQLTime()
        DbTime.WriteReportLine("Anfang von DeleteOldRowsInDestTable_MultiTable...")
        Try

        Catch ex As Exception
        End Try
        'TempArray füllen mit Master-, und MRP_Tabellenname
        Select Case ProviderNr
            Case 2, 5
                temptsl2 = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, True)
                tempal2 = GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, True)

                'Die erste Spalte die als Alternativspalte dient, ist nun immer benötigt, Feldname aus ArrayList 'IndexColumns'
                ' exemplarisch nehmen, Tabellenname ist analog dem weiter oben in der Routine deklarierten, da die Alternativspalte immer gleichtabelliert sein muss.

                'Abfrage erstellen
                Dim spatl As New ArrayList
                'der erste Spaltenname aus dem Indexablauf wird für die Abfrage genutzt, der Kopf des Subquery
                Dim anzcols As Integer = IndexColumns.Count
                ' The first index column, resolved on each side, drives the NOT IN test, with
                ' source and destination swapped compared with the insert routine.
                Dim SrcSelectIndex As String = Trim(IndexColumns.Item(1).ToString)
                spatl.Clear()
                spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, SrcSelectIndex, True)
                Dim SrcSelectIndexSpalte As String = spatl.Item(0).ToString

                spatl.Clear()
                spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, SrcSelectIndex, True)
                Dim DestSelectIndexSpalte As String = spatl.Item(0).ToString

                'mit dem Subselect -hier immer über die erste Tabelle- kann gearbeitet werden
                tempstr = "SELECT "
                'hier die Schleife nur über die Listglieder machen, um die Tabelleninhalte zu bekommen
                'dazu wird immer das nächste Glied benötigt, Zeilennummern sind unterschiedlich! Spaltennummer immer anzcols !
                For k = 0 To anzcols - 1 Step 2
                    spatl.Clear()
                    ' Output columns now come from DestSelect, because the rows to delete are
                    ' destination rows.
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, Trim(DestTable.Item(0).ToString), Trim(IndexColumns.Item(k + 1).ToString), True)
                    DestColumnName = spatl.Item(0).ToString
                    spatl.Clear()
                    spatl = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, Trim(DestTable.Item(0).ToString), Trim(IndexColumns.Item(k + 1).ToString), True)
                    DestTableName = spatl.Item(0).ToString
                    tempstr = tempstr & "[" & "DestSelect" & "]" & "." & "[" & DestColumnName & "], "
                Next k
                ' Drops the trailing ", " of the select list.
                tempstr = tempstr.Remove(tempstr.Length - 2)
                'hinzufügen anstatt tabellenname den string makier als 'sourceSelect'
                Dim ersteSrcSelect As String = BuildSimpleSelectStringforMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable, IndexColumns)
                Dim ersteDestSelect As String = BuildSimpleSelectStringforMultiTable(ProviderNr, ProviderSystemname, constr, DestTable, IndexColumns)
                tempstr = tempstr & " FROM "
                '19.10.2010 hier sind die einzelnen Spalten durch ',' getrennt, die einzigen alias spalten...
                If Not Constraints Is Nothing Then
                    ' Each real table named by a constraint is added once to the FROM list. The
                    ' InStr test skips a bracketed name already present, and every name keeps a
                    ' trailing comma, so the derived table below follows directly.
                    spatl.Clear()
                    spatl = GetRealTableNamesFromConstraint(ProviderNr, ProviderSystemname, constr, Constraints)
                    Dim anzrestr As Integer = spatl.Count
                    Dim restrictionstring As String
                    For k = 0 To anzrestr - 1
                        Dim neu As String = spatl.Item(k).ToString
                        If InStr(restrictionstring, "[" & neu & "]", CompareMethod.Binary) < 1 Then
                            restrictionstring = restrictionstring & "[" & neu & "],"
                        End If
                    Next k

                    ' With constraints on tables T1 and T2 the FROM part becomes "FROM
                    ' [T1],[T2],(dest) as DestSelect", which lets the constraint conditions added
                    ' later refer to those tables.
                    tempstr = tempstr & restrictionstring
                End If
                ' The derived destination select gets the alias DestSelect, which the select list
                ' and the NOT IN test refer to.
                tempstr = tempstr & "(" & ersteDestSelect & ") as " & "DestSelect" & " "
                tempstr = tempstr & "WHERE "

                ' Destination rows are kept when their first index value is not returned by the
                ' correlated source subquery built next.
                tempstr = tempstr & "[" & "DestSelect" & "]" & "." & "[" & DestSelectIndexSpalte & "]" & " NOT IN "
                tempstr = tempstr & "(SELECT [" & "SrcSelect" & "]" & "." & "[" & SrcSelectIndexSpalte & "]" & " FROM "
                tempstr = tempstr & " (" & ersteSrcSelect & ") as " & "SrcSelect" & " WHERE "
                'hier die Restlichen Parameter für den Index aufbauen, diese sind nicht gleich tabellentief
                For k = 0 To anzcols - 1 Step 2
                    ' Each index column is resolved in both multi-tables and compared pairwise
                    ' inside the subquery.
                    Dim ErsterSpaltenKopf As String = Trim(IndexColumns.Item(k + 1).ToString)
                    spatl.Clear()
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, SourceTable.Item(0).ToString, ErsterSpaltenKopf, True)
                    Dim SourceIndexSpaltenname As String = spatl.Item(0).ToString
                    spatl.Clear()
                    spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTable.Item(0).ToString, ErsterSpaltenKopf, True)
                    DestSelectIndexSpalte = spatl.Item(0).ToString
                    tempstr = tempstr & " [" & "DestSelect" & "]" & "." & "[" & DestSelectIndexSpalte & "]" & " = "
                    tempstr = tempstr & "[" & "SrcSelect" & "]" & "." & "[" & SourceIndexSpaltenname & "] "
                    tempstr = tempstr & "AND "
                Next k
                ' Removes the trailing "AND "; with IndexColumns empty this line would not be
                ' reached, because Item(1) above already throws.
                If anzcols > 0 Then
                    tempstr = tempstr.Remove(tempstr.Length - 4)
                End If
                tempstr = tempstr & ")"
                '19.10.2010 Neun if-Zeilen: Restriktionen, wieder ergänzt.
                If Not Constraints Is Nothing Then
                    ' Constraint conditions are ANDed after the closing parenthesis of the NOT IN
                    ' subquery, so they filter the outer destination rows.
                    tempstr = tempstr & " AND "
                    Dim tmparr As New ArrayList
                    Dim restrictionstring As String
                    Dim cstringen As New CString
                    ' Alias names in the constraints are replaced by real table and column names
                    ' before the condition string is built.
                    tmparr = AliasConstraintToRealConstraint(ProviderNr, ProviderSystemname, constr, Constraints)
                    ' The list is joined by CString.ArrayList_to_String with 3, "," and brackets
                    ' as arguments; the SQL text depends entirely on that helper's output.
                    restrictionstring = cstringen.ArrayList_to_String(ProviderNr, tmparr, 3, ",", "[", "]")
                    tempstr = tempstr & restrictionstring
                End If
                ' The whole statement is a plain concatenated string, so every resolved name and
                ' constraint value goes into the SQL as it is.
                mydt = MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, tempstr, False, False)
                DbTime.WriteReportLine("strMySql_Str: " & tempstr)
                'das mit dem subselect geht
                Try

                    Dim NumberofRows As Integer
                    ' Every selected row becomes one DeleteWhere_MultiTable call, keyed by its
                    ' index column values.
                    For Each mydr As DataRow In mydt.Rows
                        tablest.Clear()
                        DestTableName = DestTable.Item(0).ToString
                        SourceTableName = SourceTable.Item(0).ToString
                        tablest.Add(DestTableName)
                        columnst.Clear()
                        Dim ArrayListErsatz As New ArrayList
                        For k = 0 To anzcols - 1 Step 2
                            SourceColumnName = IndexColumns.Item(k + 1).ToString
                            ' ArrayListErsatz holds groups of destination multi-table name,
                            ' logical column, "=", literal and "AND", one group per index column.
                            ArrayListErsatz.Add(DestTableName)
                            ArrayListErsatz.Add(SourceColumnName)
                            spatl.Clear()
                            spatl = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTableName, SourceColumnName, True)
                            DestColumnName = spatl.Item(0).ToString
                            spatl.Clear()
                            spatl = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, DestTableName, SourceColumnName, True)
                            Dim DestColumnTableName As String = spatl.Item(0).ToString
                            ' Numbers go in unquoted with invariant culture; all other types are
                            ' quoted with single quotes doubled, as in the insert routine.
                            If mydb.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, DestColumnTableName, DestColumnName) = True Then
                                ArrayListErsatz.Add("=")
                                ArrayListErsatz.Add("" & Trim(Convert.ToString(mydr(DestColumnName), System.Globalization.CultureInfo.InvariantCulture)) & "")
                            Else
                                ArrayListErsatz.Add("=")
                                ArrayListErsatz.Add("'" & Trim(mydr(DestColumnName).ToString).Replace("'", "''") & "'")
                            End If
                            ArrayListErsatz.Add("AND")
                        Next k
                        ' The last "AND" connector is removed, so the condition list ends on a
                        ' literal; for two index columns it holds 9 items.
                        If ArrayListErsatz.Count > 0 Then
                            ArrayListErsatz.RemoveAt(ArrayListErsatz.Count - 1)
                        End If
                        ' ReturnValue keeps only the result of the last delete call.
                        ReturnValue = DeleteWhere_MultiTable(ProviderNr, ProviderSystemname, constr, tablest, ArrayListErsatz)
                        DbTime.WriteReportLine("Totaltime 'Insert new rows'.")

                    Next
                Catch ex As Exception
                    DbTime.WriteReportLine("Fehler " & ex.ToString & vbCr & " Sql_Str: " & tempstr & " " & CMyApp.g_MyApplicationName)
                    MessageBox.Show(ex.ToString & vbCr & " Sql_Str: " & tempstr, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case Else
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'DeleteOldRowsInDestTable_MultiTable'", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        Try
            mydt.Clear()
            mydt.Dispose()
            mydt = Nothing
            mydb = Nothing
        Catch ex As Exception
        End Try
        Finally
            ' Restores the timeout read at the start, so later commands on the shared
            ' CommandObject keep their usual timeout.
            CDbCom.CommandObject.Timeout = timeout
        End Try
    End Function

    ''' <summary>
    ''' Turns a flat constraint list into real table and column names. Items come in groups:
    ''' multi-table name, column alias, then further items that are copied unchanged. Every group
    ''' except the last has five items and the last has four, and each output group starts with the
    ''' real table, then the real column.
    ''' </summary>
    Public Function AliasConstraintToRealConstraint(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Constraints As ArrayList) As ArrayList
        'Ab [;5]
        'Rückgabe in Real-Tablefield / Views ...
        Dim cadunit, cscon, strused, ConstrColName, InternStr, ReturnString As String
        Dim i As Integer
        Dim mycstr As New CString
        Dim temparr, tempal As New ArrayList
        ' A list of four or fewer items is read as one four-item group at index 0; i is still 0
        ' here.
        Dim anz As Integer = Constraints.Count
        Dim j As Integer = Constraints.Count
        If j > 4 Then
            ' The loop steps by whole five-item groups. Example with 9 items: i = 0 reads items 0
            ' to 4, then i = 5 reads items 5 to 8 as the final four-item group; the loop ends at j
            ' - 3 = 6.
            For i = 0 To j - 3 Step 5
                ' A group is read as five items only when another group follows after it.
                If i + 5 < j Then
                    cadunit = Constraints.Item(i).ToString
                    ConstrColName = Constraints.Item(i + 1).ToString
                    cscon = Constraints.Item(i + 2).ToString
                    strused = Constraints.Item(i + 3).ToString
                    InternStr = Constraints.Item(i + 4).ToString

                    temparr.Clear()
                    temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsterTabname As String = temparr.Item(0).ToString
                    temparr.Clear()
                    temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsteTabellenName As String = temparr.Item(0).ToString
                    tempal.Add(ErsteTabellenName)
                    tempal.Add(ErsterTabname)
                    tempal.Add(cscon)
                    tempal.Add(strused)
                    tempal.Add(InternStr)
                Else
                    ' The last group has no fifth item, so only four items are read and added.
                    cadunit = Constraints.Item(i).ToString
                    ConstrColName = Constraints.Item(i + 1).ToString
                    cscon = Constraints.Item(i + 2).ToString
                    strused = Constraints.Item(i + 3).ToString
                    temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsterTabname As String = temparr.Item(0).ToString
                    temparr.Clear()
                    temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsteTabellenName As String = temparr.Item(0).ToString
                    tempal.Add(ErsteTabellenName)
                    tempal.Add(ErsterTabname)
                    tempal.Add(cscon)
                    tempal.Add(strused)
                End If
            Next i
        Else
            ' Single-group case: the output is real table, real column and items 2 and 3
            ' unchanged.
            cadunit = Constraints.Item(i).ToString
            ConstrColName = Constraints.Item(i + 1).ToString
            cscon = Constraints.Item(i + 2).ToString
            strused = Constraints.Item(i + 3).ToString
            temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
            Dim ErsterTabname As String = temparr.Item(0).ToString
            temparr.Clear()
            temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
            Dim ErsteTabellenName As String = temparr.Item(0).ToString
            tempal.Add(ErsteTabellenName)
            tempal.Add(ErsterTabname)
            tempal.Add(cscon)
            tempal.Add(strused)
        End If
        ' The output keeps the input's grouping, so its length equals the input's for the layouts
        ' above.
        Return tempal

    End Function
    ''' <summary>
    ''' Walks the constraint groups exactly as AliasConstraintToRealConstraint does but returns only
    ''' the real table of each group. The list can hold duplicates; the delete routine removes them
    ''' when it builds its FROM list.
    ''' </summary>
    Public Function GetRealTableNamesFromConstraint(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Constraints As ArrayList) As ArrayList
        'Ab [;5]
        'Rückgabe in Real-Tablefield / Views ...
        Dim cadunit, cscon, strused, ConstrColName, InternStr, ReturnString As String
        Dim i As Integer
        Dim mycstr As New CString
        Dim temparr, tempal As New ArrayList
        Dim anz As Integer = Constraints.Count
        Dim j As Integer = Constraints.Count
        ' Four or fewer items are read as one group at index 0; the loop below steps by five-item
        ' groups.
        If j > 4 Then
            For i = 0 To j - 3 Step 5
                If i + 5 < j Then
                    cadunit = Constraints.Item(i).ToString
                    ConstrColName = Constraints.Item(i + 1).ToString
                    cscon = Constraints.Item(i + 2).ToString
                    strused = Constraints.Item(i + 3).ToString
                    InternStr = Constraints.Item(i + 4).ToString

                    temparr.Clear()
                    temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsterTabname As String = temparr.Item(0).ToString
                    temparr.Clear()
                    temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsteTabellenName As String = temparr.Item(0).ToString
                    ' Only the table name is kept; the resolved column name and the other items
                    ' are read but not returned.
                    tempal.Add(ErsteTabellenName)
                Else
                    cadunit = Constraints.Item(i).ToString
                    ConstrColName = Constraints.Item(i + 1).ToString
                    cscon = Constraints.Item(i + 2).ToString
                    strused = Constraints.Item(i + 3).ToString
                    temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsterTabname As String = temparr.Item(0).ToString
                    temparr.Clear()
                    temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
                    Dim ErsteTabellenName As String = temparr.Item(0).ToString
                    tempal.Add(ErsteTabellenName)
                End If
            Next i
        Else
            cadunit = Constraints.Item(i).ToString
            ConstrColName = Constraints.Item(i + 1).ToString
            cscon = Constraints.Item(i + 2).ToString
            strused = Constraints.Item(i + 3).ToString
            temparr = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
            Dim ErsterTabname As String = temparr.Item(0).ToString
            temparr.Clear()
            temparr = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, cadunit, ConstrColName, True)
            Dim ErsteTabellenName As String = temparr.Item(0).ToString
            tempal.Add(ErsteTabellenName)
        End If
        ' Returns one real table name per constraint group, in input order.
        Return tempal

    End Function
    ''' <summary>
    ''' Builds a select over the real tables behind one multi-table. The joins are written as WHERE
    ''' conditions that link each table with the next through the column found for the alias FK_
    ''' plus the multi-table name.
    ''' </summary>
    Private Function BuildSimpleSelectStringforMultiTable_Old(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal MultiTable As ArrayList, ByVal Columns As ArrayList) As String
        Dim ErsteVaterTable, tempstr, ZweiteVaterTable As String
        Dim out_s As New ArrayList
        Dim columnst As New ArrayList
        Dim numberofcolumns As Integer = Columns.Count
        Dim buchstabe As String
        Dim i As Integer
        Dim temptstr As String
        Dim temptstr2 As String
        Dim selectedtable As String
        Dim datacolumn As String
        Dim datatable As String
        Dim vatertable As String
        Dim datacolumn3 As String
        Dim datatable2 As String
        Dim vatertable2 As String
        Dim ValueString As String = ""
        For i = 0 To numberofcolumns - 1 Step 2
            ' Columns is read in pairs, and the odd positions give the column aliases whose owning
            ' tables are collected.
            buchstabe = Columns.Item(i + 1).ToString
            out_s.Clear()
            out_s = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable.Item(0).ToString, buchstabe, True)
            selectedtable = Trim(out_s.Item(0).ToString)
            columnst.Add(selectedtable)
        Next i
        numberofcolumns = columnst.Count
        ' Adjacent tables are chained, so three tables T1, T2, T3 produce T1-T2 and T2-T3
        ' conditions; a table listed twice in a row gives a condition comparing its FK column with
        ' itself.
        For i = 0 To numberofcolumns - 2
            selectedtable = columnst.Item(i).ToString
            datacolumn = "FK_" & MultiTable.Item(0).ToString
            ' The FK_ alias is resolved separately in each table, because the linking column can
            ' have a different real name in each.
            datacolumn = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, selectedtable, datacolumn)
            datatable2 = columnst.Item(i + 1).ToString
            datacolumn3 = "FK_" & MultiTable.Item(0).ToString
            datacolumn3 = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, datatable2, datacolumn3)
            ' Example: [T1].[fk1] = [T2].[fk2] AND, with the connector written after every pair.
            ValueString = ValueString & "[" & selectedtable & "]" & "." & "[" & datacolumn & "]" & " = " & "[" & datatable2 & "]" & "." & "[" & datacolumn3 & "] AND "
        Next i
        ' Cuts the final "AND " and leaves a single trailing space.
        ValueString = ValueString.Remove(ValueString.Length - 4)

        tempstr = " "
        'muss immer eins höher sein als die Zahl der Tabellen
        numberofcolumns = Columns.Count
        'temptstr und datatable wichtig für Numberlooop:
        temptstr = "SELECT "
        ' Second pass over the column pairs, this time collecting real column names for the select
        ' list.
        For i = 0 To numberofcolumns - 1 Step 2
            buchstabe = Columns.Item(i + 1).ToString
            out_s.Clear()
            out_s = GetColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable.Item(0).ToString, buchstabe, True)
            datacolumn = Trim(out_s.Item(0).ToString)
            out_s.Clear()
            out_s = GetTableOfColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable.Item(0).ToString, buchstabe, True)
            datatable = Trim(out_s.Item(0).ToString)
            temptstr = temptstr & "[" & datatable & "]" & "." & "[" & datacolumn & "],"
            ' Tables are added to columnst a second time; the duplicate check below keeps each
            ' table once in FROM.
            columnst.Add(datatable)
        Next i
        temptstr = temptstr.Remove(temptstr.Length - 1) & " FROM "
        numberofcolumns = columnst.Count
        For i = 0 To numberofcolumns - 1
            ZweiteVaterTable = columnst.Item(i).ToString
            ' A table already present in brackets is skipped, so each table appears once in the
            ' comma list.
            If InStr(tempstr, "[" & ZweiteVaterTable & "]", CompareMethod.Binary) < 1 Then
                tempstr = tempstr & "[" & ZweiteVaterTable & "],"
            End If
        Next i

        ' Drops the final comma; tempstr began with a space, so the FROM list starts after two
        ' spaces.
        tempstr = tempstr.Remove(tempstr.Length - 1)
        temptstr = temptstr & tempstr
        temptstr = temptstr & " WHERE "
        ' Result example: SELECT [T1].[a],[T2].[b] FROM  [T1],[T2] WHERE [T1].[fk1] = [T2].[fk2].
        BuildSimpleSelectStringforMultiTable_Old = temptstr & ValueString
    End Function

End Class
