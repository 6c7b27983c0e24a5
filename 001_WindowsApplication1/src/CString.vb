Imports WindowsApplication1
Imports System.IO
Imports System.Text

Namespace Global.ControlLibrary

    ''' <summary>
    ''' How ConvertArraylistAliasToReal reads a list: a list of tables, table/column pairs,
    ''' table/column/value triples, or a row filter (table, column, operator, value groups joined
    ''' by AND/OR).
    ''' </summary>
    Public Enum eTupelType
        call_by_Table = 1
        call_by_Column = 2
        call_by_ColumnValue = 3
        call_by_RowFilter = 4
    End Enum

    ''' <summary>
    ''' String, CSV and text-file helpers, and the builder of the SQL fragments of CDbCom.
    ''' </summary>
    Public Class CString

        ''' <summary>The same members and values as CCadstarCom.eCharacterFormat and CDbCom_L1.eCharacterFormat.</summary>
        Public Enum eCharacterFormat
            ASCII = 0
            ANSI = 1
            UTF8 = 2
            DefaultCharSet = 3
        End Enum

        ''' <summary>What a write does when the file is there: replace it, append to it, or leave it and fail.</summary>
        Public Enum eIfCsvExist
            Replace = 0
            Append = 1
            Escape = 2
        End Enum

#Region "SQL"
        ''' <summary>
        ''' Doubles the apostrophes inside a text. A value that callers already wrapped as a literal
        ''' ('it''s') keeps its enclosing quotes and is not doubled twice.
        ''' </summary>
        Public Function ApostropheReplace(ByVal ColValue As String) As String
            If ColValue Is Nothing Then Return ""
            If ColValue.Length >= 2 AndAlso ColValue.StartsWith("'") AndAlso ColValue.EndsWith("'") Then
                Return "'" & ApostropheReplace(ColValue.Substring(1, ColValue.Length - 2)) & "'"
            End If
            Return ColValue.Replace("''", "'").Replace("'", "''")
        End Function

        ''' <summary>Doubles the closing quote character inside a name, so "a]b" stands in [a]]b].</summary>
        Public Function DbCharReplace(ByVal ProviderNr As Integer, ByVal sCol As String, ByVal CloseChar As String) As String
            If sCol Is Nothing Then Return ""
            Return sCol.Replace(CloseChar, CloseChar & CloseChar)
        End Function

        Private Function Quote(ByVal ProviderNr As Integer, ByVal Name As String, ByVal OpenChar As String, ByVal CloseChar As String) As String
            Name = Name.Trim
            If Name = "*" Then Return Name
            Return OpenChar & DbCharReplace(ProviderNr, Name, CloseChar) & CloseChar
        End Function

        Private Function QuoteColumn(ByVal ProviderNr As Integer, ByVal Table As String, ByVal Column As String, ByVal OpenChar As String, ByVal CloseChar As String) As String
            Return Quote(ProviderNr, Table, OpenChar, CloseChar) & "." & Quote(ProviderNr, Column, OpenChar, CloseChar)
        End Function

        ''' <summary>
        ''' Builds one fragment of an SQL statement from a flat list, by mode:
        ''' 1 tables ([T1],[T2]); 3 WHERE criteria (table, column, operator, value groups, joined by
        ''' AND/OR); 4 select columns (table/column pairs, [T].[C]); 5 SET list (table, column, value:
        ''' [T].[C] = value); 6 column list (table/column pairs, [C]); 8 plain values; 9 column
        ''' declarations (table, column, type, constraint: [C] type constraint); 10 ORDER BY (table,
        ''' column, direction); 12 join criteria (table1, column1, table2, column2:
        ''' [T1].[C1] = [T2].[C2], joined by AND).
        ''' </summary>
        Public Function ArrayList_to_String(ByVal ProviderNr As Integer, ByVal Table As ArrayList, ByVal Mode As Integer, _
                                            ByVal Separator As String, ByVal OpenChar As String, ByVal CloseChar As String) As String
            Dim parts As New List(Of String)
            Dim i As Integer
            If Table Is Nothing Then Return ""
            Dim n As Integer = Table.Count
            Select Case Mode
                Case 1
                    For i = 0 To n - 1
                        parts.Add(Quote(ProviderNr, Table(i).ToString, OpenChar, CloseChar))
                    Next
                Case 3
                    Dim sb As New StringBuilder
                    i = 0
                    Do While i + 3 < n
                        sb.Append(QuoteColumn(ProviderNr, Table(i).ToString, Table(i + 1).ToString, OpenChar, CloseChar))
                        sb.Append(" " & Table(i + 2).ToString.Trim & " " & Table(i + 3).ToString)
                        i += 4
                        If i < n Then
                            sb.Append(" " & Table(i).ToString.Trim & " ")
                            i += 1
                        End If
                    Loop
                    Return sb.ToString
                Case 4, 6
                    For i = 0 To n - 2 Step 2
                        If Mode = 4 Then
                            parts.Add(QuoteColumn(ProviderNr, Table(i).ToString, Table(i + 1).ToString, OpenChar, CloseChar))
                        Else
                            parts.Add(Quote(ProviderNr, Table(i + 1).ToString, OpenChar, CloseChar))
                        End If
                    Next
                Case 5
                    For i = 0 To n - 3 Step 3
                        parts.Add(QuoteColumn(ProviderNr, Table(i).ToString, Table(i + 1).ToString, OpenChar, CloseChar) & " = " & Table(i + 2).ToString)
                    Next
                Case 8
                    For i = 0 To n - 1
                        parts.Add(Table(i).ToString)
                    Next
                Case 9
                    For i = 0 To n - 4 Step 4
                        parts.Add((Quote(ProviderNr, Table(i + 1).ToString, OpenChar, CloseChar) & " " & Table(i + 2).ToString & " " & Table(i + 3).ToString).Trim)
                    Next
                Case 10
                    For i = 0 To n - 3 Step 3
                        parts.Add(QuoteColumn(ProviderNr, Table(i).ToString, Table(i + 1).ToString, OpenChar, CloseChar) & " " & Table(i + 2).ToString.Trim)
                    Next
                Case 12
                    For i = 0 To n - 4 Step 4
                        parts.Add(QuoteColumn(ProviderNr, Table(i).ToString, Table(i + 1).ToString, OpenChar, CloseChar) & " = " & _
                                  QuoteColumn(ProviderNr, Table(i + 2).ToString, Table(i + 3).ToString, OpenChar, CloseChar))
                    Next
                    Return String.Join(" AND ", parts.ToArray)
            End Select
            Return String.Join(Separator, parts.ToArray)
        End Function

        ''' <summary>
        ''' Turns the alias names of a list into the real names kept in MySysTableDef and
        ''' MySysColumnDef. A name with no alias entry (a system table, "*") stays as it is. The
        ''' tuple type says where the names stand: see eTupelType.
        ''' </summary>
        Public Function ConvertArraylistAliasToReal(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                                    ByVal Tables As ArrayList, ByVal TupelType As eTupelType) As ArrayList
            Dim result As New ArrayList
            If Tables Is Nothing Then Return result
            Dim db As New CDbCom_L1
            Dim i As Integer = 0
            Dim n As Integer = Tables.Count
            Dim size As Integer = CInt(TupelType)
            If TupelType = eTupelType.call_by_Table Then size = 1
            If TupelType = eTupelType.call_by_RowFilter Then size = 4
            Do While i < n
                If i + size > n Then
                    result.Add(Tables(i))
                    i += 1
                    Continue Do
                End If
                Dim tableAlias As String = Tables(i).ToString
                Dim tableReal As String = db.GetRealName(ProviderNr, ProviderSystemname, constr, tableAlias)
                result.Add(If(tableReal = "", tableAlias, tableReal))
                If size > 1 Then
                    Dim columnAlias As String = Tables(i + 1).ToString
                    Dim columnReal As String = ""
                    If columnAlias <> "*" Then columnReal = db.GetRealName(ProviderNr, ProviderSystemname, constr, tableAlias, columnAlias)
                    result.Add(If(columnReal = "", columnAlias, columnReal))
                End If
                For k As Integer = 2 To size - 1
                    result.Add(Tables(i + k))
                Next
                i += size
                ' A row filter joins its groups with AND or OR.
                If TupelType = eTupelType.call_by_RowFilter AndAlso i < n Then
                    result.Add(Tables(i))
                    i += 1
                End If
            Loop
            Return result
        End Function
#End Region

#Region "Files"
        Private Function GetEncoding(ByVal CharacterFormat As eCharacterFormat) As Encoding
            Select Case CharacterFormat
                Case eCharacterFormat.ASCII
                    Return Encoding.ASCII
                Case eCharacterFormat.UTF8
                    Return Encoding.UTF8
                Case eCharacterFormat.ANSI
                    Return Encoding.GetEncoding(1252)
                Case Else
                    Return Encoding.Default
            End Select
        End Function

        ''' <summary>Opens a file to write by the rule for an existing file; Nothing where Escape leaves it.</summary>
        Private Function OpenWriter(ByVal FileName As String, ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist) As StreamWriter
            If File.Exists(FileName) AndAlso IfExist = eIfCsvExist.Escape Then Return Nothing
            Return New StreamWriter(FileName, IfExist = eIfCsvExist.Append, GetEncoding(CharacterFormat))
        End Function

        ''' <summary>Splits a full path into its folder (with the closing separator), name and extension (without the dot).</summary>
        Public Sub FileSplit(ByVal FullPath As String, ByRef Path As String, ByRef FileName As String, ByRef Extension As String)
            Dim posSep As Integer = Math.Max(FullPath.LastIndexOf("\"c), FullPath.LastIndexOf("/"c))
            Path = FullPath.Substring(0, posSep + 1)
            Dim name As String = FullPath.Substring(posSep + 1)
            Dim posDot As Integer = name.LastIndexOf("."c)
            If posDot < 0 Then
                FileName = name
                Extension = ""
            Else
                FileName = name.Substring(0, posDot)
                Extension = name.Substring(posDot + 1)
            End If
        End Sub

        Public Function IsInArl(ByVal List As ArrayList, ByVal Value As String, ByVal CaseSensitive As Boolean) As Boolean
            For Each item As Object In List
                If String.Compare(item.ToString, Value, Not CaseSensitive) = 0 Then Return True
            Next
            Return False
        End Function

        Public Function StringToTextFile(ByVal Text As String, ByVal FileName As String, ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist) As Boolean
            Try
                Using sw As StreamWriter = OpenWriter(FileName, CharacterFormat, IfExist)
                    If sw Is Nothing Then Return False
                    sw.Write(Text)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function TextFileToString(ByVal FileName As String, ByVal DetectEncoding As Boolean, ByVal CharacterFormat As eCharacterFormat) As String
            Using sr As New StreamReader(FileName, GetEncoding(CharacterFormat), DetectEncoding)
                Return sr.ReadToEnd
            End Using
        End Function

        ''' <summary>The lines of a text file that hold anything, one entry a line; blank lines carry nothing.</summary>
        Public Function TextFileToArraylist(ByVal FileName As String, ByVal CharacterFormat As eCharacterFormat) As ArrayList
            Return New ArrayList(File.ReadAllLines(FileName, GetEncoding(CharacterFormat)).Where(Function(l) l.Trim <> "").ToArray)
        End Function
#End Region

#Region "CSV"
        ''' <summary>
        ''' Splits a CSV line at the delimiter. A field enclosed in the qualifier may hold the
        ''' delimiter, and a doubled qualifier in it stands for one. NullChar means none.
        ''' Fields before StartIndex are left out.
        ''' </summary>
        Public Function CSVLineToArraylist(ByVal Line As String, ByVal Delimiter As Char, ByVal Qualifier As Char, ByVal StartIndex As Integer) As ArrayList
            Dim fields As New ArrayList
            Dim sb As New StringBuilder
            Dim inQuotes As Boolean = False
            Dim i As Integer = 0
            If Line Is Nothing Then Return fields
            Do While i < Line.Length
                Dim c As Char = Line(i)
                If Qualifier <> ControlChars.NullChar AndAlso c = Qualifier Then
                    If inQuotes AndAlso i + 1 < Line.Length AndAlso Line(i + 1) = Qualifier Then
                        sb.Append(c)
                        i += 1
                    Else
                        inQuotes = Not inQuotes
                    End If
                ElseIf c = Delimiter AndAlso Not inQuotes AndAlso Delimiter <> ControlChars.NullChar Then
                    fields.Add(sb.ToString)
                    sb.Length = 0
                Else
                    sb.Append(c)
                End If
                i += 1
            Loop
            fields.Add(sb.ToString)
            If StartIndex > 0 Then fields.RemoveRange(0, Math.Min(StartIndex, fields.Count))
            Return fields
        End Function

        ''' <summary>Joins the values to a CSV line; a value holding the delimiter, the qualifier or a line break is enclosed.</summary>
        Public Function ArrayListToCsvLine(ByVal Values As ArrayList, ByVal Delimiter As Char, ByVal Qualifier As Char) As String
            Dim parts As New List(Of String)
            For Each v As Object In Values
                parts.Add(CsvField(If(v Is Nothing, "", v.ToString), Delimiter, Qualifier, False))
            Next
            Return String.Join(If(Delimiter = ControlChars.NullChar, "", Delimiter.ToString), parts.ToArray)
        End Function

        Private Function CsvField(ByVal Value As String, ByVal Delimiter As Char, ByVal Qualifier As Char, ByVal Always As Boolean) As String
            If Qualifier = ControlChars.NullChar Then Return Value
            If Always OrElse (Delimiter <> ControlChars.NullChar AndAlso Value.IndexOf(Delimiter) >= 0) OrElse Value.IndexOf(Qualifier) >= 0 _
                OrElse Value.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                Return Qualifier & Value.Replace(Qualifier.ToString, Qualifier & Qualifier) & Qualifier
            End If
            Return Value
        End Function

        Public Function CSVHeaderToArraylist(ByVal FileName As String, ByVal Delimiter As Char, ByVal Qualifier As Char, ByVal CharacterFormat As eCharacterFormat) As ArrayList
            Using sr As New StreamReader(FileName, GetEncoding(CharacterFormat))
                Return CSVLineToArraylist(sr.ReadLine, Delimiter, Qualifier, 0)
            End Using
        End Function

        ''' <summary>All fields of a CSV file, row after row, in one list.</summary>
        Public Function CSVToArraylist(ByVal FileName As String, ByVal Delimiter As Char, ByVal Qualifier As Char, ByVal CharacterFormat As eCharacterFormat) As ArrayList
            Dim result As New ArrayList
            For Each line As String In File.ReadAllLines(FileName, GetEncoding(CharacterFormat))
                If line <> "" Then result.AddRange(CSVLineToArraylist(line, Delimiter, Qualifier, 0))
            Next
            Return result
        End Function

        ''' <summary>Writes a flat list as CSV rows of ColumnCount fields each.</summary>
        Public Function ArrayListToCSV(ByVal Values As ArrayList, ByVal FileName As String, ByVal ColumnCount As Integer, ByVal Delimiter As Char, _
                                       ByVal Qualifier As Char, ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist) As Boolean
            Try
                Using sw As StreamWriter = OpenWriter(FileName, CharacterFormat, IfExist)
                    If sw Is Nothing Then Return False
                    For i As Integer = 0 To Values.Count - 1 Step ColumnCount
                        sw.WriteLine(ArrayListToCsvLine(Values.GetRange(i, Math.Min(ColumnCount, Values.Count - i)), Delimiter, Qualifier))
                    Next
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function WriteCSV(ByVal Table As DataTable, ByVal FileName As String, ByVal WithHeader As Boolean, ByVal Delimiter As Char, _
                                  ByVal Qualifier As Char, ByVal QualifyText As Boolean, ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist) As Boolean
            If Table Is Nothing Then Return False
            Try
                Using sw As StreamWriter = OpenWriter(FileName, CharacterFormat, IfExist)
                    If sw Is Nothing Then Return False
                    Dim sep As String = If(Delimiter = ControlChars.NullChar, "", Delimiter.ToString)
                    Dim fields As New List(Of String)
                    If WithHeader Then
                        For Each col As DataColumn In Table.Columns
                            fields.Add(CsvField(col.ColumnName, Delimiter, Qualifier, QualifyText))
                        Next
                        sw.WriteLine(String.Join(sep, fields.ToArray))
                    End If
                    For Each row As DataRow In Table.Rows
                        fields.Clear()
                        For Each col As DataColumn In Table.Columns
                            fields.Add(CsvField(row(col).ToString, Delimiter, Qualifier, QualifyText AndAlso col.DataType Is GetType(String)))
                        Next
                        sw.WriteLine(String.Join(sep, fields.ToArray))
                    Next
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub DataTableToCSV(ByVal Table As DataTable, ByVal FileName As String, ByVal Delimiter As Char, ByVal Qualifier As Char, _
                                  ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist, ByVal WithHeader As Boolean)
            WriteCSV(Table, FileName, WithHeader, Delimiter, Qualifier, False, CharacterFormat, IfExist)
        End Sub

        ''' <summary>
        ''' Writes the rows of an alias select (tables, columns, where, sort as CDbCom_L1.SelectWhere
        ''' takes them) to a CSV file. With FirstLineIsContent the file gets no header line.
        ''' </summary>
        Public Function DataReaderToCSV(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                        ByVal Tabs As ArrayList, ByVal Cols As ArrayList, ByVal Where As ArrayList, ByVal Sort As ArrayList, _
                                        ByVal FirstLineIsContent As Boolean, ByVal CSV_File As String, Optional ByVal Delimiter As Char = "|"c, _
                                        Optional ByVal Qualifier As Char = """"c, Optional ByVal CharacterFormat As eCharacterFormat = eCharacterFormat.ANSI, _
                                        Optional ByVal IfExist As eIfCsvExist = eIfCsvExist.Replace) As Boolean
            Dim dt As DataTable = New CDbCom_L1().SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)
            Return WriteCSV(dt, CSV_File, Not FirstLineIsContent, Delimiter, Qualifier, False, CharacterFormat, IfExist)
        End Function

        ''' <summary>
        ''' Writes the result of an SQL query to a CSV file. QualifyText encloses every text value in
        ''' the qualifier; WithColumnNames writes the column names as the first line.
        ''' </summary>
        Public Function DataReaderToCSV(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                        ByVal SqlString As String, ByVal QualifyText As Boolean, ByVal CSV_File As String, ByVal Delimiter As Char, _
                                        ByVal Qualifier As Char, ByVal CharacterFormat As eCharacterFormat, ByVal IfExist As eIfCsvExist, _
                                        ByVal WithColumnNames As Boolean) As Boolean
            Dim dt As DataTable = New CDbCom().FillDataTable(ProviderSystemname, constr, SqlString)
            Return WriteCSV(dt, CSV_File, WithColumnNames, Delimiter, Qualifier, QualifyText, CharacterFormat, IfExist)
        End Function

        ''' <summary>
        ''' Copies a text file; in its first line (the header) exclamation points and points become
        ''' underscores, since schema.ini takes no such column names.
        ''' </summary>
        Public Sub NewTextFileWithNoExclamationPointsAndPointsInFirstLine(ByVal SourceFile As String, ByVal DestFile As String, _
                                                                          ByVal SourceFormat As eCharacterFormat, ByVal DestFormat As eCharacterFormat)
            Using sr As New StreamReader(SourceFile, GetEncoding(SourceFormat))
                Using sw As New StreamWriter(DestFile, False, GetEncoding(DestFormat))
                    Dim line As String = sr.ReadLine
                    If line IsNot Nothing Then sw.WriteLine(line.Replace("!", "_").Replace(".", "_"))
                    line = sr.ReadLine
                    Do While line IsNot Nothing
                        sw.WriteLine(line)
                        line = sr.ReadLine
                    Loop
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Splits a CSV file into files of at most 65,000 data lines each (FILE_1.csv, FILE_2.csv
        ''' ...) beside it; each part gets the header line.
        ''' </summary>
        Public Sub CSVSplit(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal MyFile As String, ByVal Delimiter As Char, _
                            ByVal Qualifier As Char, ByVal CharacterFormat As eCharacterFormat)
            Const MaxLines As Integer = 65000
            Dim sPath As String = "", sFile As String = "", sExt As String = ""
            FileSplit(MyFile, sPath, sFile, sExt)
            Dim enc As Encoding = GetEncoding(CharacterFormat)
            Using sr As New StreamReader(MyFile, enc)
                Dim header As String = sr.ReadLine
                Dim part As Integer = 0
                Dim line As String = sr.ReadLine
                Do While line IsNot Nothing
                    part += 1
                    Using sw As New StreamWriter(sPath & sFile & "_" & part & "." & sExt, False, enc)
                        sw.WriteLine(header)
                        Dim count As Integer = 0
                        Do While line IsNot Nothing AndAlso count < MaxLines
                            sw.WriteLine(line)
                            count += 1
                            line = sr.ReadLine
                        Loop
                    End Using
                Loop
            End Using
        End Sub
#End Region

#Region "DataTable"
        ''' <summary>
        ''' In the rows whose column MatchRule(0) holds MatchRule(1), sets each (column, value) pair
        ''' of Variables whose column the table has. True when a row changed.
        ''' </summary>
        Public Function DataTableUpdate(ByVal Table As DataTable, ByVal MatchRule As ArrayList, ByVal Variables As ArrayList, _
                                        ByVal CaseSensitive As Boolean, ByVal PartialMatch As Boolean) As Boolean
            Dim changed As Boolean = False
            Dim column As String = MatchRule(0).ToString
            Dim oldValue As String = MatchRule(1).ToString
            If Not Table.Columns.Contains(column) Then Return False
            For Each row As DataRow In Table.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim value As String = row(column).ToString
                Dim hit As Boolean
                If PartialMatch Then
                    hit = value.IndexOf(oldValue, If(CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)) >= 0
                Else
                    hit = String.Compare(value, oldValue, Not CaseSensitive) = 0
                End If
                If hit Then
                    For i As Integer = 0 To Variables.Count - 2 Step 2
                        If Table.Columns.Contains(Variables(i).ToString) Then row(Variables(i).ToString) = Variables(i + 1)
                    Next
                    changed = True
                End If
            Next
            Return changed
        End Function

        ''' <summary>DataTableUpdate on the table TableName of an XML file, written back when a row changed.</summary>
        Public Function UpdateXmlDataTableFile(ByVal FileName As String, ByVal TableName As String, ByVal MatchRule As ArrayList, ByVal Variables As ArrayList, _
                                               ByVal CaseSensitive As Boolean, ByVal PartialMatch As Boolean) As Boolean
            Try
                Dim ds As New DataSet
                ds.ReadXml(FileName, XmlReadMode.ReadSchema)
                If Not ds.Tables.Contains(TableName) Then Return False
                If Not DataTableUpdate(ds.Tables(TableName), MatchRule, Variables, CaseSensitive, PartialMatch) Then Return False
                ds.Tables(TableName).WriteXml(FileName, XmlWriteMode.WriteSchema)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
