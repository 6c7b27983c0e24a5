Partial Public Class CCadstarCom

    ''' <summary>The rows WritePartsCSVLine has made, by file, until they are written at the end (Flush).</summary>
    Private m_dicPartsCSV As New Dictionary(Of String, System.Text.StringBuilder)

#Region "Reading library lines"

    ''' <summary>
    ''' Splits a library line at its brackets: the text before the first "(" (Before), the text
    ''' inside the brackets (After), or both. "RES (R0805)" gives "RES" and "R0805".
    ''' </summary>
    Public Function BracketsValue(ByVal Text As String, ByVal Action As eAction) As ArrayList
        Dim strBefore As String = Text.Trim
        Dim strAfter As String = ""
        Dim posOpen As Integer = Text.IndexOf("("c)
        If posOpen >= 0 Then
            strBefore = Text.Substring(0, posOpen).Trim
            Dim posClose As Integer = Text.LastIndexOf(")"c)
            If posClose < posOpen Then posClose = Text.Length
            strAfter = Text.Substring(posOpen + 1, posClose - posOpen - 1).Trim
        End If
        Return BeforeAfter(strBefore, strAfter, Action)
    End Function

    ''' <summary>Splits a library line at its first blank: "*VAL 10K" gives "*VAL" and "10K"; TrimValues trims both.</summary>
    Public Function SpaceValue(ByVal Text As String, ByVal Action As eAction, ByVal TrimValues As Boolean) As ArrayList
        Dim strBefore As String = Text
        Dim strAfter As String = ""
        Dim posSpace As Integer = Text.IndexOf(" "c)
        If posSpace >= 0 Then
            strBefore = Text.Substring(0, posSpace)
            strAfter = Text.Substring(posSpace + 1)
        End If
        If TrimValues Then
            strBefore = strBefore.Trim
            strAfter = strAfter.Trim
        End If
        Return BeforeAfter(strBefore, strAfter, Action)
    End Function

    Private Function BeforeAfter(ByVal Before As String, ByVal After As String, ByVal Action As eAction) As ArrayList
        Dim result As New ArrayList
        If Action <> eAction.After Then result.Add(Before)
        If Action <> eAction.Before Then result.Add(After)
        Return result
    End Function

    ''' <summary>
    ''' The node name of a line of the library tree: "+N1 Resistors" gives "Resistors", a part
    ''' line "  RES_0805" gives "RES_0805"; enclosing quotes are dropped.
    ''' </summary>
    Public Function ExtractRootValue(ByVal ExternalFileLine As String) As String
        Dim strValue As String = ExternalFileLine.Trim
        If strValue.StartsWith("+") Then
            Dim posSpace As Integer = strValue.IndexOf(" "c)
            strValue = If(posSpace < 0, "", strValue.Substring(posSpace + 1).Trim)
        End If
        Return strValue.Trim(""""c, "'"c)
    End Function

    ''' <summary>
    ''' True for a pin line of a part: every word a pin number, with or without its position after
    ''' a point ("1.A 2.B", "22.e23").
    ''' </summary>
    Public Function IsPinnumPos(ByVal ExternalFileLine As String) As Boolean
        Dim words() As String = ExternalFileLine.TrimEnd("&"c).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length = 0 Then Return False
        For Each word As String In words
            If Not System.Text.RegularExpressions.Regex.IsMatch(word, "^\d+(\.\S*)?$") Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Scans a library file for the names LibToCsv makes columns of: the old attributes ("*VAL",
    ''' but the symbol lines *SYM, *INT, *EXT), the new attributes ("$Name(...)", "%", "~", "@",
    ''' without their marker) and the signal names ("/").
    ''' </summary>
    Public Sub ExtractAttributeNames(ByVal LibPath As String, ByVal LibName As String, ByVal OldAttributes As ArrayList, _
                                     ByVal NewAttributes As ArrayList, ByVal Signames As ArrayList)
        OldAttributes.Clear()
        NewAttributes.Clear()
        Signames.Clear()
        If Not LibPath.EndsWith("\") Then LibPath &= "\"
        If Not System.IO.File.Exists(LibPath & LibName) Then Exit Sub
        Dim blnParts As Boolean = False
        Dim blnComponentLine As Boolean = False
        For Each line As String In New CString().TextFileToArraylist(LibPath & LibName, CString.eCharacterFormat.ANSI)
            If line.StartsWith(".") Then
                blnParts = True
                blnComponentLine = Not line.ToUpper.StartsWith(".END")
                Continue For
            End If
            If Not blnParts OrElse line.StartsWith("#") OrElse line.Trim = "" Then Continue For
            Dim strName As String = ""
            Dim target As ArrayList = Nothing
            If "$%~@".IndexOf(line.Substring(0, 1)) >= 0 Then
                strName = BracketsValue(line, eAction.Before).Item(0).ToString
                strName = strName.Substring(If(strName.IndexOf("!") = 1, 2, 1))
                target = NewAttributes
            ElseIf blnComponentLine Then
                ' The line after a part line names its component.
            ElseIf line.StartsWith("*") Then
                strName = SpaceValue(line, eAction.Before, True).Item(0).ToString
                If strName.ToUpper <> m_strColSym AndAlso strName.ToUpper <> m_strColInt AndAlso strName.ToUpper <> m_strColExt Then target = OldAttributes
            ElseIf line.StartsWith("/") Then
                strName = SpaceValue(line, eAction.Before, True).Item(0).ToString
                target = Signames
            End If
            blnComponentLine = False
            If target IsNot Nothing AndAlso strName <> "" AndAlso Not target.Contains(strName) Then target.Add(strName)
        Next
    End Sub

    ''' <summary>
    ''' Adds the rows of Cells, (column, value) pairs, to the CSV file FileName of Folder; a row
    ''' ends where a column comes again. The values stand in the order of the columns of Header,
    ''' so the first call of a file, with the columns as values, makes its header line. The rows
    ''' are kept until a call with Flush writes them all (";" and '"', ANSI).
    ''' </summary>
    Private Sub WritePartsCSVLine(ByVal Folder As String, ByVal FileName As String, ByVal Header As ArrayList, ByVal Cells As ArrayList, _
                                  ByVal TableType As eTableType, ByVal Flush As Boolean)
        Dim cs As New CString
        If FileName <> "" Then
            Dim strFile As String = Folder & FileName
            If Not m_dicPartsCSV.ContainsKey(strFile) Then m_dicPartsCSV(strFile) = New System.Text.StringBuilder
            Dim row As New Dictionary(Of String, String)
            For i As Integer = 0 To Cells.Count - 2 Step 2
                Dim strColumn As String = Cells(i).ToString
                If row.ContainsKey(strColumn) Then
                    m_dicPartsCSV(strFile).AppendLine(PartsCSVRow(Header, row))
                    row.Clear()
                End If
                row(strColumn) = If(Cells(i + 1) Is Nothing, "", Cells(i + 1).ToString)
            Next
            If row.Count > 0 Then m_dicPartsCSV(strFile).AppendLine(PartsCSVRow(Header, row))
        End If
        If Flush Then
            For Each entry As KeyValuePair(Of String, System.Text.StringBuilder) In m_dicPartsCSV
                cs.StringToTextFile(entry.Value.ToString, entry.Key, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Append)
            Next
            m_dicPartsCSV.Clear()
        End If
    End Sub

    Private Function PartsCSVRow(ByVal Header As ArrayList, ByVal Row As Dictionary(Of String, String)) As String
        Dim values As New ArrayList
        For Each col As Object In Header
            values.Add(If(Row.ContainsKey(col.ToString), Row(col.ToString), ""))
        Next
        Return New CString().ArrayListToCsvLine(values, ";"c, """"c)
    End Function

#End Region

#Region "Tables"

    Private Sub CreateTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As String, _
                            ByVal ParamArray Columns() As String)
        Dim db As New CDbCom_L1
        Dim tables As New ArrayList(New String() {Table})
        If db.TableExist(ProviderNr, ProviderSystemname, constr, tables) Then Exit Sub
        db.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, tables, False)
        Dim decl As New ArrayList
        For Each col As String In Columns
            Dim parts() As String = col.Split("|"c)
            decl.Add(Table)
            decl.Add(parts(0))
            decl.Add(If(parts.Length > 1, parts(1), "varchar(1024)"))
            decl.Add(If(parts.Length > 2, parts(2), "Default ''"))
        Next
        db.AddColumns(ProviderNr, ProviderSystemname, constr, tables, decl)
    End Sub

    ''' <summary>Creates the library table Lib_Infos and the parts tables where they are missing; the attribute columns come with the import.</summary>
    Public Sub CreateCadstarPartsTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String)
        Dim keys() As String = {m_strColSubIndex & "|int|Default 0", m_strColPartName, m_strFKColFile_Infos}
        ' The rows of a part in the other tables point to it by FK_Parts, which the import copies from Parts
        ' where it is still NULL.
        Dim partKeys() As String = keys.Concat({m_strColFK & "|varchar(1024)|"}).ToArray
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabFile_Infos, m_strColFileType, m_strColPathAlias, m_strColLibName, m_strColPath, _
                    m_strColActive, m_strColPathOrderNr & "|int|Default 0", m_strColLastImportName, m_strColLastImportDate, m_strColLastExportName, _
                    m_strColLastExportDate, m_strColLastChangeName, m_strColLastChangeDate, m_strColFileCreatedName, m_strColFileCreatedDate, _
                    m_strColFileChangedName, m_strColFileChangedDate)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts, keys(0), keys(1), keys(2), m_strColPartNumber, m_strColDescription, _
                    m_strColComponent, m_strColAlterComponent, m_strColVersionControl)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Stern, partKeys)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_SternSym, partKeys.Concat({m_strColSym, m_strColExt, m_strColInt}).ToArray)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Att, partKeys)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Att_Props, partKeys)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Con, partKeys.Concat({m_strColConValue}).ToArray)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Map, partKeys.Concat({m_strColSymbole, m_strColAlterSymbole, m_strColPinnumPos}).ToArray)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_strTabParts_Root, keys(0), keys(2), m_strColRootValue, m_strColRootNode, keys(1))
    End Sub

    ''' <summary>Creates the symbol-picture tables of the PCB components, the schematic symbols and the documentation symbols.</summary>
    Public Sub CreateCadstarPicTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String)
        Dim rest() As String = {m_strColConValue & "|NVARCHAR(MAX)|", m_strColFileName, m_strColPath, m_strColPathAlias, m_strColLibName}
        CreateTable(ProviderNr, ProviderSystemname, constr, m_PcbCompTable, New String() {m_strColComponent, m_strColAlterComponent}.Concat(rest).ToArray)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_ScmSymTable, New String() {m_strColSymbole, m_strColAlterSymbole}.Concat(rest).ToArray)
        CreateTable(ProviderNr, ProviderSystemname, constr, m_DocSymTable, New String() {m_strColDocSym, m_strColAlterDocSym}.Concat(rest).ToArray)
    End Sub

    ''' <summary>The columns a part can be searched and shown by, as (table, column) pairs: the parts table, the mapping and the attribute tables.</summary>
    Public Function GetAllCadstarPartProperties(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As ArrayList
        Dim result As New ArrayList
        Dim db As New CDbCom_L1
        Dim keys() As String = {m_strColSubIndex, m_strColPartName, m_strFKColFile_Infos, m_strColFK}
        For Each col As String In New String() {m_strColPartName, m_strColPartNumber, m_strColDescription, m_strColComponent, m_strColAlterComponent, m_strColVersionControl}
            result.Add(m_strTabParts)
            result.Add(col)
        Next
        For Each col As String In New String() {m_strColSymbole, m_strColAlterSymbole}
            result.Add(m_strTabParts_Map)
            result.Add(col)
        Next
        For Each table As String In New String() {m_strTabParts_Att, m_strTabParts_Stern}
            For Each col As String In db.GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {table}), False, False)
                If Array.IndexOf(keys, col) >= 0 Then Continue For
                result.Add(table)
                result.Add(col)
            Next
        Next
        Return result
    End Function

#End Region

#Region "Libraries"

    Private Function LibInfosWhere(ByVal FileType As String, ByVal PathAlias As String, ByVal LibName As String) As ArrayList
        Return New ArrayList(New String() {m_strTabFile_Infos, m_strColFileType, "=", SqlLiteral(FileType), "AND", _
                                           m_strTabFile_Infos, m_strColLibName, "=", SqlLiteral(LibName), "AND", _
                                           m_strTabFile_Infos, m_strColPathAlias, "=", SqlLiteral(PathAlias)})
    End Function

    ''' <summary>
    ''' One value of a library's Lib_Infos row (its ID, path or order number, as Selection asks);
    ''' "" where there is no row. Without an alias the path picks the row.
    ''' </summary>
    Public Function GetPathInfos(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal FileType As String, _
                                 ByVal PathAlias As String, ByVal LibName As String, ByVal Path As String, ByVal Selection As ePathInfoSelection) As String
        Dim where As ArrayList = LibInfosWhere(FileType, PathAlias, LibName)
        If PathAlias = "" Then where.AddRange(New String() {"AND", m_strTabFile_Infos, m_strColPath, "=", SqlLiteral(Path)})
        Dim col As String = m_strID
        If Selection = ePathInfoSelection.Path Then col = m_strColPath
        If Selection = ePathInfoSelection.OrderNr Then col = m_strColPathOrderNr
        Dim dt As DataTable = New CDbCom_L1().SelectWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {m_strTabFile_Infos}), _
                                                          New ArrayList(New String() {m_strTabFile_Infos, col}), where, Nothing, Nothing)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return ""
        Return dt.Rows(0)(0).ToString.Trim
    End Function

    Private Function StampPathInfos(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Where As ArrayList, _
                                    ByVal NameColumn As String, ByVal DateColumn As String) As Boolean
        Dim db As New CDbCom_L1
        Dim cols As New ArrayList(New String() {m_strTabFile_Infos, NameColumn, SqlLiteral(CDbCom.g_Current_User), _
                                                m_strTabFile_Infos, DateColumn, SqlLiteral(db.GetCurrentSQLTime)})
        Return db.UpdateWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {m_strTabFile_Infos}), cols, Where) <> 0
    End Function

    ''' <summary>Notes who imported the library, and when.</summary>
    Public Function SetPathInfosImport(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal FileType As String, _
                                       ByVal PathAlias As String, ByVal LibName As String, ByVal Path As String) As Boolean
        Dim where As ArrayList = LibInfosWhere(FileType, PathAlias, LibName)
        If PathAlias = "" Then where.AddRange(New String() {"AND", m_strTabFile_Infos, m_strColPath, "=", SqlLiteral(Path)})
        Return StampPathInfos(ProviderNr, ProviderSystemname, constr, where, m_strColLastImportName, m_strColLastImportDate)
    End Function

    ''' <summary>Notes who exported the library, and when.</summary>
    Public Function SetPathInfosExport(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal FileType As String, _
                                       ByVal PathAlias As String, ByVal LibName As String) As Boolean
        Return StampPathInfos(ProviderNr, ProviderSystemname, constr, LibInfosWhere(FileType, PathAlias, LibName), m_strColLastExportName, m_strColLastExportDate)
    End Function

    ''' <summary>Removes the libraries of a file type that carry the order number OrderNr: their rows in every parts table, and their Lib_Infos rows.</summary>
    Public Sub DeleteOldParts(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal FileType As String, ByVal OrderNr As Integer)
        Dim db As New CDbCom_L1
        Dim libTable As New ArrayList(New String() {m_strTabFile_Infos})
        Dim where As New ArrayList(New String() {m_strTabFile_Infos, m_strColFileType, "=", SqlLiteral(FileType), "AND", _
                                                 m_strTabFile_Infos, m_strColPathOrderNr, "=", OrderNr.ToString})
        Dim dt As DataTable = db.SelectWhere(ProviderNr, ProviderSystemname, constr, libTable, New ArrayList(New String() {m_strTabFile_Infos, m_strID}), where, Nothing, Nothing)
        If dt Is Nothing Then Exit Sub
        For Each row As DataRow In dt.Rows
            For Each table As String In New String() {m_strTabParts, m_strTabParts_Att, m_strTabParts_Att_Props, m_strTabParts_Con, m_strTabParts_Map, _
                                                      m_strTabParts_Root, m_strTabParts_Stern, m_strTabParts_SternSym}
                db.DeleteWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {table}), _
                               New ArrayList(New String() {table, m_strFKColFile_Infos, "=", SqlLiteral(row(0).ToString)}))
            Next
        Next
        db.DeleteWhere(ProviderNr, ProviderSystemname, constr, libTable, where)
    End Sub

    ''' <summary>
    ''' Writes the library tree as a navigation CSV (ID;ParentID;Name;Action): each library, under
    ''' it the folders of its tree ("+" lines), under them their parts.
    ''' </summary>
    Public Sub BuildCadstarTreeCSV(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Folder As String, ByVal FileName As String)
        Dim db As New CDbCom_L1
        Dim cs As New CString
        Dim lines As New ArrayList(New String() {"ID;ParentID;Name;Action"})
        Dim addNode = Function(parentID As Integer, name As String) As Integer
                          lines.Add(cs.ArrayListToCsvLine(New ArrayList(New Object() {lines.Count, parentID, name, ""}), ";"c, """"c))
                          Return lines.Count - 1
                      End Function
        Dim libs As DataTable = db.SelectWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {m_strTabFile_Infos}), _
                                               New ArrayList(New String() {m_strTabFile_Infos, m_strID, m_strTabFile_Infos, m_strColLibName}), _
                                               New ArrayList(New String() {m_strTabFile_Infos, m_strColFileType, "=", SqlLiteral("Cadstar")}), _
                                               New ArrayList(New String() {m_strTabFile_Infos, m_strColLibName, "ASC"}), Nothing)
        If libs IsNot Nothing Then
            For Each libRow As DataRow In libs.Rows
                Dim strLibName As String = libRow(m_strColLibName).ToString.Trim
                Dim libID As Integer = addNode(0, strLibName)
                Dim nodes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
                nodes(strLibName) = libID
                Dim rootRows As DataTable = db.SelectWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {m_strTabParts_Root}), _
                    New ArrayList(New String() {m_strTabParts_Root, m_strColRootNode, m_strTabParts_Root, m_strColPartName}), _
                    New ArrayList(New String() {m_strTabParts_Root, m_strFKColFile_Infos, "=", SqlLiteral(libRow(m_strID).ToString)}), _
                    New ArrayList(New String() {m_strTabParts_Root, m_strColSubIndex, "ASC"}), Nothing)
                If rootRows Is Nothing Then Continue For
                For Each row As DataRow In rootRows.Rows
                    Dim strNode As String = row(m_strColRootNode).ToString.Trim
                    Dim strName As String = row(m_strColPartName).ToString.Trim
                    If strName = "" OrElse nodes.ContainsKey(strName) Then Continue For
                    Dim parentID As Integer = If(nodes.ContainsKey(strNode), nodes(strNode), libID)
                    Dim id As Integer = addNode(parentID, strName)
                    If Not strName.StartsWith(".") Then nodes(strName) = id
                Next
            Next
        End If
        If Not Folder.EndsWith("\") Then Folder &= "\"
        cs.StringToTextFile(String.Join(vbCrLf, CType(lines.ToArray(GetType(String)), String())) & vbCrLf, Folder & FileName, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
    End Sub

#End Region

End Class
