' Copies rows from a source table into a destination table when their key values are not yet
' present there, working only on the columns listed as index columns. Table and column aliases are
' turned into real names through GetRealName, and a SELECT of the source key columns is assembled
' as text with bracketed identifiers. The three methods in the region differ in how they find and
' insert missing keys: the first two run the SELECT and call InsertInto once per returned row,
' while the third wraps a NOT IN query in one INSERT INTO ... SELECT. InsertNewRowsFromSourceTable
' uses a LEFT OUTER JOIN with an IS NULL test and returns the result of MyOwnDirectCommand_SQL.
' Only provider numbers 2 and 5 are handled; any other number shows an error box.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO

Partial Class CDbCom_L1

#Region "Methoden aus dem Vorgänger"


    ''' <summary>
    ''' Finds source rows whose first index column is not among the destination values of rows
    ''' matching on all index columns, then inserts each found row separately through InsertInto.
    ''' IndexColumns is read in pairs and only the odd positions (1, 3, ...) are used, as column
    ''' aliases valid for both tables, so it needs at least two entries for IndexColumns(1).
    ''' ExceptionColumns, Constraints and RemoveOldColumns are not read. Nothing is assigned to the
    ''' function name, so callers receive 0.
    ''' </summary>
    Private Function InsertNewRowsFromSourceTable_Old_Old _
        (ByVal ProviderNr As Integer, _
         ByVal ProviderSystemname As String, _
         ByVal constr As String, _
         ByVal SourceTable As ArrayList, _
         ByVal DestTable As ArrayList, _
         ByVal IndexColumns As ArrayList, _
         Optional ByVal ExceptionColumns As ArrayList = Nothing, _
         Optional ByVal Constraints As ArrayList = Nothing, _
         Optional ByVal RemoveOldColumns As Boolean = False) _
        As Double

        Dim strMySql_Str As String = ""
        Dim srcColAls As String
        Dim destColAls As String
        Dim SelectTable As New DataTable
        Dim SourceClmns As New ArrayList
        Dim columns As New ArrayList
        Dim DestClmns As New ArrayList
        Dim DestValues As New ArrayList
        Dim MyDbCom As New CDbCom
        Dim IsString As Boolean = False
        Dim InsertResult As Double
        Dim i, j, counter, lastCounter, LanguageId, MyBackColor As Integer
        Dim MyTimeDifference As New CTimeSpan
        Dim DestClmnName As String
        Dim MyCurrentUser As String
        Dim MyCurrentTime As String

        ' The log object gets its folder and file name before StartTimer, and every
        ' WriteReportLine below depends on that setup.
        MyTimeDifference.Path = g_TempFolder
        MyTimeDifference.Filename = "UpdatInsertColumnsFromSourceTable.txt"
        MyTimeDifference.StartTimer()

        MyCurrentUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        MyCurrentTime = GetCurrentSQLTime()
        MyTimeDifference.WriteReportLine("Anfang von UpdateInsert...")

        ' Element 0 of SourceTable and DestTable is the table alias; GetRealName called with only
        ' a table alias yields the real table name placed inside the SQL brackets.
        srcColAls = SourceTable(0).ToString
        srcColAls = Trim(srcColAls)
        Dim srcTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls)

        destColAls = DestTable(0).ToString
        destColAls = Trim(destColAls)
        Dim DestTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls)

        Select Case ProviderNr
            Case 2, 5
                SourceClmns = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, True, False)
                counter = SourceClmns.Count
                lastCounter = IndexColumns.Count
                ' Position 1 is the first index column alias; its real source and destination
                ' names drive the NOT IN comparison, while the loops below cover every index
                ' column.
                Dim IndexColAls As String = Trim(IndexColumns(1).ToString)
                Dim SrcClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                Dim DestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)

                'SELECT [ART_ID], [IDE_PRO_ARTIKELNUMMER] 
                strMySql_Str = "SELECT "
                ' Step 2 visits i = 0, 2, 4 ... and reads i + 1, so with IndexColumns = {x, "A",
                ' y, "B"} the aliases "A" and "B" are used and x, y are ignored; an odd count
                ' makes the last pass read past the end.
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    Dim OldDestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    strMySql_Str &= "[" & srcTblName & "].[" & OldDestClmName & "], "
                Next i
                ' Drops the trailing ", " left by the loop, e.g. "SELECT [S].[K1], [S].[K2], "
                ' becomes "SELECT [S].[K1], [S].[K2]".
                strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 2)

                'FROM [Tbl_AAA_Coming_PIA] 
                strMySql_Str &= " FROM [" & srcTblName & "] "

                'WHERE [Tbl_AAA_Coming_PIA].[IDE_PRO_ID] NOT IN (SELECT [IDE_PRO_ID] FROM [Zieltabelle])
                strMySql_Str &= "WHERE "
                ' The subquery is correlated: it lists destination key values only for destination
                ' rows equal to the current source row on every index column, so a source row is
                ' kept only when no such destination row carries its first key.
                strMySql_Str &= "[" & srcTblName & "].[" & SrcClmName & "] NOT IN "
                strMySql_Str &= "(SELECT [" & DestTblName & "].[" & DestClmName & "] FROM "
                strMySql_Str &= " [" & DestTblName & "] WHERE "

                ' Each pass appends " [S].[Kn] = [D].[Kn] AND " for one index column, turning all
                ' key pairs into equality conditions.
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    SrcClmName = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    DestClmName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)
                    strMySql_Str &= " [" & srcTblName & "].[" & SrcClmName & "] = "
                    strMySql_Str &= "[" & DestTblName & "].[" & DestClmName & "] "
                    strMySql_Str &= "AND "
                Next i
                ' Once IndexColumns(1) has been read, lastCounter is at least 2, so the trailing
                ' "AND " (four characters) is always stripped here before the closing parenthesis.
                If lastCounter > 1 Then
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 4)
                End If
                strMySql_Str &= ")"

                'Herausfinden, ob der Datensatz bereits existiert
                SelectTable = MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, strMySql_Str, False, False)
                MyTimeDifference.WriteReportLine("strMySql_Str: " & strMySql_Str)

                ' The Try covers only the insert loop; the SELECT above runs outside it.
                Try
                    'Neue Zeilen einfügen
                    For Each dr As DataRow In SelectTable.Rows
                        'TblName
                        DestClmns.Clear()
                        ' InsertInto gets the destination alias alone in DestClmns and, in
                        ' DestValues, one triple per key column: table alias, column alias,
                        ' literal value.
                        DestClmns.Add(destColAls)

                        DestValues.Clear()
                        For i = 0 To lastCounter - 1 Step 2
                            'ClmName
                            IndexColAls = IndexColumns(i + 1).ToString
                            DestValues.Add(destColAls)
                            DestValues.Add(IndexColAls)
                            'Value
                            Dim OldDestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)

                            Dim srcTblRealName = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls)
                            ' IsString receives the result of IsNumericalDatatype for the source
                            ' column; True means the value is written unquoted, False means it is
                            ' quoted as text.
                            IsString = MyDbCom.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, srcTblRealName, OldDestClmName)
                            If IsString = True Then
                                ' A database null in a numeric column is written as the bare
                                ' keyword NULL.
                                If IsDBNull(dr(OldDestClmName)) Then
                                    DestValues.Add("NULL")
                                Else
                                    ' Invariant culture keeps numbers in SQL form, e.g. 3.5 stays
                                    ' "3.5" instead of becoming "3,5" under a German culture.
                                    DestValues.Add("" & Trim(Convert.ToString(dr(OldDestClmName), Globalization.CultureInfo.InvariantCulture)) & "")
                                End If
                            Else
                                ' Text values are wrapped in single quotes with inner quotes
                                ' doubled, so it's becomes 'it''s'.
                                DestValues.Add("'" & Trim(dr(OldDestClmName).ToString).Replace("'", "''") & "'")
                            End If

                        Next i

                        ' One InsertInto call per found row, so the number of database calls grows
                        ' with the number of missing keys.
                        InsertResult = InsertInto(ProviderNr, ProviderSystemname, constr, DestClmns, DestValues)

                    Next
                    MyTimeDifference.WriteReportLine("Totaltime 'Insert new rows'.")

                Catch ex As Exception
                    ' The loop stops at the first exception; it is logged together with the SELECT
                    ' text and shown in a message box, and execution then continues with the
                    ' cleanup below.
                    MyTimeDifference.WriteReportLine("Fehler " & ex.ToString & Chr(13) & " Sql_Str: " & strMySql_Str & " " & g_MyApplicationName)
                    MessageBox.Show(ex.ToString & Chr(13) & " Sql_Str: " & strMySql_Str, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            Case Else
                ' Any provider number other than 2 or 5 only produces this message; no SQL is
                ' built or run.
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'InsertColumsFromSourceTable'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
        ' The empty Catch keeps a failure while clearing or disposing the DataTable from reaching
        ' the caller.
        Try
            SelectTable.Clear()
            SelectTable.Dispose()
        Catch
        End Try
        SelectTable = Nothing
        MyDbCom = Nothing
    End Function

    ''' <summary>
    ''' Same selection as the method above, but the per-column name and type lookups run once before
    ''' the row loop instead of for every row, and the numeric check uses the destination column
    ''' instead of the source one. IndexColumns is again read at odd positions only, and callers
    ''' receive 0 because nothing is assigned to the function name.
    ''' </summary>
    Private Function InsertNewRowsFromSourceTable_Old _
  (ByVal ProviderNr As Integer, _
   ByVal ProviderSystemname As String, _
   ByVal constr As String, _
   ByVal SourceTable As ArrayList, _
   ByVal DestTable As ArrayList, _
   ByVal IndexColumns As ArrayList, _
   Optional ByVal ExceptionColumns As ArrayList = Nothing, _
   Optional ByVal Constraints As ArrayList = Nothing, _
   Optional ByVal RemoveOldColumns As Boolean = False) _
  As Double

        Dim strMySql_Str As String = ""
        Dim srcColAls As String
        Dim destColAls As String
        Dim SelectTable As New DataTable
        Dim SourceClmns As New ArrayList
        Dim columns As New ArrayList
        Dim DestClmns As New ArrayList
        Dim DestValues As New ArrayList
        Dim MyDbCom As New CDbCom
        Dim IsString As Boolean = False
        Dim InsertResult As Double
        Dim i, j, counter, lastCounter, LanguageId, MyBackColor As Integer
        Dim MyTimeDifference As New CTimeSpan
        Dim DestClmnName As String
        Dim MyCurrentUser As String
        Dim MyCurrentTime As String

        MyTimeDifference.Path = g_TempFolder
        MyTimeDifference.Filename = "UpdatInsertColumnsFromSourceTable.txt"
        MyTimeDifference.StartTimer()

        MyCurrentUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        MyCurrentTime = GetCurrentSQLTime()
        MyTimeDifference.WriteReportLine("Anfang von UpdateInsert...")

        srcColAls = SourceTable(0).ToString
        srcColAls = Trim(srcColAls)
        Dim srcTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls)

        destColAls = DestTable(0).ToString
        destColAls = Trim(destColAls)
        Dim DestTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls)

        Select Case ProviderNr
            Case 2, 5
                SourceClmns = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, True, False)
                counter = SourceClmns.Count
                lastCounter = IndexColumns.Count
                Dim IndexColAls As String = Trim(IndexColumns(1).ToString)
                Dim SrcClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                Dim DestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)

                'SELECT [ART_ID], [IDE_PRO_ARTIKELNUMMER] 
                strMySql_Str = "SELECT "
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    Dim OldDestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    strMySql_Str &= "[" & srcTblName & "].[" & OldDestClmName & "], "
                Next i
                strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 2)

                'FROM [Tbl_AAA_Coming_PIA] 
                strMySql_Str &= " FROM [" & srcTblName & "] "

                'WHERE [Tbl_AAA_Coming_PIA].[IDE_PRO_ID] NOT IN (SELECT [IDE_PRO_ID] FROM [Zieltabelle])
                strMySql_Str &= "WHERE "
                strMySql_Str &= "[" & srcTblName & "].[" & SrcClmName & "] NOT IN "
                strMySql_Str &= "(SELECT [" & DestTblName & "].[" & DestClmName & "] FROM "
                strMySql_Str &= " [" & DestTblName & "] WHERE "

                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    SrcClmName = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    DestClmName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)
                    strMySql_Str &= " [" & srcTblName & "].[" & SrcClmName & "] = "
                    strMySql_Str &= "[" & DestTblName & "].[" & DestClmName & "] "
                    strMySql_Str &= "AND "
                Next i
                If lastCounter > 1 Then
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 4)
                End If
                strMySql_Str &= ")"

                'Herausfinden, ob der Datensatz bereits existiert
                SelectTable = MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, strMySql_Str, False, False)
                MyTimeDifference.WriteReportLine("strMySql_Str: " & strMySql_Str)

                Dim DestIsStringList As New ArrayList
                Dim IndexColRealNameList As New ArrayList
                ' Builds two lists aligned with IndexColumns positions: at index i each holds a
                ' name, and at i + 1 DestIsStringList holds the numeric flag while
                ' IndexColRealNameList holds an empty string, so the row loop can index both with
                ' the same i.
                For i = 0 To lastCounter - 1 Step 2
                    'DestColumn selektieren
                    Dim IndexClmAls As String
                    Dim DestClmRealName As String
                    Dim DestClmnRealName As String
                    Dim srcClmRealName As String
                    'selektiert werden immer die von der Indexspalte referenzierten Werte
                    IndexClmAls = IndexColumns(i + 1).ToString
                    ' Despite its name, DestClmRealName is resolved against the source alias; it
                    ' is the column name used to read values from the selected rows.
                    DestClmRealName = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexClmAls)
                    DestClmnRealName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexClmAls)
                    ' srcClmRealName is given the destination table's real name, so the numeric
                    ' check below runs on the destination column.
                    srcClmRealName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls)
                    DestIsStringList.Add(DestClmnRealName)
                    ' The Boolean is stored as an object in the ArrayList and read back later
                    ' through ToString and CBool, so "True" or "False" round-trips to the same
                    ' value.
                    DestIsStringList.Add(MyDbCom.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, srcClmRealName, DestClmnRealName))
                    IndexColRealNameList.Add(DestClmRealName)
                    IndexColRealNameList.Add("")
                Next i

                Try
                    'Neue Zeilen einfügen
                    DestClmns.Clear()
                    ' The destination alias is the same for every row, so DestClmns is filled once
                    ' outside the loop.
                    DestClmns.Add(destColAls)


                    For Each dr As DataRow In SelectTable.Rows                        'TblName
                        DestValues.Clear()
                        For i = 0 To lastCounter - 1 Step 2
                            'ClmName
                            Dim IndexClmAls As String

                            'selektiert wird immer der von der Indexspalte referenzierte Wert
                            IndexClmAls = IndexColumns(i + 1).ToString
                            ' IndexColRealNameList(i) is the real source column name stored before
                            ' the loop, matching the column names of the SELECT result.
                            DestClmnName = IndexColRealNameList(i).ToString
                            DestValues.Add(destColAls)
                            DestValues.Add(IndexClmAls)
                            'Value
                            If CBool(DestIsStringList(i + 1).ToString) Then
                                DestValues.Add("" & Trim(dr(DestClmnName).ToString) & "")
                            Else
                                ' Non-numeric destination columns get the value in single quotes
                                ' with inner quotes doubled; numeric ones take the trimmed text
                                ' unquoted in the branch above.
                                DestValues.Add("'" & Trim(dr(DestClmnName).ToString).Replace("'", "''") & "'")
                            End If

                        Next i

                        ' Each found row is still inserted with its own InsertInto call.
                        InsertResult = InsertInto(ProviderNr, ProviderSystemname, constr, DestClmns, DestValues)
                    Next
                    MyTimeDifference.WriteReportLine("Totaltime 'Insert new rows'.")

                Catch ex As Exception
                    MyTimeDifference.WriteReportLine("Fehler " & ex.ToString & Chr(13) & " Sql_Str: " & strMySql_Str & " " & g_MyApplicationName)
                    MessageBox.Show(ex.ToString & Chr(13) & " Sql_Str: " & strMySql_Str, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            Case Else
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'InsertColumsFromSourceTable'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
        Try
            SelectTable.Clear()
            SelectTable.Dispose()
        Catch
        End Try
        SelectTable = Nothing
        MyDbCom = Nothing
    End Function

    ''' <summary>
    ''' Builds the same NOT IN selection as the two methods above but never runs it as a SELECT; it
    ''' becomes the source of a single INSERT INTO ... SELECT, so the database copies all missing
    ''' keys in one command and no DataRow loop or type check is needed. Callers receive 0 because
    ''' nothing is assigned to the function name.
    ''' </summary>
    Private Function InsertNewRowsFromSourceTable_NotIn _
        (ByVal ProviderNr As Integer, _
         ByVal ProviderSystemname As String, _
         ByVal constr As String, _
         ByVal SourceTable As ArrayList, _
         ByVal DestTable As ArrayList, _
         ByVal IndexColumns As ArrayList, _
         Optional ByVal ExceptionColumns As ArrayList = Nothing, _
         Optional ByVal Constraints As ArrayList = Nothing, _
         Optional ByVal RemoveOldColumns As Boolean = False) _
        As Double

        Dim strMySql_Str As String = ""
        Dim srcColAls As String
        Dim destColAls As String
        Dim SelectTable As New DataTable
        Dim SourceClmns As New ArrayList
        Dim columns As New ArrayList
        Dim DestClmns As New ArrayList
        Dim DestValues As New ArrayList
        Dim MyDbCom As New CDbCom
        Dim IsString As Boolean = False
        Dim InsertResult As Double
        Dim i, j, counter, lastCounter, LanguageId, MyBackColor As Integer
        Dim MyTimeDifference As New CTimeSpan
        Dim DestClmnName As String
        Dim MyCurrentUser As String
        Dim MyCurrentTime As String

        MyTimeDifference.Path = g_TempFolder
        MyTimeDifference.Filename = "UpdatInsertColumnsFromSourceTable.txt"
        MyTimeDifference.StartTimer()

        MyCurrentUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        MyCurrentTime = GetCurrentSQLTime()
        MyTimeDifference.WriteReportLine("Anfang von UpdateInsert...")

        srcColAls = SourceTable(0).ToString
        srcColAls = Trim(srcColAls)
        Dim srcTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls)

        destColAls = DestTable(0).ToString
        destColAls = Trim(destColAls)
        Dim DestTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls)

        Select Case ProviderNr
            Case 2, 5
                SourceClmns = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, True, False)
                counter = SourceClmns.Count
                lastCounter = IndexColumns.Count
                Dim IndexColAls As String = Trim(IndexColumns(1).ToString)
                Dim SrcClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                Dim DestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)

                'SELECT [ART_ID], [IDE_PRO_ARTIKELNUMMER] 
                strMySql_Str = "SELECT "
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    Dim OldDestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    strMySql_Str &= "[" & srcTblName & "].[" & OldDestClmName & "], "
                Next i
                strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 2)

                'FROM [Tbl_AAA_Coming_PIA] 
                strMySql_Str &= " FROM [" & srcTblName & "] "

                'WHERE [Tbl_AAA_Coming_PIA].[IDE_PRO_ID] NOT IN (SELECT [IDE_PRO_ID] FROM [Zieltabelle])
                strMySql_Str &= "WHERE "
                strMySql_Str &= "[" & srcTblName & "].[" & SrcClmName & "] NOT IN "
                strMySql_Str &= "(SELECT [" & DestTblName & "].[" & DestClmName & "] FROM "
                strMySql_Str &= " [" & DestTblName & "] WHERE "

                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    SrcClmName = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    DestClmName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)
                    strMySql_Str &= " [" & srcTblName & "].[" & SrcClmName & "] = "
                    strMySql_Str &= "[" & DestTblName & "].[" & DestClmName & "] "
                    strMySql_Str &= "AND "
                Next i
                If lastCounter > 1 Then
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 4)
                End If
                strMySql_Str &= ")"

                MyTimeDifference.WriteReportLine("strMySql_Str: " & strMySql_Str)

                Dim DestIsStringList As New ArrayList
                Dim IndexColRealNameList As New ArrayList


                'Neue Zeilen einfügen
                Dim newDestClmnName As String
                Dim IndexClmRealName As String
                Dim neuerOriginalname As String = ""
                ' The insert column list walks IndexColumns with the same step-2 pattern as the
                ' SELECT list, so the n-th destination column receives the n-th selected source
                ' column.
                For i = 0 To lastCounter - 1 Step 2
                    'selektiert wird immer der von der Indexspalte referenzierte Wert
                    IndexClmRealName = IndexColumns(i + 1).ToString
                    newDestClmnName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexClmRealName)
                    neuerOriginalname = neuerOriginalname & newDestClmnName & ","
                Next i
                ' Drops the trailing comma, e.g. "K1,K2," becomes "K1,K2"; these names are not
                ' bracketed, unlike the table and column names in the SELECT.
                neuerOriginalname = neuerOriginalname.Remove(neuerOriginalname.Length - 1)
                ' Example with source S, destination D and keys K1, K2: INSERT INTO D (K1,K2)
                ' SELECT [S].[K1], [S].[K2] FROM [S] WHERE [S].[K1] NOT IN (...).
                Dim strMySql_Str2 As String = "INSERT INTO " & DestTblName & " (" & neuerOriginalname & ") " & strMySql_Str
                ' MyOwnDirectCommand_SQL takes no provider number, and its result is not kept in
                ' this variant.
                MyOwnDirectCommand_SQL(ProviderSystemname, constr, strMySql_Str2)
                MyTimeDifference.WriteReportLine("Totaltime 'Insert new rows'.")

            Case Else
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'InsertColumsFromSourceTable'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
        Try
            SelectTable.Clear()
            SelectTable.Dispose()
        Catch
        End Try
        SelectTable = Nothing
        MyDbCom = Nothing
    End Function
#End Region

    ''' <summary>
    ''' Inserts into the destination every source key combination that has no matching destination
    ''' row, using one INSERT INTO ... SELECT with a LEFT OUTER JOIN on all index columns instead of
    ''' NOT IN. IndexColumns is read at odd positions only and needs at least two entries for
    ''' IndexColumns(1). For provider numbers other than 2 and 5 InsertResult keeps its default, so
    ''' 0 is returned; otherwise the value comes from MyOwnDirectCommand_SQL.
    ''' </summary>
    Private Function InsertNewRowsFromSourceTable _
      (ByVal ProviderNr As Integer, _
       ByVal ProviderSystemname As String, _
       ByVal constr As String, _
       ByVal SourceTable As ArrayList, _
       ByVal DestTable As ArrayList, _
       ByVal IndexColumns As ArrayList, _
       Optional ByVal ExceptionColumns As ArrayList = Nothing, _
       Optional ByVal Constraints As ArrayList = Nothing, _
       Optional ByVal RemoveOldColumns As Boolean = False) _
      As Double

        Dim strMySql_Str As String = ""
        Dim srcColAls As String
        Dim destColAls As String
        Dim SelectTable As New DataTable
        Dim SourceClmns As New ArrayList
        Dim columns As New ArrayList
        Dim DestClmns As New ArrayList
        Dim DestValues As New ArrayList
        Dim MyDbCom As New CDbCom
        Dim IsString As Boolean = False
        Dim InsertResult As Double
        Dim i, j, counter, lastCounter, LanguageId, MyBackColor As Integer
        Dim MyTimeDifference As New CTimeSpan
        Dim DestClmnName As String
        Dim MyCurrentUser As String
        Dim MyCurrentTime As String


        MyTimeDifference.Path = g_TempFolder
        MyTimeDifference.Filename = "UpdatInsertColumnsFromSourceTable.txt"
        MyTimeDifference.StartTimer()

        MyCurrentUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        MyCurrentTime = GetCurrentSQLTime()
        MyTimeDifference.WriteReportLine("Anfang von UpdateInsert...")

        srcColAls = SourceTable(0).ToString
        srcColAls = Trim(srcColAls)
        Dim srcTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls)

        destColAls = DestTable(0).ToString
        destColAls = Trim(destColAls)
        Dim DestTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls)

        Select Case ProviderNr
            Case 2, 5
                SourceClmns = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, True, False)
                counter = SourceClmns.Count
                ' lastCounter is the full IndexColumns count, so the step-2 loops read positions
                ' 1, 3, ... and need an even count to stay in range.
                lastCounter = IndexColumns.Count
                Dim IndexColAls As String = Trim(IndexColumns(1).ToString)
                Dim SrcClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                Dim DestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)

                'SELECT [ART_ID], [IDE_PRO_ARTIKELNUMMER] 
                strMySql_Str = "SELECT "
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    Dim OldDestClmName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    strMySql_Str &= "[" & srcTblName & "].[" & OldDestClmName & "], "
                Next i
                strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 2)

                'FROM [Tbl_AAA_Coming_PIA] 
                strMySql_Str &= " FROM [" & srcTblName & "] "
                ' The join matches source and destination on every index column; source rows
                ' without a partner get NULL in all destination columns.
                strMySql_Str &= "LEFT OUTER JOIN [" & DestTblName & "] ON "
                Dim DestClmnRealName As String
                ' After this loop DestClmnRealName holds the destination name of the last index
                ' column, which the IS NULL test relies on, so it must not be reassigned between
                ' this loop and the WHERE clause.
                For i = 0 To lastCounter - 1 Step 2
                    IndexColAls = Trim(IndexColumns(i + 1).ToString)
                    Dim srcClmRealName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcColAls, IndexColAls)
                    DestClmnRealName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexColAls)
                    strMySql_Str &= " [" & srcTblName & "].[" & srcClmRealName & "] = "
                    strMySql_Str &= "[" & DestTblName & "].[" & DestClmnRealName & "] "
                    strMySql_Str &= "AND "
                Next i
                ' lastCounter is at least 2 here, so the trailing "AND " is removed, leaving one
                ' space before WHERE.
                If lastCounter > 1 Then
                    strMySql_Str = strMySql_Str.Remove(strMySql_Str.Length - 4)
                End If
                ' Keeping only rows whose joined destination key is NULL selects source rows with
                ' no destination match. Trace with S, D and keys K1, K2: SELECT [S].[K1], [S].[K2]
                ' FROM [S] LEFT OUTER JOIN [D] ON [S].[K1] = [D].[K1] AND [S].[K2] = [D].[K2]
                ' WHERE [D].[K2] IS NULL.
                strMySql_Str &= " WHERE ["
                strMySql_Str &= DestTblName
                strMySql_Str &= "].["
                strMySql_Str &= DestClmnRealName
                strMySql_Str &= "] IS NULL"

                MyTimeDifference.WriteReportLine("strMySql_Str: " & strMySql_Str)

                Dim DestIsStringList As New ArrayList
                Dim IndexColRealNameList As New ArrayList

                'Neue Zeilen einfügen
                Dim neuerOriginalname As String = ""
                ' Builds the bracketed destination column list in the same order as the SELECT
                ' list, e.g. "[K1],[K2],"; the next step drops the last comma.
                For i = 0 To lastCounter - 1 Step 2
                    Dim IndexClmAls As String

                    'selektiert wird immer der von der Indexspalte referenzierte Wert
                    IndexClmAls = IndexColumns(i + 1).ToString
                    DestClmnRealName = GetRealName(ProviderNr, ProviderSystemname, constr, destColAls, IndexClmAls)
                    neuerOriginalname = neuerOriginalname & "[" & DestClmnRealName & "],"
                Next i
                neuerOriginalname = neuerOriginalname.Remove(neuerOriginalname.Length - 1)
                ' The whole copy is one statement, e.g. INSERT INTO [D] ([K1],[K2]) SELECT ...
                ' WHERE [D].[K2] IS NULL, so no rows pass through the application.
                Dim strMySql_Str2 As String = "INSERT INTO [" & DestTblName & "] (" & neuerOriginalname & ") " & strMySql_Str
                ' InsertResult takes whatever MyOwnDirectCommand_SQL returns and becomes the
                ' method's return value.
                InsertResult = MyOwnDirectCommand_SQL(ProviderSystemname, constr, strMySql_Str2)
                ' The final statement is also written to the debug output, next to the log line
                ' that records only the SELECT part.
                Debug.WriteLine(strMySql_Str2)
                MyTimeDifference.WriteReportLine("Totaltime 'Insert new rows'.")

            Case Else
                MessageBox.Show("providernumber " & ProviderNr & " not found in 'InsertColumsFromSourceTable'", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
        Try
            SelectTable.Clear()
            SelectTable.Dispose()
        Catch
        End Try
        SelectTable = Nothing
        MyDbCom = Nothing
        Return InsertResult
    End Function

End Class
