' Writes one library's parts data, chosen by LibID, from a group of database tables into one text
' file, and records library path entries in the file-info table. The file modes imply a call
' order. PartsHeader_Write creates or replaces the file with '#' lines. PartsRoot_Export then
' appends the root rows, and PartsTables_Export appends one block per part and a closing .END
' line. PartsTables_Export loads the part table and six child tables once, each sorted by foreign
' key, and AddPartEntriesToCSVString turns each part's run of child rows into text lines.
' IsAdminColumn decides which bookkeeping columns stay out of the output, and QuoteSqlLiteral
' quotes every string placed in the query lists.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Text
Imports IO = System.IO
Imports VB = Microsoft.VisualBasic
Partial Public Class CCadstarCom


    ''' <summary>
    ''' Creates the output file with four ASCII lines: the "# FORMAT 32" marker, then the
    ''' application name, the current user and the database server's current time, each on a line
    ''' starting with '#'. Because it replaces an existing file, it must run before the exports that
    ''' append to the same path. Only DestPath and DestMyFile are read, and the result of
    ''' StringToTextFile is returned.
    ''' </summary>
    Public Function PartsHeader_Write(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal LibID As String, ByVal DestPath As String, ByVal DestMyFile As String) As Boolean
        'Es wird nur Init CSv_File erzeugt. Die Daten wie root, erster Knoten, Bezeichnung =Header, muss jedes mal wieder per Hand geschrieben werden.
        Dim Tabs As New System.Collections.ArrayList
        Dim Cols As New System.Collections.ArrayList
        Dim Where As New System.Collections.ArrayList
        Dim Sort As New System.Collections.ArrayList
        Dim booRet As Boolean
        Dim myCStr As New CString
        Dim mySQLCom As New CDbCom_L1
        ' Adds a trailing backslash so that "C:\out" and "C:\out\" both give "C:\out\" followed by
        ' DestMyFile.
        If DestPath.EndsWith("\") = False Then DestPath += "\"
        Dim CSV_File As String = DestPath & DestMyFile

        booRet = myCStr.StringToTextFile("# FORMAT 32" & vbNewLine & "# Created by " & CMyApp.g_MyApplicationName & vbNewLine & "# User: " & CDbCom.g_Current_User & vbNewLine & "# Date: " & mySQLCom.GetCurrentSQLTime & vbNewLine, CSV_File, CString.eCharacterFormat.ASCII, CString.eIfCsvExist.Replace)
        Return booRet
    End Function
    ''' <summary>
    ''' Export der eigendlichen CAdStar-Parts Daten
    ''' </summary>
    ''' <param name="ProviderNr"></param>
    ''' <param name="ProviderSystemname"></param>
    ''' <param name="constr"></param>
    ''' <param name="LibID"></param>
    ''' <param name="DestPath"></param>
    ''' <param name="DestMyFile"></param>
    ''' <returns></returns>
    ''' <remarks>Exportiert die Header-Parts-Tabelle in eine csv-Datei
    ''' Dabei ist Seperator|, StringDelimiter-Zeichen " und Erste Zeile enthält den Inhalt
    ''' Eigenliches Header-Tabellen werden als Tabellen-Kommentare relisiert.
    ''' </remarks>
    Public Function PartsRoot_Export(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal LibID As String, ByVal DestPath As String, ByVal DestMyFile As String, Optional ByVal WithoutHeader As Boolean = False) As Boolean

        ' Query lists for DataReaderToCSV. Tabs names the table and Cols holds table/column pairs.
        ' Where is a flat sequence of table, column, operator and value, joined by "AND". Sort
        ' holds table, column and direction triples.
        Dim Tabs As New System.Collections.ArrayList
        Dim Cols As New System.Collections.ArrayList
        Dim Where As New System.Collections.ArrayList
        Dim Sort As New System.Collections.ArrayList

        Dim myCStr As New CString
        Dim BooRet As Boolean
        Dim CSV_File As String
        If Not DestPath.EndsWith("\") Then DestPath += "\"
        CSV_File = DestPath & DestMyFile
        'übergebene Libraray in die where clause mit aufnehmen
        Tabs.Add(m_strTabParts_Root)
        Cols.Add(m_strTabParts_Root)
        Cols.Add(m_strColRootValue)
        Where.Add(m_strTabParts_Root)
        Where.Add(m_strFKColFile_Infos)
        Where.Add("=")
        ' Keeps only root rows whose file-info foreign key equals LibID; QuoteSqlLiteral doubles
        ' any quote inside LibID so the literal stays closed.
        Where.Add(QuoteSqlLiteral(LibID))
        ' With WithoutHeader, root values starting with '#' are dropped. PartsHeader_Write begins
        ' its lines with the same '#' prefix, so a caller that has just written a fresh header
        ' gets no second set of '#' lines.
        If WithoutHeader = True Then
            Where.Add("AND")
            Where.Add(m_strTabParts_Root)
            Where.Add(m_strColRootValue)
            Where.Add(" NOT LIKE ")
            Where.Add("'#%'")
        End If
        ' Sorting by SubIndex writes the root rows in their stored order.
        Sort.Add(m_strTabParts_Root)
        Sort.Add(m_strColSubIndex)
        Sort.Add("ASC")
        ' Append mode keeps any lines already in the file, such as those from PartsHeader_Write;
        ' the text is written as ANSI.
        BooRet = myCStr.DataReaderToCSV(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort, True, CSV_File, , , CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Append)

        Return BooRet
    End Function

    ''' <summary>
    ''' Returns True only when every part block and the .END line were written without an exception.
    ''' A caught exception is shown in a message box and leaves the result False. Parts written
    ''' before the failure stay in the file.
    ''' </summary>
    Public Function PartsTables_Export(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal LibID As String, ByVal DestPath As String, ByVal DestMyFile As String) As Boolean
        Dim Tabs As New System.Collections.ArrayList
        Dim Cols As New System.Collections.ArrayList
        Dim Where As New System.Collections.ArrayList
        Dim Sort As New System.Collections.ArrayList
        Dim myCSTR As New CString
        Dim mySQLCom As New CDbCom_L1
        Dim dtParts As New DataTable
        Dim dtAtt As New DataTable
        Dim dtProps As New DataTable
        Dim dtStern As New DataTable
        Dim dtSternSym As New DataTable
        Dim dtMap As New DataTable
        Dim dtCon As New DataTable
        Dim intColCount As Integer
        Dim intRowCount As Integer
        Dim i As Integer
        Dim AttIndex As Integer
        Dim SternIndex As Integer
        Dim SternSymIndex As Integer
        Dim ConIndex As Integer
        Dim MapIndex As Integer
        Dim MaxSubIndex As Integer
        Dim strMustHaveSubIndex As Integer
        Dim strMomSubIndex As Integer
        Dim dro As DataRow
        Dim dro_MyProp As DataRow
        Dim strText As String
        Dim strBez As String
        Dim strValue As String
        Dim strBeschreibung As String
        Dim strPartNumber As String
        Dim strVarivanten As String
        Dim strAlterVariante As String
        Dim strVersion As String
        Dim strRet As String = ""
        Dim IO_File As IO.FileInfo
        Dim strMom As String
        Dim strMom2 As String
        Dim strValue_MyProp As String
        Dim strSymbol As String
        Dim strPinnumPos As String
        Dim strToAppend As String
        Dim intSQLSuccessValue As Integer
        Dim TextEncoding As Encoding
        Dim CSV_Format As CCadstarCom.eCharacterFormat
        Dim from_CSV_Format As CCadstarCom.eCharacterFormat
        Dim strMyID As String
        Dim PartsPartNumber As String
        Dim intRetVal As Integer
        Dim BooRet As Boolean

        If DestPath.EndsWith("\") = False Then DestPath += "\"

        strMom = DestPath & DestMyFile
        IO_File = New IO.FileInfo(strMom)

        'Entsprechende Fremdsprachen CodeSeite holen.

        'Leider kann man bei CADSTAR .LIB dateien nur StandardSprachen laden. .NET gibt aber Unicode standard aus!
        CSV_Format = eCharacterFormat.ANSI
        ' CSV_Format is set to ANSI just above, so this Select always takes code page 1252; the
        ' other branches matter only if that assignment changes.
        Select Case CSV_Format
            Case CCadstarCom.eCharacterFormat.ASCII
                TextEncoding = Encoding.ASCII
            Case CCadstarCom.eCharacterFormat.ANSI
                TextEncoding = Encoding.GetEncoding(1252)
            Case CCadstarCom.eCharacterFormat.UTF8
                TextEncoding = Encoding.UTF8
            Case Else
                TextEncoding = Encoding.GetEncoding(1252)
        End Select

        ' The writer opens in append mode so the header and root lines stay in front. It is closed
        ' after the Try block whether or not an exception was caught, but an exception from this
        ' constructor leaves the method before the Try.
        Dim objIO As New IO.StreamWriter(strMom, True, TextEncoding)

        Try

            'ermittle MaxSubIndex
            Tabs.Clear()
            Tabs.Add(m_strTabParts_Root)
            Cols.Clear()
            Cols.Add(m_strTabParts_Root)
            Cols.Add(m_strColSubIndex)
            ' Takes MAX of SubIndex over the whole root table, without the LibID filter. A
            ' non-numeric result breaks into an attached debugger and falls back to 0.
            strMom = mySQLCom.GetAggregateValue(ProviderNr, ProviderSystemname, constr, Tabs, Cols, CDbCom_L1.eAggregateType.Max)
            If IsNumeric(strMom) Then
                MaxSubIndex = CInt(strMom)
            Else
                If Debugger.IsAttached Then Debugger.Break() 'Das dürfte nicht passieren
                MaxSubIndex = 0
            End If

            'Alle Spalten holen!
            Tabs.Clear()
            ' Loads all part columns for the library, sorted by SubIndex and then ID, so parts
            ' appear in stored order and rows with equal SubIndex keep a fixed order.
            Tabs.Add(m_strTabParts)
            Cols.Clear()
            Cols.Add(m_strTabParts)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts)
            Sort.Add(m_strID)
            Sort.Add("ASC")
            dtParts = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)

            ' Each child table is loaded once, filtered by the same LibID and sorted by its FK
            ' column and then SubIndex. The FK sort puts all rows of one part next to each other,
            ' and AddPartEntriesToCSVString relies on this when it stops at the end of the first
            ' matching run.
            Tabs.Clear()
            Tabs.Add(m_strTabParts_Att)
            Cols.Clear()
            Cols.Add(m_strTabParts_Att)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_Att)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_Att)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_Att)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtAtt = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)

            ' This sort must match the Att sort above, because AddPartEntriesToCSVString reads the
            ' props row at the same index as the att row; both tables need the same rows in the
            ' same order.
            Tabs.Clear()
            Tabs.Add(m_strTabParts_Att_Props)
            Cols.Clear()
            Cols.Add(m_strTabParts_Att_Props)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_Att_Props)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_Att_Props)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_Att_Props)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtProps = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)

            Tabs.Clear()
            Tabs.Add(m_strTabParts_Stern)
            Cols.Clear()
            Cols.Add(m_strTabParts_Stern)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_Stern)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_Stern)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_Stern)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtStern = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)

            Tabs.Clear()
            Tabs.Add(m_strTabParts_SternSym)
            Cols.Clear()
            Cols.Add(m_strTabParts_SternSym)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_SternSym)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_SternSym)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_SternSym)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtSternSym = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)

            Tabs.Clear()
            Tabs.Add(m_strTabParts_Map)
            Cols.Clear()
            Cols.Add(m_strTabParts_Map)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_Map)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_Map)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_Map)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtMap = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)


            Tabs.Clear()
            Tabs.Add(m_strTabParts_Con)
            Cols.Clear()
            Cols.Add(m_strTabParts_Con)
            Cols.Add("*")
            Where.Clear()
            Where.Add(m_strTabParts_Con)
            Where.Add(m_strFKColFile_Infos)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibID))
            Sort.Clear()
            Sort.Add(m_strTabParts_Con)
            Sort.Add(m_strColFK)
            Sort.Add("ASC")
            Sort.Add(m_strTabParts_Con)
            Sort.Add(m_strColSubIndex)
            Sort.Add("ASC")
            dtCon = mySQLCom.SelectWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where, Sort)



            'bestimmte Array-Indexes/Zähler auf ihre Startwerte setzen
            intColCount = dtParts.Columns.Count

            ' These counters are passed ByRef and receive a position after each part's run. The
            ' scan in AddPartEntriesToCSVString always begins at row 0, so these values do not
            ' change which rows are found.
            AttIndex = 0
            SternIndex = 0
            MapIndex = 0
            ConIndex = 0
            SternSymIndex = 0

            ' Builds and writes one text block per part row, in the part table's sort order.
            For Each dro In dtParts.Rows
                strMyID = dro(m_strID).ToString
                strBez = ""
                strPartNumber = ""
                strBeschreibung = ""
                strVarivanten = ""
                strAlterVariante = ""
                strVersion = ""
                ' Each block starts with a line break. The previous block already ends with one,
                ' so parts are separated by an empty line.
                strRet = VB.vbNewLine
                For i = 0 To intColCount - 1
                    strMom = dro(i).ToString.Trim
                    strMom2 = dtParts.Columns(i).ColumnName.Trim
                    ' Skips empty values and admin columns, then maps the remaining columns by
                    ' name into the six header fields. A non-empty value in any other column is
                    ' not written and breaks into an attached debugger.
                    If strMom <> "" And strMom <> Nothing And IsAdminColumn(strMom2) = False Then
                        Select Case strMom2
                            Case m_strColPartName
                                strBez = strMom
                            Case m_strColPartNumber
                                strPartNumber = strMom
                            Case m_strColDescription
                                strBeschreibung = strMom
                            Case m_strColComponent
                                strVarivanten = strMom
                            Case m_strColAlterComponent
                                strAlterVariante = strMom
                            Case m_strColVersionControl
                                strVersion = strMom
                            Case Else
                                If Debugger.IsAttached Then Debugger.Break() 'Hier sollte man nie hinkommen!
                        End Select
                    End If
                Next
                ' Worked example: name "R10", part number "4711", version "2" and description
                ' "Res" give "R10 (4711) :2 ;Res". Without part number and version the line is
                ' "R10 ;Res". The " ;" separator is written even when the description is empty.
                If strPartNumber = "" Then
                    strText = strBez & ""
                Else
                    strText = strBez & " (" & strPartNumber & ")"
                End If
                If strVersion = "" Then
                    strText = strText & " ;" & strBeschreibung
                Else
                    strText = strText & " :" & strVersion & " ;" & strBeschreibung
                End If
                ' A second line holds the component, followed by the alternative component in
                ' parentheses. Both are written only when the component itself is set.
                If strVarivanten <> "" Then
                    If strAlterVariante = "" Then
                        strText = strText & vbNewLine & strVarivanten & ""
                    Else
                        strText = strText & vbNewLine & strVarivanten & " (" & strAlterVariante & ")"
                    End If
                End If

                strRet = strRet & strText & VB.vbNewLine
                'Für diesen CSv-.dat Satz müssen noch die FK-Satz mit aufgenommen werden. 

                strRet = strRet & AddPartEntriesToCSVString(dtSternSym, strMyID, eTableType.PartsSternSym, SternSymIndex)
                strRet = strRet & AddPartEntriesToCSVString(dtStern, strMyID, eTableType.PartsStern, SternIndex)

                strRet = strRet & AddPartEntriesToCSVString(dtAtt, strMyID, eTableType.PartsAtt, AttIndex, dtProps)
                strRet = strRet & AddPartEntriesToCSVString(dtMap, strMyID, eTableType.PartsMap, MapIndex)
                strRet = strRet & AddPartEntriesToCSVString(dtCon, strMyID, eTableType.PartsCon, ConIndex)


                ' Each block is written as soon as it is built, so an exception part way through
                ' leaves the earlier parts in the file.
                objIO.Write(strRet)
            Next
            ' The .END terminator follows the last part. It is written only when no exception
            ' occurred, so an interrupted export has no .END line.
            strRet = VB.vbNewLine & ".END"
            objIO.Write(strRet)
            BooRet = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally

        End Try

        objIO.Close()
        Return BooRet
    End Function
    ''' <summary>
    ''' Scans dt from row 0 and compares each row's FK case-insensitively with SearchedID. It
    ''' formats every row in the first contiguous run of matches and stops at the first non-matching
    ''' row after that run. The line format depends on TableTyp. Returns "" for an empty table or
    ''' when nothing matches. For PartsAtt, dtAttProps must be passed.
    ''' </summary>
    Private Function AddPartEntriesToCSVString(ByVal dt As DataTable, ByVal SearchedID As String, ByVal TableTyp As eTableType, ByRef StartIndex As Integer, Optional ByVal dtAttProps As DataTable = Nothing) As String

        Dim FoundPart As Boolean
        Dim IDfound As Boolean


        Dim Maxi As Integer
        Dim i As Integer
        Dim Col As Integer
        Dim RowIndex As Integer
        Dim drMom As DataRow
        Dim drMom_Props As DataRow
        Dim strMom As String
        Dim strMom1 As String
        Dim strMom2 As String
        Dim strMom3 As String
        Dim strMom4 As String
        Dim strRet As String = ""

        'spezifische Params
        Dim strPinNumPos As String = ""
        Dim strMapSymbol As String = ""
        Dim strMapAlter As String = ""


        FoundPart = False
        IDfound = False

        ' RowIndex holds the row count, not a position; i is the position.
        RowIndex = dt.Rows.Count
        Maxi = dt.Columns.Count
        i = 0

        If RowIndex > 0 Then

            ' Worked example: with FK values A, B, B, C and SearchedID B, row 0 is skipped with
            ' i=1. Rows 1 and 2 are formatted with i ending at 3. Row 3 then sets FoundPart and
            ' ends the loop with i=3.
            Do
                drMom = dt.Rows(i)
                strMom = drMom(m_strColFK).ToString '(das Attribut ist einem Part zugeleitet)
                If SearchedID.ToUpper = strMom.ToUpper Then
                    IDfound = True
                    If TableTyp = eTableType.PartsSternSym Then
                        ' A SternSym row whose *INT, *SYM and *EXT are all blank writes a bare
                        ' "*SYM " line and skips its columns. The table must have these three
                        ' columns, or the DataRow indexer throws.
                        If drMom("*INT").ToString.Trim = "" And drMom("*SYM").ToString.Trim = "" And drMom("*EXT").ToString.Trim = "" Then
                            strRet = strRet & "*SYM " & vbNewLine
                            GoTo NextRow
                        End If
                    End If


                    ' Every column is written except empty values, admin columns and the part-name
                    ' column.
                    For Col = 0 To Maxi - 1
                        strMom1 = drMom(Col).ToString.Trim
                        strMom2 = dt.Columns(Col).ColumnName.Trim
                        If strMom1 <> "" And strMom1 <> Nothing And IsAdminColumn(strMom2) = False And strMom2 <> m_strColPartName Then
                            Select Case TableTyp
                                Case eTableType.PartsAtt

                                    ' Reads the props row at the same index i as the att row,
                                    ' taking the value from the column with the same name.
                                    drMom_Props = dtAttProps.Rows(i)
                                    strMom3 = drMom_Props(strMom2).ToString
                                    If strMom1 = "" Then
                                        strRet = strRet & strMom3 & strMom2 & vbNewLine
                                    Else
                                        ' The props value is prefixed to the column name. For
                                        ' example, props cell "X", column "Tol" and value "5%"
                                        ' give "XTol (5%)".
                                        strRet = strRet & strMom3 & strMom2 & " (" & strMom1 & ")" & vbNewLine
                                    End If


                                Case eTableType.PartsSternSym
                                    ' Each non-empty SternSym value goes on a line of its own,
                                    ' with no column name.
                                    strRet = strRet & strMom1 & vbNewLine

                                Case eTableType.PartsMap
                                    Select Case strMom2
                                        ' Map values are only collected here; the three fields are
                                        ' emitted together at NextRow after all columns of the row
                                        ' are seen.
                                        Case m_strColPinnumPos
                                            strPinNumPos = strMom1
                                        Case m_strColSymbole
                                            strMapSymbol = strMom1
                                        Case m_strColAlterSymbole
                                            strMapAlter = strMom1
                                    End Select
                                Case eTableType.PartsCon
                                    ' A Con row keeps the whole signal line ("/GND 1") as its
                                    ' value, which is written back as it is.
                                    strRet = strRet & strMom1 & vbNewLine
                                Case eTableType.PartsStern
                                    ' Stern rows write "column value", one line per non-empty
                                    ' column.
                                    strRet = strRet & strMom2 & " " & strMom1 & vbNewLine
                            End Select
                        End If
                    Next

' Reached after the column loop and by the blank-SternSym jump. For Map, symbol "S1", alternative
' "A" and pin text "1 2" give "S1 (A)" followed by a line "1 2". The fields are then reset so the
' next row does not inherit them.
NextRow:
                    If TableTyp = eTableType.PartsMap Then
                        If strMapAlter = "" Then
                            strRet = strRet & strMapSymbol & vbNewLine & strPinNumPos & vbNewLine
                        Else
                            strRet = strRet & strMapSymbol & " (" & strMapAlter & ")" & vbNewLine & strPinNumPos & vbNewLine
                        End If
                        strPinNumPos = ""
                        strMapSymbol = ""
                        strMapAlter = ""
                    End If
                    i = i + 1
                Else
                    'Das erste gefundene Part ist schon behandelt worden !
                    If IDfound Then
                        ' The first non-matching row after a matched run ends the scan; later rows
                        ' with the same FK would not be reached.
                        FoundPart = True
                    Else
                        ' Rows before the first match are only skipped.
                        i = i + 1
                    End If
                End If
            Loop Until FoundPart = True Or RowIndex <= i
        Else
            'nichts gefunden, nichts tun!!!
        End If

        ' StartIndex receives the first row after the run only when that row is not the last one.
        ' With 5 rows and a run at rows 1 and 2, i is 3 and StartIndex becomes 3. A run that
        ' reaches the end, or no match at all, leaves i at 4 or more and StartIndex unchanged.
        If RowIndex - 1 <= i Then
            'letzten Index merken!
            StartIndex = StartIndex
        Else
            StartIndex = i

        End If
        AddPartEntriesToCSVString = strRet
    End Function

    'Mit dieser Schleife werden alle Datensätze abgearbeitet, dabei kommt es zu keinem Stop wenn es mehrer Parts mit der gleichen ID gibt.
    Private Function AddPartEntriesToCSVString_alledurchlaufen(ByVal dt As DataTable, ByVal SearchedID As String, ByVal TableTyp As eTableType) As String
        ' Compares the FK case-sensitively for every row and writes "column value" for each kept
        ' column. strRet is never initialised, so the result is Nothing when no row matches; &
        ' treats Nothing as an empty string when appending.
        Dim Maxi As Integer = dt.Columns.Count
        Dim Col As Integer
        Dim dro As DataRow
        Dim strMom1 As String
        Dim strMom2 As String
        Dim strRet As String

        For Each dro In dt.Rows
            If SearchedID = dro(m_strColFK).ToString Then

                For Col = 0 To Maxi - 1

                    strMom1 = dro(Col).ToString.Trim
                    strMom2 = dt.Columns(Col).ColumnName.Trim
                    If strMom1 <> "" And strMom1 <> Nothing And IsAdminColumn(strMom2) = False And strMom2 <> m_strColPartName Then
                        strRet = strRet & strMom2 & " " & strMom1 & vbNewLine
                    End If
                Next

            End If

        Next

        Return strRet
    End Function

    'Für die Tabellen-Kopfdaten müssen auch die Spalten-namen erscheinen. Genau wie es CADSTAR erwartet.
    'Überschriften von anderen Datensätzen müssen unterdrückt werden.
    Public Function IsAdminColumn(ByVal column As String) As Boolean
        ' The empty Case branches fall out of the Select to Return True, so the listed names count
        ' as admin columns and every other name returns False. The export functions use this to
        ' leave bookkeeping columns out of the text.
        Select Case column
            Case m_strID
            Case m_strTabFile_Infos
            Case m_strColSubIndex
            Case m_strColPathOrderNr
            Case m_strColPath
            Case m_strColActive
            Case m_strFKColFile_Infos
            Case m_strColFK
            Case m_strCreatedBy
            Case m_strCreated
            Case m_strModifiedBy
            Case m_strModified
            Case m_strMultiTablePrefix

            Case Else
                Return False
        End Select
        Return True
    End Function


    ''' <summary>
    ''' 3Fn schreibt Eintäge in die SDFiles
    ''' </summary>
    ''' <param name="ProviderNr"></param>
    ''' <param name="ProviderSystemname"></param>
    ''' <param name="constr"></param>
    ''' <param name="FileType"></param>
    ''' <param name="PathAlias"></param>
    ''' <param name="LibName"></param>
    ''' <param name="Path"></param>
    ''' <param name="Active"></param>
    ''' <returns></returns>
    ''' <remarks>Erstellt/Verändert den Eintrag für SDFiles bezogen auf genau einen Name</remarks>
    Public Function SetPathInfos(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal FileType As String, ByVal PathAlias As String, ByVal LibName As String, ByVal Path As String, ByVal Active As Boolean, ByVal OrderNr As Integer) As Boolean
        ' Inserts a file-info row when GetPathInfos finds no PathID for these values, or otherwise
        ' updates path, active flag and order number. Returns True when InsertInto or UpdateWhere
        ' returns any nonzero value, and False on 0.
        Dim Cols As System.Collections.ArrayList
        Dim Tabs As System.Collections.ArrayList
        Dim Where As System.Collections.ArrayList
        Dim RetApiVal As Double
        Dim mySQLCom As New CDbCom_L1
        Dim strMom2 As String
        Dim intActiveValue As Integer
        Dim Booret As Boolean
        Cols = New System.Collections.ArrayList
        Tabs = New System.Collections.ArrayList
        Where = New System.Collections.ArrayList
        'Bestimmen, ob es die Libraries gibt.
        'wenn Library in der Datenbank vorhanden, dann Update So angelegt der Default so belassen.

        If Active = True Then intActiveValue = 1 Else intActiveValue = 0
        'ist die angeforderte Library
        strMom2 = GetPathInfos(ProviderNr, ProviderSystemname, constr, FileType, PathAlias, LibName, Path, ePathInfoSelection.PathID)


        ' An empty PathID from GetPathInfos means no matching entry exists yet.
        If strMom2 = "" Then
            'Not exists, Neuanlage
            Tabs.Add(m_strTabFile_Infos)


            ' Cols here holds table, column and value triples. String values pass through
            ' QuoteSqlLiteral.
            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColFileType)
            Cols.Add(QuoteSqlLiteral(FileType))

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColPathAlias)
            Cols.Add(QuoteSqlLiteral(PathAlias))

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColLibName)
            Cols.Add(QuoteSqlLiteral(LibName))

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColPath)
            Cols.Add(QuoteSqlLiteral(Path))

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColActive)
            ' Active is stored as the quoted text '1' or '0'; OrderNr goes in as an unquoted
            ' number.
            Cols.Add("'" & intActiveValue & "'")

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColPathOrderNr)
            Cols.Add("" & OrderNr & "")

            RetApiVal = mySQLCom.InsertInto(ProviderNr, ProviderSystemname, constr, Tabs, Cols)

        Else
            'exists, update (aktueller Path)
            Tabs.Add(m_strTabFile_Infos)

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColPath)
            Cols.Add(QuoteSqlLiteral(Path))

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColActive)
            Cols.Add("'" & intActiveValue & "'")

            Cols.Add(m_strTabFile_Infos)
            Cols.Add(m_strColPathOrderNr)
            Cols.Add("" & OrderNr & "")

            'wenn nur ein aktueller Path vorhanden ist, dann reicht der Pfad ansonsten muss sowohl auf Name als auch auf Path abgefragt werden 
            Where.Add(m_strTabFile_Infos)
            ' The update matches on LibName and PathAlias. Path is added to the filter only when
            ' PathAlias is empty, so entries without an alias are told apart by their path. Every
            ' row that matches is updated.
            Where.Add(m_strColLibName)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(LibName))
            Where.Add("AND")
            Where.Add(m_strTabFile_Infos)
            Where.Add(m_strColPathAlias)
            Where.Add("=")
            Where.Add(QuoteSqlLiteral(PathAlias))
            If PathAlias = "" Then
                Where.Add("AND")
                Where.Add(m_strTabFile_Infos)
                Where.Add(m_strColPath)
                Where.Add("=")
                Where.Add(QuoteSqlLiteral(Path))
            End If
            RetApiVal = mySQLCom.UpdateWhere(ProviderNr, ProviderSystemname, constr, Tabs, Cols, Where)

        End If


        If Not RetApiVal = 0 Then Booret = True Else Booret = False

        Return Booret

    End Function

    ''' <summary>
    ''' Wraps the value in single quotes and doubles any quote inside it, so "a'b" becomes "'a''b'".
    ''' Nothing gives "''", the same literal as an empty string.
    ''' </summary>
    Private Shared Function QuoteSqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return "''"
        Return "'" & value.Replace("'", "''") & "'"
    End Function

End Class
