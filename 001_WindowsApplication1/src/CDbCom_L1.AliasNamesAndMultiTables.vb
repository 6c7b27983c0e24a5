Partial Class CDbCom_L1

#Region "Alias names"

    ''' <summary>The rows of one system table (MySysTableDef or MySysColumnDef), with Nothing as an empty table.</summary>
    Private Function SysTableRows(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SysTable As String, _
                                  Optional ByVal Constraints As ArrayList = Nothing) As DataRowCollection
        Dim dt As DataTable = m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {SysTable}), _
                                                    New ArrayList(New String() {SysTable, "*"}), Constraints, Nothing, Nothing)
        If dt Is Nothing Then dt = New DataTable
        Return dt.Rows
    End Function

    ''' <summary>
    ''' The column aliases of the table Table(0), in the order they were added; without the five
    ''' standard columns unless InclStandardCols, sorted by name where Sorted.
    ''' </summary>
    Public Function GetAllColumnAliasFromTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal Table As ArrayList, ByVal InclStandardCols As Boolean, ByVal Sorted As Boolean) As ArrayList
        Dim result As New ArrayList
        Dim strTableReal As String = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, Table(0).ToString.Trim)
        If strTableReal = "" Then Return result
        Dim where As New ArrayList(New String() {"MySysColumnDef", "Tab_Real", "=", SqlLiteral(strTableReal)})
        Dim standard() As String = {m_strID, m_strCreatedBy, m_strCreated, m_strModifiedBy, m_strModified}
        For Each row As DataRow In SysTableRows(ProviderNr, ProviderSystemname, constr, "MySysColumnDef", where)
            Dim strAlias As String = row("Col_Alias").ToString.Trim
            If Not InclStandardCols AndAlso Array.IndexOf(standard, strAlias) >= 0 Then Continue For
            If Not result.Contains(strAlias) Then result.Add(strAlias)
        Next
        If Sorted Then result.Sort()
        Return result
    End Function

    ''' <summary>The alias names of the tables of the database (MySysTableDef), sorted.</summary>
    Public Function GetTablesFromCurrentDB(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As ArrayList
        Dim result As New ArrayList
        For Each row As DataRow In SysTableRows(ProviderNr, ProviderSystemname, constr, "MySysTableDef")
            Dim strAlias As String = row("Tab_Alias").ToString.Trim
            If strAlias <> "" AndAlso Not result.Contains(strAlias) Then result.Add(strAlias)
        Next
        result.Sort()
        Return result
    End Function

#End Region

#Region "Multi-tables"

    ''' <summary>
    ''' The parts of a multi-table: the table with the alias MultiTable, then the tables whose alias
    ''' is the multi-table prefix followed by that alias, in alias order; real names where RealNames.
    ''' </summary>
    Public Function GetTablesOfMultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                          ByVal MultiTable As String, ByVal RealNames As Boolean) As ArrayList
        Dim parts As New SortedList(Of String, String)
        For Each row As DataRow In SysTableRows(ProviderNr, ProviderSystemname, constr, "MySysTableDef")
            Dim strAlias As String = row("Tab_Alias").ToString.Trim
            If String.Compare(strAlias, MultiTable.Trim, True) = 0 Then
                parts(" ") = If(RealNames, row("Tab_Real").ToString.Trim, strAlias)
            ElseIf strAlias.StartsWith(m_strMultiTablePrefix & MultiTable.Trim, StringComparison.OrdinalIgnoreCase) Then
                parts(strAlias) = If(RealNames, row("Tab_Real").ToString.Trim, strAlias)
            End If
        Next
        Return New ArrayList(parts.Values.ToList)
    End Function

    ''' <summary>The part of a multi-table that holds the column, and the column's real name there; Nothing where no part has it.</summary>
    Private Function FindColumnInMultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                            ByVal MultiTable As String, ByVal ColumnAlias As String) As String()
        For Each strTableReal As String In GetTablesOfMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable, True)
            Dim strColumnReal As String = GetColumnNameFromAlias(ProviderNr, ProviderSystemname, constr, strTableReal, ColumnAlias.Trim)
            If strColumnReal <> "" Then Return New String() {strTableReal, strColumnReal}
        Next
        Return Nothing
    End Function

    ''' <summary>The column of a multi-table: its real name (or the alias, where not RealNames) as item 0; empty where no part has it.</summary>
    Public Function GetColumnInMultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                          ByVal MultiTable As String, ByVal ColumnAlias As String, ByVal RealNames As Boolean) As ArrayList
        Dim found() As String = FindColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable, ColumnAlias)
        If found Is Nothing Then Return New ArrayList
        Return New ArrayList(New String() {If(RealNames, found(1), ColumnAlias.Trim)})
    End Function

    ''' <summary>The part of a multi-table that holds the column: its real name as item 0; empty where no part has it.</summary>
    Public Function GetTableOfColumnInMultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                 ByVal MultiTable As String, ByVal ColumnAlias As String, ByVal RealNames As Boolean) As ArrayList
        Dim found() As String = FindColumnInMultiTable(ProviderNr, ProviderSystemname, constr, MultiTable, ColumnAlias)
        If found Is Nothing Then Return New ArrayList
        Return New ArrayList(New String() {found(0)})
    End Function

    ''' <summary>
    ''' The multi-table counterpart of TableUpdateFromSourceTable: adds the source's new columns
    ''' (and removes the destination's old ones where RemoveOldColumns), then inserts the new rows.
    ''' </summary>
    Public Function TableUpdateFromSourceTable_MultiTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                          ByVal SourceTable As ArrayList, ByVal DestTable As ArrayList, ByVal IndexColumns As ArrayList, _
                                                          Optional ByVal ExceptionColumns As ArrayList = Nothing, Optional ByVal Constraints As ArrayList = Nothing, _
                                                          Optional ByVal RemoveOldColumns As Boolean = False) As Double
        RemoveOldAddNewColumnsFromDestTable_MultiTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, ExceptionColumns, _
                                                       If(RemoveOldColumns, eAction.Both, eAction.AddNew))
        Return InsertNewRowsFromSourceTable_MultiTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, IndexColumns, ExceptionColumns, Constraints, False)
    End Function

#End Region

#Region "CSV import and table update"

    ''' <summary>
    ''' CSVFileImport after a check of the file: no value may be longer than MaxFieldLength, and
    ''' where no standard column type is given the columns get varchar(MaxFieldLength) (up to
    ''' 8000 characters; longer ones the provider's default). False where the check fails.
    ''' </summary>
    Public Function CheckedCSVFileImport(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                         ByVal Path As ArrayList, ByVal FileName As ArrayList, ByVal NewTable As ArrayList, _
                                         ByVal Delimiter As Char, ByVal Qualifier As Char, ByVal StandardColumnDec As ArrayList, _
                                         ByVal Columndeclarations As ArrayList, ByVal CountryFormat As eCharacterFormat, _
                                         ByVal MaxFieldLength As Integer, ByVal HeaderWithoutExclamationPointAndPoints As Boolean) As Boolean
        Dim strFolder As String = Path(0).ToString
        If Not strFolder.EndsWith("\") Then strFolder &= "\"
        Dim strFile As String = strFolder & FileName(0).ToString
        Dim cs As New CString
        Try
            For Each value As Object In cs.CSVToArraylist(strFile, Delimiter, Qualifier, CountryFormat)
                If value.ToString.Length > MaxFieldLength Then
                    MessageBox.Show("A value in '" & strFile & "' is longer than " & MaxFieldLength & " characters.", g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
        If StandardColumnDec Is Nothing AndAlso MaxFieldLength <= 8000 Then
            StandardColumnDec = New ArrayList(New String() {"varchar(" & MaxFieldLength & ")", ""})
        End If
        Return CSVFileImport(ProviderNr, ProviderSystemname, constr, Path, FileName, NewTable, Delimiter, Qualifier, StandardColumnDec, _
                             Columndeclarations, False, CountryFormat, HeaderWithoutExclamationPointAndPoints)
    End Function

    ''' <summary>
    ''' Sets the columns that source and destination share (but the key columns, the standard
    ''' columns and ExceptionColumns) in the destination rows from the source rows with the same
    ''' key values.
    ''' </summary>
    Private Function UpdateRowsFromSourceTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal SourceTable As ArrayList, ByVal DestTable As ArrayList, ByVal IndexColumns As ArrayList, _
                                               Optional ByVal ExceptionColumns As ArrayList = Nothing, Optional ByVal Constraints As ArrayList = Nothing, _
                                               Optional ByVal RemoveOldColumns As Boolean = False) As Double
        Dim srcAls As String = SourceTable(0).ToString.Trim
        Dim destAls As String = DestTable(0).ToString.Trim
        Dim srcTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, srcAls)
        Dim destTblName As String = GetRealName(ProviderNr, ProviderSystemname, constr, destAls)
        Dim keys As New ArrayList
        For i As Integer = 0 To IndexColumns.Count - 1 Step 2
            keys.Add(IndexColumns(i + 1).ToString.Trim)
        Next
        Dim destCols As ArrayList = GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, DestTable, False, False)
        Dim setList As New List(Of String)
        For Each colAls As String In GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, SourceTable, False, False)
            If keys.Contains(colAls) OrElse Not destCols.Contains(colAls) Then Continue For
            If ExceptionColumns IsNot Nothing AndAlso ExceptionColumns.Contains(colAls) Then Continue For
            setList.Add("[" & destTblName & "].[" & GetRealName(ProviderNr, ProviderSystemname, constr, destAls, colAls) & "] = [" & _
                        srcTblName & "].[" & GetRealName(ProviderNr, ProviderSystemname, constr, srcAls, colAls) & "]")
        Next
        If setList.Count = 0 OrElse keys.Count = 0 Then Return 0
        Dim joinList As New List(Of String)
        For Each keyAls As String In keys
            joinList.Add("[" & srcTblName & "].[" & GetRealName(ProviderNr, ProviderSystemname, constr, srcAls, keyAls) & "] = [" & _
                         destTblName & "].[" & GetRealName(ProviderNr, ProviderSystemname, constr, destAls, keyAls) & "]")
        Next
        Dim strSql As String = "UPDATE [" & destTblName & "] SET " & String.Join(", ", setList.ToArray) & _
                               " FROM [" & destTblName & "] INNER JOIN [" & srcTblName & "] ON " & String.Join(" AND ", joinList.ToArray)
        Return MyOwnDirectCommand_SQL(ProviderSystemname, constr, strSql)
    End Function

#End Region

End Class
