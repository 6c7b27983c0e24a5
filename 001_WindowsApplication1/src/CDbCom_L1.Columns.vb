Partial Class CDbCom_L1

    ''' <summary>
    ''' Columndeclarations is read in groups of four: table alias, column alias, data type and
    ''' constraint. A group is accepted only when its column alias has no real name yet and
    ''' Table.Item(0) resolves to a non-empty name. Its first two slots are then overwritten with
    ''' that real table and a freshly generated real column name, so the list handed to
    ''' m_instanz.AddColumns carries real names for every accepted group.
    ''' </summary>
    Public Function AddColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal Columndeclarations As ArrayList) As Double
        Dim CheckArgument As Boolean = False
        Dim ColumnCount As Integer
        Dim i As Integer
        Dim TableName As String
        Dim TableRealName As String
        Dim ColumnAlias As String
        Dim ColumnRealName As String
        Dim ColumnDataType As String
        Dim ColumnConstraint As String
        Dim TableAlias As String
        Dim FullUsername As String
        Dim FullCurrentDate As String
        Dim ColumnListAS As ArrayList
        Dim ParamTable As ArrayList
        Dim ParamExist As ArrayList
        Dim ParamWhereMyC As ArrayList
        Dim ParamTableMyC As ArrayList
        Dim ParamTableCol As ArrayList
        Dim ParamColumnMyC As ArrayList
        Dim ParamColumn As ArrayList
        Dim ParamColumnOut As ArrayList
        Dim ParamDropColumns As ArrayList

        Dim c1 As Double 'Rückgabewert
        Dim resultbool As Boolean
        Dim CheckColumn As Boolean
        Dim resultMyC As Double

        resultbool = False
        c1 = 0

        ParamColumnMyC = New ArrayList
        ParamTableMyC = New ArrayList
        ParamTableCol = New ArrayList
        ParamExist = New ArrayList
        ParamColumn = New ArrayList
        ParamDropColumns = New ArrayList
        ColumnListAS = New ArrayList
        ParamWhereMyC = New ArrayList
        ParamColumnOut = New ArrayList
        ParamTable = New ArrayList

        ' This is the caller's own list, not a copy, so the rollback at the end reads the original
        ' untrimmed aliases even after ColumnListAS has been rewritten with real names.
        ParamColumnOut = Columndeclarations

        ' Works on a trimmed string copy so that the real names written into it below do not alter
        ' the caller's list.
        For i = 0 To Columndeclarations.Count - 1
            ColumnListAS.Add(Trim(Columndeclarations.Item(i).ToString))
        Next

        ParamTable = Table

        ' Only the first item of Table is used for every group; an empty Table list makes Item(0)
        ' throw before anything is written.
        TableRealName = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, Table.Item(0).ToString)
        'ruft Tabellennamen von Aliasnamen ab, ansonsten gibt Aliasnamen als String zurück
        ParamTableMyC.Clear()
        ParamTableMyC.Add(TableRealName)

        ColumnCount = ColumnListAS.Count

        ' The bound Count - 4 stops before an incomplete trailing group. With 9 items the loop
        ' visits i = 0 and 4 and leaves item 8 alone. With fewer than 4 items it does not run,
        ' CheckArgument stays False and the add below still runs.
        For i = 0 To ColumnCount - 4 Step 4
            ColumnAlias = ColumnListAS.Item(i + 1).ToString

            ' A non-empty real name means the alias is already known on this table. That refuses
            ' the physical add for the whole call, not just for this group.
            ColumnRealName = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, TableRealName, ColumnAlias)
            If (ColumnRealName = "") And (TableRealName <> "") Then

                ' Passing True makes the helper write the MySysColumnDef row at once, so the alias
                ' is reserved before the physical column exists. The cleanup loop below deletes
                ' this row again if the column does not appear.
                ColumnRealName = CreateNewColumnNameForAlias(ProviderNr, ProviderSystemname, constr, TableRealName, ColumnAlias, True)
                ColumnListAS.Item(i) = TableRealName
                ColumnListAS.Item(i + 1) = ColumnRealName
            Else
                CheckArgument = True
            End If
        Next i


        ' The physical add runs only if every group was accepted; one refused alias leaves the
        ' return value at 0.
        If CheckArgument = False Then
            c1 = Me.m_instanz.AddColumns(ProviderNr, ProviderSystemname, constr, ParamTableMyC, ColumnListAS) ' nur dann ausführen, wenn Tab_Real und Col_Real existiert
        Else
        End If

        AddColumns = c1

        'MySysColumnDef
        For i = 0 To ColumnCount - 2 Step 4 ' Step 4 da für Tab_Real, Col_Real, Tab_Alias, Col_Alias die Prüfung stattfindet
            ParamColumn.Clear()
            ParamColumn.Add(ColumnListAS.Item(i))
            ParamColumn.Add(ColumnListAS.Item(i + 1))


            ' Unlike the public ColumnExist of this class, this asks m_instanz with the real table
            ' and real column name instead of resolving an alias through the metadata.
            CheckColumn = m_instanz.ColumnExist(ProviderNr, ProviderSystemname, constr, ParamTableMyC, ParamColumn)


            If CheckColumn = False Then

                ' Any missing column sets the result to 0, even if m_instanz.AddColumns reported a
                ' non-zero value for the others.
                AddColumns = 0
                c1 = 0

                ' The table list for the delete is only the metadata table, and m_instanz is
                ' called directly, so no alias conversion applies to it.
                ParamColumnMyC.Clear()
                ParamColumnMyC.Add("MySysColumnDef")

                ParamColumn.Clear()
                ParamColumn.Add("MySysColumnDef")
                ParamColumn.Add("*")

                ParamWhereMyC.Clear()
                ParamWhereMyC.Add("MySysColumnDef")
                ParamWhereMyC.Add("Col_Real")
                ParamWhereMyC.Add("=")
                ' Rows are matched by real column name only, not by table, so every MySysColumnDef
                ' row carrying that real name is removed.
                ParamWhereMyC.Add(SqlLiteral(ColumnListAS.Item(i + 1).ToString))

                resultMyC = Me.m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, ParamColumnMyC, ParamWhereMyC)
                'Realspalten komplett löschen


                If CheckArgument = False Then resultbool = True

            Else

                ColumnRealName = ColumnListAS.Item(i + 1).ToString
                FullUsername = CurrentUser(ProviderNr, ProviderSystemname, constr)
                FullCurrentDate = GetCurrentSQLTime()

                ColumnDataType = ColumnListAS.Item(i + 2).ToString
                ColumnConstraint = ColumnListAS.Item(i + 3).ToString

                ' For a column that exists, its row gets this group's data type and constraint,
                ' and both the modified and the created user and time are set to now. The empty
                ' alias, the omitted Tab_Real and the False flag leave those fields as they are.
                resultMyC = MySysColumnDefUpdate(ProviderNr, ProviderSystemname, constr, ColumnRealName, FullUsername, _
                 FullCurrentDate, , False, "", ColumnDataType, ColumnConstraint, FullUsername, FullCurrentDate)

                'da neue Eintrag oder nur ein Update durchgeführt wurde, ändern sich bloß die Parameter die das
                'Constraint, die Datentypen usw. betreffen
            End If

        Next i
        ' wegen allen Spalten

        If resultbool = True Then
            ' Starten von DropColumns da Methode Add-Methode fehlgeschlagen ist
            ColumnCount = ParamColumnOut.Count
            ParamDropColumns.Clear()
            ' Rollback pairs are rebuilt from the caller's original list, taking table alias and
            ' column alias out of every group of four. DropColumns then resolves them through the
            ' alias metadata again.
            For i = 0 To ColumnCount - 4 Step 4
                ParamDropColumns.Add(ParamColumnOut.Item(i))
                ParamDropColumns.Add(ParamColumnOut.Item(i + 1))
            Next i
            ' The result of the rollback is kept in resultMyC and does not change the value
            ' returned here.
            resultMyC = Me.DropColumns(ProviderNr, ProviderSystemname, constr, ParamTable, ParamDropColumns)

        End If
        ParamColumnMyC = Nothing
        ParamColumn = Nothing
        ParamWhereMyC = Nothing


        ' Returns the result of the CDbCom add, or 0 when a group was refused before it or a
        ' column is missing afterwards.
        Return c1


    End Function
    ''' <summary>
    ''' Each pair is resolved to real names, dropped through m_instanz and then checked. Only when
    ''' the column is gone is its MySysColumnDef row deleted, so a drop that leaves the column also
    ''' keeps its metadata. An empty list returns 0. Otherwise the return value is the last pair's
    ''' drop result, because each pass overwrites it; the metadata delete result is not returned.
    ''' </summary>
    Public Function DropColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal Columns As ArrayList) As Double
        Dim Wiederholungsanzahl As Integer
        Dim c1 As Double 'Rückgabewert
        Dim c As Double
        Dim i As Integer
        Dim TableName As String
        Dim ColumnName As String
        Dim CheckColumn As Boolean = False
        Dim ParamColumn As ArrayList
        Dim ParamTable As ArrayList
        Dim ParamColumnMyC As ArrayList
        Dim ParamTableMyC As ArrayList
        Dim ParamWhereMyC As ArrayList

        c1 = 0

        ParamColumnMyC = New ArrayList
        ParamTable = New ArrayList
        ParamColumn = New ArrayList
        ParamTableMyC = New ArrayList
        ParamWhereMyC = New ArrayList


        Wiederholungsanzahl = Columns.Count
        ' Pairs are read up to Count - 2: with 5 items the pairs at 0 and 2 are handled and item 4
        ' is skipped.
        For i = 0 To Wiederholungsanzahl - 2 Step 2
            TableName = Columns.Item(i).ToString

            Dim ColumnAlias As String
            Dim ColumnRealName As String
            Dim TableRealName As String

            ' Each pair carries its own table, unlike AddColumns, which places every group on the
            ' first table of its Table list.
            TableRealName = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, TableName)

            ParamTable.Clear()
            ParamTable.Add(TableRealName)

            ColumnAlias = Columns.Item(i + 1).ToString
            ColumnRealName = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, TableRealName, ColumnAlias)
            ParamColumn.Clear()
            ParamColumn.Add(TableRealName)
            ParamColumn.Add(ColumnRealName)

            ' Table and column lists are rebuilt for every pair, so each drop gets exactly one
            ' real table and one real table and column pair.
            c1 = Me.m_instanz.DropColumns(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn)

            ' Checked after the drop, so the metadata follows what m_instanz reports about the
            ' column rather than the drop's return value.
            CheckColumn = Me.m_instanz.ColumnExist(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn)


            If CheckColumn = False Then
                c = 0
                ParamColumnMyC.Clear()
                ParamColumnMyC.Add("MySysColumnDef")

                ParamTableMyC.Clear()
                ParamTableMyC.Add("MySysColumnDef")
                ParamTableMyC.Add("*")

                ParamWhereMyC.Clear()
                ParamWhereMyC.Add("MySysColumnDef")
                ParamWhereMyC.Add("Col_Real")
                ParamWhereMyC.Add("=")
                ' As in AddColumns, the match is on the real column name alone, so rows with that
                ' name under any Tab_Real are deleted.
                ParamWhereMyC.Add(SqlLiteral(ColumnRealName))

                c = Me.m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, ParamColumnMyC, ParamWhereMyC)
                'Realspalten komplett löschen

            End If

        Next ' wg Anzahl der Columns

        ParamColumnMyC = Nothing
        ParamTableMyC = Nothing
        ParamWhereMyC = Nothing

        Return c1

    End Function
    ''' <summary>
    ''' Existence here means the alias metadata knows the column. Table.Item(0) is resolved to a
    ''' real table, Column.Item(1) is looked up as an alias on it, and the result is True exactly
    ''' when GetColumnNameFromAlias returns a non-empty name. Column.Item(0) is not read, so the
    ''' four-item declaration groups of AddStandardColumns can be passed unchanged.
    ''' </summary>
    Public Function ColumnExist(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal Column As ArrayList) As Boolean
        Dim CheckAlreadyExist As Boolean = False
        Dim Tablename As String
        Dim ColumnName As String

        Dim TableAlias As String = Table.Item(0).ToString
        Dim TableRealName As String = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, TableAlias)

        ColumnName = Column.Item(1).ToString
        Dim ColumnRealName As String = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, TableRealName, ColumnName)
        If (ColumnRealName = "") Then
            CheckAlreadyExist = False
        Else
            CheckAlreadyExist = True
        End If

        Return CheckAlreadyExist
    End Function
#Region "PrivateMethodes"
    ''' <summary>
    ''' Adds the five standard columns in array order, each as its own four-item declaration group
    ''' passed to AddColumns, and skips any whose name ColumnExist already resolves. Returns how
    ''' many were added, from 0 to 5. A failed add shows an error box and the loop goes on with the
    ''' next column instead of stopping.
    ''' </summary>
    Private Function AddStandardColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList) As Double
        Dim Columndeclaration As New ArrayList
        Dim ColumndeclarationReference As New ArrayList
        Dim CheckAlreadyExist As Boolean

        Dim Columnzaehler As Double = 0

        Dim AddColumnName As Double
        Dim StandardColumnCount As Integer = 5
        Dim c As Integer
        Dim j As Integer
        ' VB array bounds are inclusive, so this array has six slots; only indexes 0 to 4 are
        ' filled and read.
        Dim ColumnStandard(StandardColumnCount) As String

        Dim TableName As String

        'Positionierung bestimmt die Reihenfolge der Standard-Spalten
        ColumnStandard(0) = m_strID
        ColumnStandard(1) = m_strModified
        ColumnStandard(2) = m_strModifiedBy
        ColumnStandard(3) = m_strCreated
        ColumnStandard(4) = m_strCreatedBy

        ' j also selects the data type in the Select Case below, so the ColumnStandard order and
        ' the Case branches must stay aligned.
        For j = 0 To StandardColumnCount - 1 'Anzahl der Standardcolumns
            ColumndeclarationReference.Clear()

            ' The group's first item is the table alias; AddColumns and ColumnExist both go by
            ' Table.Item(0) anyway.
            TableName = Table.Item(0).ToString
            ColumndeclarationReference.Add(TableName)
            ColumndeclarationReference.Add(ColumnStandard(j))

            ' Datentyp bestimmen und in Columndeclaration übertragen
            Select Case j
                Case 0
                    ' The identifier gets a server-generated GUID default, is marked as the row
                    ' GUID column and is not nullable.
                    ColumndeclarationReference.Add("UNIQUEIDENTIFIER")
                    ColumndeclarationReference.Add("DEFAULT NewID() rowguidcol NOT NULL")

                Case 1 'Last_Modified
                    ' The default timestamp has the same shape as the strings GetCurrentSQLTime
                    ' produces and as the default timestamps of the metadata insert helpers.
                    ColumndeclarationReference.Add("Datetime")
                    ColumndeclarationReference.Add("DEFAULT '1900-01-01T12:00:00'")

                Case 2 'Last_Modified_by
                    ' Holds the user names that UpdateWhere and UpdateJoin write from CurrentUser.
                    ColumndeclarationReference.Add("Nchar(255)")
                    ColumndeclarationReference.Add("DEFAULT 'Missing username'")

                Case 3 'Created
                    ColumndeclarationReference.Add("Datetime")
                    ColumndeclarationReference.Add("DEFAULT '1900-01-01T12:00:00'")

                Case 4 'Created_by
                    ColumndeclarationReference.Add("Nchar(255)")
                    ColumndeclarationReference.Add("DEFAULT 'Missing username'")

            End Select

            ' Prüfen, ob Columnname schon existiert
            CheckAlreadyExist = Me.ColumnExist(ProviderNr, ProviderSystemname, constr, Table, ColumndeclarationReference)


            If CheckAlreadyExist = False Then
                AddColumnName = Me.AddColumns(ProviderNr, ProviderSystemname, constr, Table, ColumndeclarationReference)
                ' AddColumns returns 0 both when the alias was already taken and when the column
                ' is missing after the add, so this message covers either case.
                If AddColumnName = 0 Then
                    MessageBox.Show("Can't add " & ColumnStandard(j) & " to table " & Table.Item(0).ToString & ".", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else

                    Columnzaehler = Columnzaehler + 1
                End If
            End If
        Next
        ' Fertig, wg Ende Standardcolumn

        Return Columnzaehler

    End Function
    '***************************************************************************************************************************************************************

    Public Function RenameColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal ColumnOld As ArrayList, ByVal ColumnNew As ArrayList) As Boolean
        ' Renaming touches only metadata: the MySysColumnDef row keyed by the real column name
        ' gets ColumnNew.Item(1) as its new alias plus a fresh modified user and time, and the
        ' physical column keeps its name. Returns True only when the new alias was not already
        ' known on the table and the update reports more than 0.
        Dim ColumnNewName As String

        Dim BackSplash As Boolean
        Dim CheckAlreadyExist As Boolean

        Dim OldAlias As String
        Dim FullUsername As String
        Dim FullCurrentDate As String

        ' bekomme die Änderungen der Columnrealname zuerst und ändere alles weitere dann
        Dim result As Double

        BackSplash = False

        FullUsername = CurrentUser(ProviderNr, ProviderSystemname, constr)
        FullCurrentDate = GetCurrentSQLTime()

        ' Despite its name, this variable holds what GetRealName returns for the old table and
        ' column items, and the update uses it as the Col_Real key.
        OldAlias = Me.GetRealName(ProviderNr, ProviderSystemname, constr, ColumnOld.Item(0).ToString, ColumnOld.Item(1).ToString)
        ColumnNewName = ColumnNew.Item(1).ToString

        CheckAlreadyExist = Me.ColumnExist(ProviderNr, ProviderSystemname, constr, Table, ColumnNew) ' Abfrage, da neuen Spaltenname nicht doppelt

        ' If the new alias already resolves on Table.Item(0), the rename is refused and False is
        ' returned without touching the database.
        If CheckAlreadyExist = False Then
            ' UpdateCol_Real False keeps the key unchanged. Because the other optional arguments
            ' are empty, only Col_Alias and the two modified fields are written.
            result = MySysColumnDefUpdate(ProviderNr, ProviderSystemname, constr, OldAlias, FullUsername, FullCurrentDate, , False, ColumnNewName)
            ' nur wenn Änderung stattgefunden hat
            If result > 0 Then BackSplash = True


        End If
        Return BackSplash

    End Function

    ''' <summary>
    ''' Builds a real column name as table + "_C" + number, starting one past the count of
    ''' MySysColumnDef rows for the table and counting up until m_instanz reports the name as free.
    ''' Example: three rows for table T1 give T1_C4 as the first candidate, and T1_C5 if that one
    ''' exists. The result is the new name on success, "" when the counter passes 100000, and "0"
    ''' when the requested metadata insert returns 0.
    ''' </summary>
    Private Function CreateNewColumnNameForAlias(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TableRealName As String, ByVal Column As String, Optional ByVal InsertIntoColumnDef As Boolean = True) As String

        Dim CheckNewColumnnameAlreadyExist As Boolean = False
        Dim ColumnRealNumbercount As Integer
        Dim Columnrealname As String
        Dim ColumnAlias As String
        Dim ParamColumn As ArrayList
        Dim ParamTable As ArrayList
        Dim ParamTableCol As ArrayList
        Dim ParamWhere As ArrayList
        Dim c As Double 'Ergebnistyp laut Dbcom
        Dim FullUsername As String
        Dim FullCurrentDate As String

        Dim TabITEMS As Integer

        Dim TableName As String

        CreateNewColumnNameForAlias = "0"

        ParamTable = New ArrayList
        ParamTableCol = New ArrayList
        ParamColumn = New ArrayList
        ParamWhere = New ArrayList

        ColumnAlias = Column
        TableName = TableRealName


        ' Anzahl der Tab_real-Spalten finden
        ParamTable.Clear()
        ParamTable.Add("MySysColumnDef")

            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("Tab_Real")


            ' Constraint einsetzen
            ParamWhere.Clear()
            ParamWhere.Add("MySysColumnDef")
            ParamWhere.Add("Tab_Real")
            ParamWhere.Add("=")
            ParamWhere.Add(SqlLiteral(TableName))

            Dim TabITEMSStr As String
            ' The start value counts rows whose Tab_Real equals the table, not the highest number
            ' in use. Rows deleted earlier therefore lower it, and the loop below may have to step
            ' past names that are still taken.
            TabITEMSStr = Me.m_instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn, CDbCom.eAggregateType.Count, ParamWhere)
        ' A missing or non-numeric count stops in the debugger when one is attached and otherwise
        ' starts numbering at 1, leaving the existence loop to skip names already in use.
        If Not TabITEMSStr Is Nothing Then
            If IsNumeric(TabITEMSStr) Then
                TabITEMS = CInt(TabITEMSStr)
            Else
                If Debugger.IsAttached Then Debugger.Break()
                TabITEMS = 0
            End If
        Else
            If Debugger.IsAttached Then Debugger.Break()
            TabITEMS = 0
        End If

            ColumnRealNumbercount = TabITEMS

            ParamTable.Clear()
            ParamTable.Add(TableName)

            ' Neue Spaltenname berechnen
            Do
                ColumnRealNumbercount = ColumnRealNumbercount + 1
                ' Plain concatenation: the table name is neither quoted nor trimmed, so whatever
                ' GetTableNameFromAlias returned becomes the prefix.
                Columnrealname = TableName + "_C" + CStr(ColumnRealNumbercount)

                ParamColumn.Clear()
                ParamColumn.Add(TableName)

                ParamColumn.Add(Columnrealname)


                ' Prüfen, ob Columnname schon existiert
                CheckNewColumnnameAlreadyExist = Me.m_instanz.ColumnExist(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn)


                ' The limit is checked after the existence test on every pass, so candidate number
                ' 100001 is still tested before the function gives up with an empty string.
                If ColumnRealNumbercount > 100000 Then
                    MessageBox.Show("Achtung: Fehler beim Festlegen eines neuen Columnnames!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CreateNewColumnNameForAlias = ""
                    Exit Function
                End If
            Loop Until CheckNewColumnnameAlreadyExist = False ' neuen Columnnamen nehmen, da der erste schon vergeben ist


            If InsertIntoColumnDef = True Then
                'in MySysColumnDef bereits die Tab_Real und die Col_Real eintragen, um zu verhindern, dass andere Alias nicht doppelt belegt werden

                'MySysColumnDef in DB
                FullUsername = Me.CurrentUser(ProviderNr, ProviderSystemname, constr)
                FullCurrentDate = Me.GetCurrentSQLTime()

                ' The row is written with empty data type and constraint. AddColumns fills those
                ' in later through MySysColumnDefUpdate once the physical column exists.
                c = MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, FullUsername, FullCurrentDate, _
                TableName, Columnrealname, ColumnAlias, , , FullUsername, FullCurrentDate)
            End If

            ' After the loop the existence flag is always False, so with InsertIntoColumnDef False
            ' the name is returned. With it True, the name is returned only when the insert
            ' reported a non-zero result.
            If (c <> 0) Or ((InsertIntoColumnDef = False) And (CheckNewColumnnameAlreadyExist = False)) Then
                ' nur wenn keine Fehler, mache weiter, ansonsten Fehlerausgabe

                CreateNewColumnNameForAlias = Columnrealname

            End If

    End Function

#End Region

#Region "MyC-Methodes"
    ''' <summary>
    ''' Removes the MySysColumnDef rows whose alias and real table both match, after resolving
    ''' TableName to its real name. The condition list holds two four-item comparisons joined by a
    ''' separate AND item, and the result is whatever m_instanz.DeleteWhere reports.
    ''' </summary>
    Private Function DeleteMySysColumnDefForAlias(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TableName As String, ByVal Columnname As String) As Double

        Dim ParamTable As New ArrayList
        Dim ParamTableCol As New ArrayList
        Dim ParamColumn As New ArrayList
        Dim ParamWhere As New ArrayList


        Dim c As Double
        Dim TableRealName As String

        TableRealName = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, TableName)

        ' Abfrage, löschen dieser betroffenen Columns aus MySysColumnDef
        ParamTable.Clear()
        ParamTable.Add("MySysColumnDef")
        ParamColumn.Clear()
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("*")

        ParamWhere.Clear()
        ParamWhere.Add("MySysColumnDef")
        ParamWhere.Add("Col_Alias")
        ParamWhere.Add("=")
        ParamWhere.Add(SqlLiteral(Columnname))
        ParamWhere.Add("AND")
        ParamWhere.Add("MySysColumnDef")
        ParamWhere.Add("Tab_Real")
        ParamWhere.Add("=")
        ParamWhere.Add(SqlLiteral(TableRealName))

        ' Goes to m_instanz directly, so MySysColumnDef is addressed by its real name without
        ' alias conversion.
        c = m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, ParamTable, ParamWhere)

        DeleteMySysColumnDefForAlias = c


    End Function
    ''' <summary>
    ''' Writes one MySysTableDef row from six table, column and quoted-value triplets. Unlike the
    ''' update helper, every field is written, empty strings included, and both timestamps default
    ''' to a fixed value when omitted.
    ''' </summary>
    Private Function MySysTableDefInsert(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, Optional ByVal Last_Modified_by As String = "", Optional ByVal Last_Modified As String = "1900-01-01T12:00:00", _
    Optional ByVal Tab_Real As String = "", Optional ByVal Tab_Alias As String = "", Optional ByVal Created_by As String = "", _
    Optional ByVal Created As String = "1900-01-01T12:00:00") As Double

        Dim ParamColumn As New ArrayList
        Dim ParamTable As New ArrayList

        Dim c As Double


        ParamTable.Add("MySysTableDef")
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add(m_strModifiedBy)
        ParamColumn.Add(SqlLiteral(Last_Modified_by))
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add(m_strModified)
        ParamColumn.Add(SqlLiteral(Last_Modified))
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add("Tab_Real")
        ParamColumn.Add(SqlLiteral(Tab_Real))
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add("Tab_Alias")
        ParamColumn.Add(SqlLiteral(Tab_Alias))
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add(m_strCreatedBy)
        ParamColumn.Add(SqlLiteral(Created_by))
        ParamColumn.Add("MySysTableDef")
        ParamColumn.Add(m_strCreated)
        ParamColumn.Add(SqlLiteral(Created))
        c = Me.m_instanz.InsertInto(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn)

        MySysTableDefInsert = c

    End Function
    ''' <summary>
    ''' Updates the MySysTableDef row whose Tab_Real equals the given name. An empty string means
    ''' leave that field alone, so this method cannot set a field to empty. Tab_Real is both the key
    ''' and, with UpdateTab_Real, the value written, so that flag writes back the same name.
    ''' </summary>
    Private Function MySysTableDefUpdate(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tab_Real As String, Optional ByVal Last_Modified_by As String = "", Optional ByVal Last_Modified As String = "", _
     Optional ByVal UpdateTab_Real As Boolean = False, _
     Optional ByVal Tab_Alias As String = "", Optional ByVal Created_by As String = "", Optional ByVal Created As String = "") As Double

        Dim ParamColumn As New ArrayList
        Dim ParamTable As New ArrayList
        Dim ParamWhere As New ArrayList

        Dim c As Double
        ' anfügen in MyC
        ParamTable.Add("MySysTableDef")

        If Not Last_Modified_by = "" Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add(m_strModifiedBy)
            ParamColumn.Add(SqlLiteral(Last_Modified_by))
        End If
        If Not Last_Modified = "" Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add(m_strModified)
            ParamColumn.Add(SqlLiteral(Last_Modified.ToString))
        End If

        If UpdateTab_Real = True Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add("Tab_Real")
            ParamColumn.Add(SqlLiteral(Tab_Real))
        End If

        If Not Tab_Alias = "" Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add("Tab_Alias")
            ParamColumn.Add(SqlLiteral(Tab_Alias))
        End If
        If Not Created_by = "" Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add(m_strCreatedBy)
            ParamColumn.Add(SqlLiteral(Created_by))
        End If
        If Not Created = "" Then
            ParamColumn.Add("MySysTableDef")
            ParamColumn.Add(m_strCreated)
            ParamColumn.Add(SqlLiteral(Created.ToString))
        End If

        ParamWhere.Clear()
        ParamWhere.Add("MySysTableDef")
        ParamWhere.Add("Tab_Real")
        ParamWhere.Add("=")
        ParamWhere.Add(SqlLiteral(Tab_Real))

        ' If every optional argument is empty and the flag is False, the set list reaches
        ' UpdateWhere with no triplets.
        c = Me.m_instanz.UpdateWhere(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn, ParamWhere)

        MySysTableDefUpdate = c


    End Function
    'MySysColumnDef Methodes

    Private Function MySysColumnDefInsert(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, Optional ByVal Last_Modified_by As String = "", Optional ByVal Last_Modified As String = "1900-01-01T12:00:00", _
    Optional ByVal Tab_Real As String = "", Optional ByVal Col_Real As String = "", Optional ByVal Col_Alias As String = "", Optional ByVal DataType As String = "", _
    Optional ByVal Constraint As String = "", Optional ByVal Created_by As String = "", _
    Optional ByVal Created As String = "1900-01-01T12:00:00") As Double

        ' Builds nine table, column and quoted-value triplets for one MySysColumnDef row and
        ' inserts it through m_instanz. Every field is written, so omitted text arguments become
        ' empty literals and omitted timestamps the fixed default.
        Dim ParamColumn As New ArrayList
        Dim ParamTable As New ArrayList
        ' Spalte hinzufügen
        Dim c As Double

        ' anfügen in MyC
        ParamTable.Add("MySysColumnDef")
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add(m_strModifiedBy)
        ParamColumn.Add(SqlLiteral(Last_Modified_by))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add(m_strModified)
        ParamColumn.Add(SqlLiteral(Last_Modified))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("Tab_Real")
        ParamColumn.Add(SqlLiteral(Tab_Real))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("Col_Real")
        ParamColumn.Add(SqlLiteral(Col_Real))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("Col_Alias")
        ParamColumn.Add(SqlLiteral(Col_Alias))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("DataType")
        ParamColumn.Add(SqlLiteral(DataType))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add("Constraint")
        ParamColumn.Add(SqlLiteral(Constraint))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add(m_strCreatedBy)
        ParamColumn.Add(SqlLiteral(Created_by))
        ParamColumn.Add("MySysColumnDef")
        ParamColumn.Add(m_strCreated)
        ParamColumn.Add(SqlLiteral(Created))
        ' CreateNewColumnNameForAlias treats a returned 0 as a failed insert.
        c = Me.m_instanz.InsertInto(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn)

        MySysColumnDefInsert = c

    End Function
    ''' <summary>
    ''' Updates MySysColumnDef rows keyed by Col_Real, setting each optional field only when it is
    ''' non-empty. Col_Real itself is written only with UpdateCol_Real, and then with the key value.
    ''' Example: AddColumns passes user, time, data type, constraint and the created fields, giving
    ''' up to six triplets; RenameColumns passes user, time and the new alias, giving three.
    ''' </summary>
    Private Function MySysColumnDefUpdate(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Col_Real As String, Optional ByVal Last_Modified_by As String = "", Optional ByVal Last_Modified As String = "", _
     Optional ByVal Tab_Real As String = "", Optional ByVal UpdateCol_Real As Boolean = False, Optional ByVal Col_Alias As String = "", _
     Optional ByVal DataType As String = "", Optional ByVal Constraint As String = "", Optional ByVal Created_by As String = "", Optional ByVal Created As String = "") As Double

        Dim ParamColumn As New ArrayList
        Dim ParamTable As New ArrayList
        Dim ParamWhere As New ArrayList

        Dim u As Double

        ' anfügen in MyC
        ParamTable.Add("MySysColumnDef")

        If Not Last_Modified_by = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add(m_strModifiedBy)
            ParamColumn.Add(SqlLiteral(Last_Modified_by))
        End If

        If Not Last_Modified = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add(m_strModified)
            ParamColumn.Add(SqlLiteral(Last_Modified))
        End If

        If Not Tab_Real = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("Tab_Real")
            ParamColumn.Add(SqlLiteral(Tab_Real))
        End If

        If Not Col_Alias = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("Col_Alias")
            ParamColumn.Add(SqlLiteral(Col_Alias))
        End If
        If UpdateCol_Real = True Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("Col_Real")
            ParamColumn.Add(SqlLiteral(Col_Real))
        End If
        If Not DataType = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("DataType")
            ParamColumn.Add(SqlLiteral(DataType))
        End If
        If Not Constraint = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add("Constraint")
            ParamColumn.Add(SqlLiteral(Constraint))
        End If
        If Not Created_by = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add(m_strCreatedBy)
            ParamColumn.Add(SqlLiteral(Created_by))
        End If
        If Not Created = "" Then
            ParamColumn.Add("MySysColumnDef")
            ParamColumn.Add(m_strCreated)
            ParamColumn.Add(SqlLiteral(Created.ToString))
        End If

        ParamWhere.Clear()
        ParamWhere.Add("MySysColumnDef")
        ParamWhere.Add("Col_Real")
        ParamWhere.Add("=")
        ' The key is matched on the real column name alone, so every row with that name is updated
        ' whatever its Tab_Real.
        ParamWhere.Add(SqlLiteral(Col_Real))

        u = Me.m_instanz.UpdateWhere(ProviderNr, ProviderSystemname, constr, ParamTable, ParamColumn, ParamWhere)

        MySysColumnDefUpdate = u

    End Function

    ''' <summary>
    ''' Turns a string into a single-quoted SQL literal by doubling each embedded quote, so it's
    ''' becomes 'it''s', and Nothing becomes an empty literal. All values in the set lists and
    ''' conditions built here pass through it, while table and column names go in unquoted.
    ''' </summary>
    Private Function SqlLiteral(ByVal Value As String) As String
        If Value Is Nothing Then Return "''"
        Return "'" + Value.Replace("'", "''") + "'"
    End Function
#End Region

    ''' <summary>
    ''' Returns the shared CDbCom.g_Current_User value. The provider and connection arguments are
    ''' not read, so every caller gets the same user whatever the connection.
    ''' </summary>
    Public Function CurrentUser(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As String
        Dim UserName As String = CDbCom.g_Current_User
        Return UserName
    End Function

    ''' <summary>
    ''' Builds the current UTC time as year-month-dayThour:minute:second, padding each part after
    ''' the year to two digits. For example, month 3, day 7, hour 9, minute 5 and second 0 give
    ''' -03-07T09:05:00 after the year. Stamps taken from it are UTC, not local time.
    ''' </summary>
    Public Function GetCurrentSQLTime() As String
        Dim strDay As String
        Dim strHour As String
        Dim strMinute As String
        Dim strMonth As String
        Dim strSecond As String
        Dim SQLTime As String

        Dim NowUtc As DateTime = DateTime.UtcNow
        Dim strYear As String = NowUtc.Year.ToString
        strMonth = NowUtc.Month.ToString
        strDay = NowUtc.Day.ToString
        strHour = NowUtc.Hour.ToString
        strMinute = NowUtc.Minute.ToString
        strSecond = NowUtc.Second.ToString

        If strMonth.Length < 2 Then strMonth = "0" + strMonth
        If strDay.Length < 2 Then strDay = "0" + strDay
        If strHour.Length < 2 Then strHour = "0" + strHour
        If strMinute.Length < 2 Then strMinute = "0" + strMinute
        If strSecond.Length < 2 Then strSecond = "0" + strSecond

        SQLTime = strYear + "-" + strMonth + "-" + strDay + "T" + strHour + ":" + strMinute + ":" + strSecond
        Return SQLTime
    End Function

    ''' <summary>
    ''' Alias-aware update: tables are converted with mode 1, the set list with mode 3 and any
    ''' conditions with mode 4 before m_instanz.UpdateWhere runs. The set list is the caller's
    ''' triplets plus two stamping triplets per table; one table and one caller triplet give 3 + 6 =
    ''' 9 items. Without Constraints, Nothing is passed on instead of an empty list.
    ''' </summary>
    Public Function UpdateWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tables As ArrayList, ByVal ColumnsValue As ArrayList, Optional ByVal Constraints As ArrayList = Nothing) As Double
        Dim RealTables As New ArrayList
        Dim RealColumnsValue As New ArrayList
        Dim ColumnsValueStandard As New ArrayList
        Dim RealConstraints As New ArrayList

        RealTables = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)

        Dim c As Double
        Dim TableCount As Integer
        Dim ColumnsCount As Integer
        Dim i As Integer
        Dim FullCurrentDate As String
        Dim FullUsername As String = CurrentUser(ProviderNr, ProviderSystemname, constr)
        FullCurrentDate = GetCurrentSQLTime()

        ColumnsCount = ColumnsValue.Count
        ColumnsValueStandard.Clear()
        For i = 0 To ColumnsCount - 1
            ' Copies into a new list as strings, so the stamping below does not extend the
            ' caller's list.
            ColumnsValueStandard.Add(ColumnsValue.Item(i).ToString)
        Next

        ' Standardspalten Last_Modified_by und Last_Modified je Tabelle anfügen
        TableCount = RealTables.Count
        ' The bound is the count of converted tables, but the loop reads the caller's alias names,
        ' because the appended triplets are converted with the rest of the set list afterwards.
        ' This expects the conversion to keep one entry per table.
        For i = 0 To TableCount - 1
            ColumnsValueStandard.Add(Tables.Item(i).ToString)
            ColumnsValueStandard.Add(m_strModifiedBy)
            ' The user name is quoted here because the third slot of each triplet must already be
            ' a literal.
            ColumnsValueStandard.Add(SqlLiteral(FullUsername))
            ColumnsValueStandard.Add(Tables.Item(i).ToString)
            ColumnsValueStandard.Add(m_strModified)
            ColumnsValueStandard.Add(SqlLiteral(FullCurrentDate.ToString))
        Next

        RealColumnsValue = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, ColumnsValueStandard, 3)
        If Not Constraints Is Nothing Then
            RealConstraints = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
            c = m_instanz.UpdateWhere(ProviderNr, ProviderSystemname, constr, RealTables, RealColumnsValue, RealConstraints)
        Else
            c = m_instanz.UpdateWhere(ProviderNr, ProviderSystemname, constr, RealTables, RealColumnsValue, Nothing)
        End If

        Return c
    End Function

    ''' <summary>
    ''' Same stamping and conversion as UpdateWhere, plus the join tables with mode 1 and the join
    ''' columns with mode 2. Only the tables in Table get stamped, not those in TableJoin.
    ''' </summary>
    Public Function UpdateJoin(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, ByVal ColumnsValue As ArrayList, ByVal TableJoin As ArrayList, ByVal ColumnsJoin As ArrayList, Optional ByVal Constraints As ArrayList = Nothing) As Double
        Dim RealTable As New ArrayList
        Dim RealTableJoin As New ArrayList
        Dim RealColumnsValue As New ArrayList
        Dim ColumnsValueStandard As New ArrayList
        Dim RealConstraints As New ArrayList
        Dim RealColumnsJoin As New ArrayList

        RealTable = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Table, 1)
        RealTableJoin = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, TableJoin, 1)

        Dim c As Double
        Dim TableCount As Integer
        Dim ColumnsCount As Integer
        Dim i As Integer
        Dim FullCurrentDate As String
        Dim FullUsername As String = CurrentUser(ProviderNr, ProviderSystemname, constr)
        FullCurrentDate = GetCurrentSQLTime()

        ColumnsCount = ColumnsValue.Count
        ColumnsValueStandard.Clear()
        For i = 0 To ColumnsCount - 1
            ColumnsValueStandard.Add(ColumnsValue.Item(i).ToString)
        Next

        ' Standardspalten Last_Modified_by und Last_Modified je Tabelle anfügen
        TableCount = RealTable.Count
        For i = 0 To TableCount - 1
            ColumnsValueStandard.Add(Table.Item(i).ToString)
            ColumnsValueStandard.Add(m_strModifiedBy)
            ColumnsValueStandard.Add(SqlLiteral(FullUsername))
            ColumnsValueStandard.Add(Table.Item(i).ToString)
            ColumnsValueStandard.Add(m_strModified)
            ColumnsValueStandard.Add(SqlLiteral(FullCurrentDate.ToString))
        Next

        RealColumnsValue = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, ColumnsValueStandard, 3)
        RealColumnsJoin = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, ColumnsJoin, 2)
        If Not Constraints Is Nothing Then
            RealConstraints = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
            c = m_instanz.UpdateJoin(ProviderNr, ProviderSystemname, constr, RealTable, RealColumnsValue, RealTableJoin, RealColumnsJoin, RealConstraints)
        Else
            c = m_instanz.UpdateJoin(ProviderNr, ProviderSystemname, constr, RealTable, RealColumnsValue, RealTableJoin, RealColumnsJoin, Nothing)
        End If

        Return c
    End Function

    ''' <summary>
    ''' Converts the tables with mode 1 and any conditions with mode 4, then deletes through
    ''' m_instanz; no stamping applies. Without Constraints, Nothing is passed on, so the call
    ''' carries no condition list.
    ''' </summary>
    Public Function DeleteWhere(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tables As ArrayList, Optional ByVal Constraints As ArrayList = Nothing) As Double
        Dim RealTables As New ArrayList
        Dim RealColumns As New ArrayList
        Dim RealConstraints As New ArrayList

        RealTables = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, 1)

        Dim c As Double
        If Not Constraints Is Nothing Then
            RealConstraints = m_instanzStr.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, 4)
            c = m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, RealTables, RealConstraints)
        Else
            c = m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, RealTables, Nothing)
        End If

        Return c
    End Function

End Class
