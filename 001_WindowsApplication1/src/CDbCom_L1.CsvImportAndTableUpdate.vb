Imports System.data
Imports system.Data.SqlClient
Imports System.Data.OleDb

Partial Class CDbCom_L1


#Region "Global"
#End Region


#Region "Import CSV file in Table"

    ''' <summary>
    ''' Returns False on any failure and drops the target table only if this call created it. Column
    ''' types come from StandardColumnDec, the provider default or Columndeclarations.
    ''' </summary>
    Public Function CSVFileImport(ByVal ProviderNr As Integer, _
                                   ByVal ProviderSystemname As String, _
                                   ByVal constr As String, _
                                   ByVal Path As ArrayList, _
                                   ByVal FileName As ArrayList, _
                                   ByVal NewTable As ArrayList, _
                                   ByVal Delimiter As Char, _
                                   ByVal Qualifier As Char, _
                                   Optional ByVal StandardColumnDec As ArrayList = Nothing, _
                                   Optional ByVal Columndeclarations As ArrayList = Nothing, _
                                   Optional ByVal TakeColNamesFromDec As Boolean = False, _
                                   Optional ByVal CountryFormat As eCharacterFormat = eCharacterFormat.ANSI, _
                                   Optional ByVal HeaderWithoutExclamationPointAndPoints As Boolean = False) As Boolean

        'Imports a CSV file from the filesystem to a table
        'Upgrades a CSV file with a Schema.ini for a standardization
        'Loades all columns with a mapping in a datatable
        'Creates a table in the db
        'Adds columns to the table 
        'Imports the data with schema.ini with bulkCopy from Filesystem into DB


        'STD-Columns !import_file, !import_date and !import_time automatic in Table

        'StandardColumnDec: optional with content if the standard columns are not the same with the standard definitions from the function
        ' =-> Example: myString.addColumn("!import_date", getDatatype("date", ProviderNr), "")
        'Columndeclarations: optional with content "column" when there are special or more the standard columns or with content
        'TakeColNamesFromDec = when true:  The partner info is begin in Columndeclarations and NOT in the File 
        'eCharacterFormat: determine if the csv-file in "ANSI", "Unicode" or "Default" is


        'Columndeclarations: is with a defined special format (Arraylist)
        ' Example: USA: <column(dec)> <datatype(string)> <delimiter> <textstellenanzahl(int)> <hinweis(string)> <delimiter> <nachkommastellen(int)>
        ' ColName And Datatype are ever needed and nchar And decimals optional


        Dim i As Integer, j As Integer, count As Integer
        Dim x As Integer, y As Integer, nCountColHeader As Integer
        Dim y2 As Integer, ColList As ArrayList = New ArrayList
        Dim TableList As ArrayList = New ArrayList
        Dim NewColList As ArrayList = New ArrayList
        Dim OldColList As ArrayList = New ArrayList

        Dim HelpArrList As ArrayList = New ArrayList
        Dim dblWert As Double = 0
        Dim Result As Boolean = True
        Dim blnErrorStart As Boolean = False
        Dim ReportTime As New CTimeSpan

        'ReportTime
        ReportTime.Filename = "Report_CSVFileImport.csv"
        ReportTime.Path = CMyApp.g_TempFolder
        ReportTime.StartTimer()
        ' These lines run outside the Try, so an empty NewTable or FileName list throws to the
        ' caller instead of returning False.
        ReportTime.WriteReportLine("Start. TableName: " & NewTable(0).ToString & " Filename:" & FileName(0).ToString)

        Dim NewName As String, TableWithoutSuffix As String, Suffix As String, strFolder As String
        Dim HeaderName As String, strTable As String, strNewFileName As String
        Dim strImportDateTime As String, strImportFileText As String
        Dim Ordner As String, Table2WithoutSuffix As String
        Dim blnRetval As Boolean


        Try
            If Not StandardColumnDec Is Nothing Then
                'StandardColumns are in parameter "StandardColumnDec"
                x = StandardColumnDec.Count
                HelpArrList.Clear()
                For y = 0 To x - 1
                    HelpArrList.Add(StandardColumnDec(y).ToString)
                Next
            End If

            ' The second entry is read later as the fourth AddColumns value, so a one-entry list
            ' is padded with "".
            If HelpArrList.Count = 1 Then
                HelpArrList.Add("")
            End If

            If StandardColumnDec Is Nothing Then
                'standard columns are not in the parameter "StandardColumnDec"
                HelpArrList = New ArrayList
                ' Only providers 2 and 5 get a default type here. The "" added below is the fourth
                ' AddColumns value.
                Select Case ProviderNr
                    Case 2 'Access
                        HelpArrList.Add("varchar(1024)")
                    Case 5 'SQL-Server
                        HelpArrList.Add("NVARCHAR(MAX)")
                End Select
                HelpArrList.Add("")
            End If


            'Split Path and File
            NewName = FileName(0).ToString
            strFolder = Path(0).ToString
            ' A name starting with "\" loses its first two characters, e.g. "\\data.csv" becomes
            ' "data.csv".
            If strFolder.EndsWith("\") = False Then strFolder += "\"
            If NewName.StartsWith("\") = True Then
                NewName = NewName.Substring(2)
            End If

            strNewFileName = strFolder + NewName

            'Get the ColumnName from file in ArrayList!
            Dim myString As New CString
            ColList = myString.CSVHeaderToArraylist(strNewFileName, Delimiter, Qualifier, CountryFormat)

            ' Every column loop below runs over this count, so the file header decides how many
            ' columns are created and mapped.
            nCountColHeader = ColList.Count 'Number of columns in return list


            'Find the new table only when table does not exist
            strTable = NewTable(0).ToString

            TableList.Add(strTable)
            'Create the Table if not exists
            dblWert = CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableList, False)
            If dblWert = 0 Then
                Result = False   '"CreateDefaultTable(...)" FALSE --> There is already a table with this name
                ' blnErrorStart is still False at this point, so func_Error keeps the table that
                ' already existed under this name. The flag is only set after CreateDefaultTable
                ' succeeded.
                GoTo func_Error
            Else
                ReportTime.WriteReportLine("After Create Table")
                'Columns are easy cause the scheme is: "Import_Date,Datetime", "Import_Time,Datetime", "Import_File,Varchar(1024)"

                'Add the 3 new standard columns to the current new table
                'Add "!import_date,datetime"
                'Add "!import_time,datetime"
                'Add "!import_file,varchar(1024)"

                blnErrorStart = True

                ' Without declarations, every header column gets the same type and fourth value
                ' from HelpArrList.
                If Columndeclarations Is Nothing Then
                    'The special Date are not declared
                    strImportDateTime = HelpArrList(0).ToString
                    strImportFileText = HelpArrList(1).ToString
                    For y = 0 To nCountColHeader - 1
                        'Import Date/DateTime --> TableName, Import_Date, Datetime
                        NewColList.Clear()
                        NewColList.Add(strTable)
                        NewColList.Add(ColList(y).ToString)
                        NewColList.Add(strImportDateTime)
                        NewColList.Add(strImportFileText)

                        dblWert = AddColumns(ProviderNr, ProviderSystemname, constr, TableList, NewColList)
                        If dblWert = 0 Then
                            Result = False   '"AddColumns2Table(NewTable, NewColList)" FALSE
                            GoTo func_Error
                        End If

                    Next

                Else
                    'The Date, Time and FileName are declared, Count = 0 --> the user wants to take the standard Add(...)
                    If Columndeclarations.Count = 0 Then
                        'The special Date are not declared
                        strImportDateTime = HelpArrList(0).ToString
                        strImportFileText = HelpArrList(1).ToString
                        For y = 0 To nCountColHeader - 1
                            'Import Date/DateTime --> TableName, Import_Date, Datetime
                            NewColList.Clear()
                            NewColList.Add(strTable)
                            NewColList.Add(ColList(y).ToString)
                            NewColList.Add(strImportDateTime)
                            NewColList.Add(strImportFileText)

                            dblWert = AddColumns(ProviderNr, ProviderSystemname, constr, TableList, NewColList)
                            If dblWert = 0 Then
                                Result = False   '"AddColumns2Table(NewTable, NewColList)" FALSE
                                GoTo func_Error
                            End If

                        Next
                    Else

                        ' Here the whole declaration list goes to AddColumns in one call, without
                        ' the table name the other branches put first.
                        If TakeColNamesFromDec = True Then
                            'Change the colnames only from declaration
                            Dim cl As New CDbCom_L1
                            Dim nCol As Integer = Columndeclarations.Count
                            'add only columnnames
                            For y = 0 To nCol - 1
                                NewColList.Add(Columndeclarations(y).ToString)
                            Next
                            dblWert = cl.AddColumns(ProviderNr, ProviderSystemname, constr, TableList, NewColList)
                        Else

                            'Columndeclarations have a special format according to the declaration of arrylist
                            'Example: USA: <column(dec)> <datatype(string)> <delimiter> <textstellenanzahl(int)> <hinweis(string)> <delimiter> <nachkommastellen(int)>
                            'Minimum: ColName and Datatype Ever needed!!! the rest is optional

                            j = 0
                            ' Columndeclarations holds four entries per header column, in header
                            ' order. Only entries j+2 and j+3 are used here, as the type and the
                            ' fourth AddColumns value. Example: 3 header columns need 12 entries,
                            ' and the third column reads indices 10 and 11.
                            For y = 0 To nCountColHeader - 1
                                NewColList.Clear()
                                NewColList.Add(strTable)
                                NewColList.Add(ColList(y).ToString)
                                NewColList.Add(Columndeclarations(j + 2))
                                NewColList.Add(Columndeclarations(j + 3))
                                dblWert = AddColumns(ProviderNr, ProviderSystemname, constr, TableList, NewColList)
                                j = j + 4
                                If dblWert = 0 Then
                                    Result = False   '"AddColumns2Table(NewTable, NewColList)" FALSE
                                    GoTo func_Error
                                End If
                            Next


                        End If
                    End If
                End If

                ReportTime.WriteReportLine("After AddColumns")
                'With Columndeclarations or without Columndeclarations
                'Get colnames from table
                OldColList.Clear()

                ' OldColList is built as pairs. The even index holds the column name as written in
                ' the file header, possibly rewritten. The odd index holds the real column name in
                ' the table. The schema loop reads the even entries, and the whole list goes to
                ' BulkCopyColumns.
                If TakeColNamesFromDec = False Then
                    'Standard
                    For y = 0 To nCountColHeader - 1
                        'Header in CSV-File
                        HeaderName = ColList(y).ToString
                        Dim tmpNewName As String = HeaderName
                        If HeaderWithoutExclamationPointAndPoints = True Then
                            'CString2() --> Exception if a "Column-Name" start with a number, like "50Plus" or "10Year"
                            tmpNewName = tmpNewName.Replace("!", "__Expoint_")
                            tmpNewName = tmpNewName.Replace(".", "__Point_")
                        End If

                        'Column-Name list in Table
                        OldColList.Add(tmpNewName)

                        'REAL Name
                        OldColList.Add(GetRealName(ProviderNr, ProviderSystemname, constr, strTable, HeaderName))
                    Next

                Else
                    'Take only the Table-Columnnames (not the column-name of CSV-file
                    j = 0
                    If TakeColNamesFromDec = True Then
                        For y = 0 To nCountColHeader - 1
                            'Header in CSV-File
                            HeaderName = ColList(y).ToString
                            Dim tmpNewName As String = HeaderName
                            ' Unlike the branch above, "!" is removed rather than replaced and "."
                            ' is kept, so "!a.b" becomes "a.b".
                            If HeaderWithoutExclamationPointAndPoints = True Then tmpNewName = HeaderName.Replace("!", "")

                            'Column-Name list in Table
                            OldColList.Add(tmpNewName)

                            'REAL Name
                            OldColList.Add(GetRealName(ProviderNr, ProviderSystemname, constr, Columndeclarations(j).ToString, Columndeclarations(j + 1).ToString))
                            j = j + 4
                        Next

                    Else
                        If System.Diagnostics.Debugger.IsAttached Then Stop

                    End If


                End If
                ReportTime.WriteReportLine("After Mapping")


                ' '''''''''''''''''''''''''''''''''''''''''
                'NEW CSV without special characters and new schema.ini
                'Change the Header, if special and not allowed charcters are used
                If HeaderWithoutExclamationPointAndPoints = True Then
                    ' From here on, strFolder and NewName point at the temp copy in
                    ' CMyApp.g_TempFolder, and Ordner keeps the original folder. The source
                    ' connection below is built on strFolder, so the copy reads the rewritten
                    ' file.
                    Ordner = strFolder
                    strFolder = CMyApp.g_TempFolder
                    TableWithoutSuffix = NewName
                    ' The temp file name is fixed, so imports running at the same time in one temp
                    ' folder share this file and this schema.ini section.
                    Table2WithoutSuffix = "_MyTempTableCSVFileImport.csv"

                    'Create a new CSV-File with undervowel in col1, because no special characters are allowed in schema.ini!!!
                    myString.NewTextFileWithNoExclamationPointsAndPointsInFirstLine(Ordner + NewName, _
                                                                                    strFolder + "\" + Table2WithoutSuffix, _
                                                                                    CString.eCharacterFormat.ANSI, _
                                                                                    CString.eCharacterFormat.ANSI)
                    NewName = Table2WithoutSuffix

                    'Create a new schema.ini because special characters are not allowed here

                    'Declaration of a new schema.ini
                    Dim mySchemaIni As New CSchemaIni
                    Dim SchemaColList As New ArrayList
                    Dim PfadList As New ArrayList

                    Dim HelpColum As String, i2 As Integer

                    SchemaColList.Clear()
                    'Path for each object, this way an schema.ini can contain many
                    PfadList.Add(strFolder)

                    SchemaColList.Add("[" & Table2WithoutSuffix & "]")
                    SchemaColList.Add("Format=Delimited(" & Delimiter & ")")
                    SchemaColList.Add("ColNameHeader=True")
                    SchemaColList.Add("MaxScanRows=0")


                    ' This matches the ANSI encoding the temp file is written with above, whatever
                    ' CountryFormat was.
                    SchemaColList.Add("CharacterSet=ANSI")
                    SchemaColList.Add("DecimalSymbol=.")
                    SchemaColList.Add("CurrencyDecimalSymbol=.")

                    ' In this format mm is the month and nn the minute. The backslashes make "."
                    ' and ":" literal separators.
                    SchemaColList.Add("DateTimeFormat=mm\.dd\.yy hh\:nn\:ss")
                    SchemaColList.Add("TextDelimiter=" & Qualifier)

                    i2 = 0
                    count = OldColList.Count

                    ' Only even indexes are read, i.e. the file-side names. i2 gives the 1-based
                    ' Col number, so 6 entries in OldColList yield Col1 to Col3, all LongChar.
                    For i = 0 To count - 2 Step 2
                        'Help Number --> now no point in the colname, but "__Point_" as string
                        i2 = i2 + 1
                        HelpColum = OldColList(i).ToString.Trim
                        ' Embedded double quotes are doubled so the name stays inside the quoted
                        ' entry: a"b is written as "a""b".
                        HelpColum = HelpColum.Replace(Chr(34), Chr(34) & Chr(34))
                        SchemaColList.Add("Col" & i2 & "= " & Chr(34) & HelpColum & Chr(34) & " LongChar")
                    Next

                    blnRetval = mySchemaIni.WriteSchemaIni(ProviderNr, ProviderSystemname, constr, _
                                                         SchemaColList, PfadList)
                    ReportTime.WriteReportLine("After NewTextFileWithNoExclamation... and WriteSchemaIni")
                End If

                'Import Date in Table
                'Copy the Data from the source (Import partner) in destination Table

                Dim strSourceProvSystName As String = m_instanz.GetProviderSystemname(7)
                Dim strSourceProvString As String = m_instanz.GetDbProvider_from_Nr(7)
                ' The source connection is opened on the folder, not the file. The file name in
                ' NewName is used as the source table name.
                Dim strSourceConnString As String = m_instanz.Build_ConnString(strSourceProvString, strFolder, "", "", "")
                Dim ArrFilenameNewer As New ArrayList
                Dim SourceArrDbComDef As New ArrayList
                Dim DestArrDbComDef As New ArrayList
                ArrFilenameNewer.Clear()
                ArrFilenameNewer.Add(NewName)
                SourceArrDbComDef.Clear()
                SourceArrDbComDef.Add(NewName)
                SourceArrDbComDef.Add("*")

                DestArrDbComDef.Clear()
                DestArrDbComDef.Add(GetRealName(ProviderNr, ProviderSystemname, constr, NewTable(0).ToString))

                ' With an empty header nothing is copied and the standard columns are not stamped,
                ' yet the function still ends with Result = True.
                If OldColList.Count > 0 Then
                    dblWert = m_instanz.BulkCopyColumns(7, _
                                                               ProviderNr, _
                                                               strSourceProvSystName, _
                                                               ProviderSystemname, _
                                                               strSourceConnString, _
                                                               constr, _
                                                               ArrFilenameNewer, _
                                                               DestArrDbComDef, _
                                                               SourceArrDbComDef, _
                                                               Nothing, _
                                                               OldColList)
                    ' A failed copy reaches func_Error with blnErrorStart True, so the new table
                    ' is dropped.
                    If dblWert = 0 Then
                        Result = False
                        GoTo func_Error
                    End If
                    ReportTime.WriteReportLine("After Bulkcopy")
                    'Update free columns
                    Dim StdCol As New ArrayList
                    Dim Importuser As String, ImportDate As String
                    Importuser = CurrentUser(ProviderNr, ProviderSystemname, constr)
                    ImportDate = GetCurrentSQLTime()
                    StdCol.Clear()
                    StdCol.Add(strTable)
                    ' StdCol holds triples of table, column and value. The first is the created
                    ' column with the time, the second the created-by column with the user.
                    StdCol.Add(m_strCreated)
                    StdCol.Add("'" & ImportDate.ToString & "'") 'Mit Apostroph, weil String
                    StdCol.Add(strTable)
                    StdCol.Add(m_strCreatedBy)
                    ' Single quotes in the user name are doubled for the SQL literal, e.g. a'b
                    ' becomes 'a''b'.
                    StdCol.Add("'" & Importuser.Replace("'", "''") & "'") 'Mit Apostroph, weil String

                    Dim ConstraintList As New ArrayList
                    Dim tmpStdColList As New ArrayList
                    Dim BPRow As Integer = 500000
                    Dim BPStart As Integer = 0
                    Dim sw As New CTimeSpan
                    ' No constraint is passed, so every row of the table gets the import time and
                    ' user. This matches the import only because this same call created the table
                    ' empty.
                    dblWert = UpdateWhere(ProviderNr, ProviderSystemname, constr, NewTable, StdCol, Nothing)

                    ReportTime.WriteReportLine("After Update Standardcolumns")
                End If

                If HeaderWithoutExclamationPointAndPoints = True Then
                    'delete TMP-File
                    NewName = TableWithoutSuffix
                    strFolder = Ordner
                    ' The temp file is removed only on this success path. An error after it was
                    ' written leaves it in the temp folder.
                    System.IO.File.Delete(CMyApp.g_TempFolder + "\" + Table2WithoutSuffix)
                End If

            End If
            Result = True

        Catch ex As Exception
            ' The messages are modal, so the import waits for the user before func_Error drops the
            ' table.
            MessageBox.Show("CSVFileImport failed", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MessageBox.Show(ex.ToString)
            GoTo func_Error
        End Try

        GoTo func_Exit

func_Error:
        Result = False

        ReportTime.WriteReportLine("Error after:")
        'Del created Table because an error is in importprocess
        If blnErrorStart = True Then
            dblWert = DropTable(ProviderNr, ProviderSystemname, constr, TableList)
        End If

func_Exit:
        ReportTime.WriteReportLine("End")

        Return Result
    End Function

    ''' <summary>
    ''' Builds one schema.ini section from fixed settings. It writes it through CSchemaIni with the
    ''' global CDbCom provider and connection, not parameters. Exceptions are caught and dropped, so
    ''' the caller gets no signal if the write fails.
    ''' </summary>
    Private Sub CreateSchemaIniFile(ByVal FullPath As String, Optional ByVal Delimiter As String = ";", _
                                     Optional ByVal Qualifier As String = Chr(34), Optional ByVal CurrentDecimal As String = ".")

        'Not outsource global ("DBCom.schema.ini")
        'In the same function the Schema.ini is generated with mapped colnames
        'FullPath: Path and Filename, which is edit

        'CurrentDecimal: must be "." or "," Default = "."
        'Standard:
        'ColName (Real is key) and range


        Dim text As String
        Dim i As Integer, j As Integer

        Dim strHeader As String
        Dim strCharacterSet As String
        Dim strCurrencyDecimalSymbol As String
        Dim strColNameHeader As String
        Dim strDateTimeFormat As String
        Dim strMaxScanRows As String
        Dim strDecimalSymbol As String
        Dim strTextDelimiter As String

        Dim strCol As String
        Dim TmpFullpath As String
        Dim strDummy As String
        Dim dummy As String
        Dim ColList As New ArrayList
        Dim PfadList As ArrayList
        Dim mySchemaIni As New CSchemaIni
        Dim FilePath As String
        Dim FileName As String
        Dim mystring As New CString
        Dim FileExt As String
        Dim blnRetval As Boolean


        Try

            mystring.FileSplit(FullPath, FilePath, FileName, FileExt)

            strDummy = "[" & FileName & "." & FileExt & "]"

            strTextDelimiter = Delimiter
            strMaxScanRows = "Format=Delimited(" & strTextDelimiter & ")"

            strColNameHeader = "ColNameHeader=True"
            strDecimalSymbol = "MaxScanRows=0"


            strCharacterSet = "CharacterSet=ANSI"
            ' CurrentDecimal feeds both DecimalSymbol and CurrencyDecimalSymbol.
            strCurrencyDecimalSymbol = "DecimalSymbol=" & CurrentDecimal
            strTextDelimiter = "CurrencyDecimalSymbol=" & CurrentDecimal

            strHeader = "DateTimeFormat=mm\.dd\.yy hh\:nn\:ss"
            strDateTimeFormat = "TextDelimiter=" & Qualifier


            ' An empty qualifier writes TextDelimiter=none rather than an empty value.
            If Qualifier = "" Then strDateTimeFormat = "TextDelimiter=none"

            ' The variable names do not follow their contents. The file receives, in this order:
            ' section, Format, ColNameHeader, MaxScanRows, CharacterSet, DecimalSymbol,
            ' CurrencyDecimalSymbol, DateTimeFormat, TextDelimiter.
            ColList.Add(strDummy)

            ColList.Add(strMaxScanRows)
            ColList.Add(strColNameHeader)
            ColList.Add(strDecimalSymbol)


            ColList.Add(strCharacterSet)
            ColList.Add(strCurrencyDecimalSymbol)
            ColList.Add(strTextDelimiter)

            ColList.Add(strHeader)
            ColList.Add(strDateTimeFormat)

            'With Key and Mapping
            PfadList = New ArrayList
            PfadList.Add(FilePath)
            ' No Col entries are written here, so column names come from the header line.
            blnRetval = mySchemaIni.WriteSchemaIni(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, _
                                                        ColList, PfadList)

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Get Aggregates"

    ''' <summary>
    ''' Translates table, column and constraint aliases to real names and hands them to m_instanz.
    ''' The connection must already be open. Without constraints, Nothing is passed on rather than
    ''' an empty list.
    ''' </summary>
    Public Function GetAggregateValue(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                      ByVal Tables As ArrayList, _
                                      ByVal Column As ArrayList, _
                                      ByVal AggregateNr As eAggregateType, _
                                      Optional ByVal Constraints As ArrayList = Nothing) As String

        'Alias Table Name, Alias Column Name (Default=Nothing)--> Aggregate of Column in first AliasTable of "Tables" 
        'Alias Column@Korrespondierender Tabellenalias.Alias Constraint-Column@right Operator@Literal or Alias Column@right Operator@Literal
        'Conexion must allready be opend!!!

        'Test if Table contains an alias
        Dim myString As New CString

        Dim HelpArrTable As New ArrayList     'Alias and real names of table
        Dim HelpArrColumn As New ArrayList      'Alias and real names of columns, Note:!! First entry must be aliasColumnname and second RealColumnname!
        Dim HelpArrConstraint As New ArrayList      'Alias and real names of constraintcolumns and literals

        HelpArrTable = myString.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Tables, eTupelType.call_by_Table)
        HelpArrColumn = myString.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Column, eTupelType.call_by_Column)

        If Not Constraints Is Nothing Then
            HelpArrConstraint = myString.ConvertArraylistAliasToReal(ProviderNr, ProviderSystemname, constr, Constraints, eTupelType.call_by_RowFilter)
            GetAggregateValue = m_instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, _
                                                    HelpArrTable, _
                                                    HelpArrColumn, _
                                                    AggregateNr, _
                                                    HelpArrConstraint)
        Else
            GetAggregateValue = m_instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, _
                                                    HelpArrTable, _
                                                    HelpArrColumn, _
                                                    AggregateNr, _
                                                    Nothing)
        End If


    End Function
#End Region

#Region "Table Update by SourceTable"

    ''' <summary>
    ''' Columns are added first so the inserted and updated rows can fill them. Old columns are
    ''' removed next, then new rows are inserted and existing rows updated, with IndexColumns passed
    ''' to both. The shared command timeout is raised for the run and reset at the end.
    ''' </summary>
    Public Function TableUpdateFromSourceTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal SourceTable As ArrayList, _
                                               ByVal DestTable As ArrayList, _
                                               ByVal IndexColumns As ArrayList, _
                                               Optional ByVal ExceptionColumns As ArrayList = Nothing, _
                                               Optional ByVal Constraints As ArrayList = Nothing, _
                                               Optional ByVal RemoveOldColumns As Boolean = False) As Double

        Dim dblWert As Double
        Dim CmdTimeout As Integer

        Dim ReportTime As New CTimeSpan
        ReportTime.Path = CMyApp.g_TempFolder
        ReportTime.Filename = "TableUpdateFromSourceTable.txt"
        ReportTime.StartTimer()
        ReportTime.WriteReportLine("start")

        'Old Timeout-Time, for resetting timer at the end of function
        CmdTimeout = CDbCom.CommandObject.Timeout

        'If TimeOut is less than (needet in this function)
        If CmdTimeout < 3333 Then
            CDbCom.CommandObject.Timeout = 3333
        End If

        'Add, update and remove Columns
        If Not ExceptionColumns Is Nothing Then
            'If columns are newCreatedBy by trigger or  generating columns, these columns must not be added DestTable 
            dblWert = AddNewColumnsInDestTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, ExceptionColumns)
        Else
            dblWert = AddNewColumnsInDestTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable)
        End If

        ReportTime.WriteReportLine("Add new rows")

        If RemoveOldColumns = True Then
            If Not ExceptionColumns Is Nothing Then
                dblWert = RemoveOldColumnsFromDestTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, ExceptionColumns)
            Else
                dblWert = RemoveOldColumnsFromDestTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable)
            End If
        End If

        ReportTime.WriteReportLine("remove old rows")

        'Insert new rows
        InsertNewRowsFromSourceTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, IndexColumns, ExceptionColumns, Nothing, False)
        ReportTime.WriteReportLine("Insert new rows")

        'Update rows
        UpdateRowsFromSourceTable(ProviderNr, ProviderSystemname, constr, SourceTable, DestTable, IndexColumns, ExceptionColumns, Nothing, False)

        ReportTime.WriteReportLine("update rows")

        'Set Oldtime again
        CDbCom.CommandObject.Timeout = CmdTimeout

    End Function

    ''' <summary>
    ''' Adds to DestTable every SourceTable column whose alias the destination lacks, typed like the
    ''' source column. Returns the last AddColumns result. When nothing is added it stays 0, the
    ''' same value as on an exception.
    ''' </summary>
    Private Function AddNewColumnsInDestTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal SourceTable As ArrayList, _
                                               ByVal DestTable As ArrayList, _
                                               Optional ByVal ExceptionColumns As ArrayList = Nothing) As Double
        'Two tables SourceTable and DestinationTable als parameter
        'Extract the column in from "SourceTable" which are not in "DestinationTable" for the update

        Dim TableList As New ArrayList
        Dim ColumnList As New ArrayList
        Dim ConstraintList As New ArrayList
        Dim DestDataTable As New DataTable
        Dim myDbCom As New CDbCom
        Dim myDbCom_L1 As New CDbCom_L1
        Dim myString As New CString
        Dim SourceRealname As String, DestRealname As String
        Dim AliasName As String, RealName As String, strColDec As String
        Dim blnExist As Boolean
        Dim ExceptLen As Integer
        Dim i As Integer
        Dim drow As DataRow

        Try
            SourceRealname = GetRealName(ProviderNr, ProviderSystemname, constr, SourceTable(0).ToString)

            'Get Alias name and realname from destination table
            TableList.Add("MySysColumnDef")
            ColumnList.Add("MySysColumnDef")
            ColumnList.Add("Col_Alias")
            ColumnList.Add("MySysColumnDef")
            ColumnList.Add("Col_Real")

            ' The filter uses the source table's real name, so the rows walked below are the
            ' source table's columns.
            ConstraintList.Add("MySysColumnDef")
            ConstraintList.Add("Tab_Real")
            ConstraintList.Add("=")
            ConstraintList.Add("'" & SourceRealname.Replace("'", "''") & "'")

            DestDataTable = myDbCom.SelectWhere(ProviderNr, ProviderSystemname, constr, TableList, ColumnList, ConstraintList, Nothing, Nothing)

            If Not ExceptionColumns Is Nothing Then
                ExceptLen = ExceptionColumns.Count
            Else
                ExceptLen = 0
            End If

            DestRealname = GetRealName(ProviderNr, ProviderSystemname, constr, DestTable(0).ToString)


            ' DestDataTable is reassigned inside the loop. For Each keeps enumerating the rows of
            ' the first result.
            For Each drow In DestDataTable.Rows

                AliasName = Trim(drow("Col_Alias").ToString)
                RealName = Trim(drow("Col_Real").ToString)

                blnExist = False
                ' ExceptionColumns is read as pairs, and only the second entry of each pair is
                ' compared with the alias. Example: {"x","colA","y","colB"} skips colA and colB.
                For i = 0 To ExceptLen - 1 Step 2


                    If AliasName = ExceptionColumns(i + 1).ToString Then
                        blnExist = True
                    End If
                Next


                If blnExist = False Then

                    'Test if Column exists, only when it is not in the Exceptionlist (The column would have already been updated and does not have to be added)
                    TableList.Clear()
                    TableList.Add("MySysColumnDef")
                    ColumnList.Clear()
                    ColumnList.Add("MySysColumnDef")
                    ColumnList.Add("Col_Alias")
                    ColumnList.Add("MySysColumnDef")
                    ColumnList.Add("Col_Real")

                    ConstraintList.Clear()
                    ConstraintList.Add("MySysColumnDef")
                    ConstraintList.Add("Tab_Real")
                    ConstraintList.Add("=")
                    ConstraintList.Add("'" & DestRealname.Replace("'", "''") & "'")

                    ConstraintList.Add("AND")

                    ConstraintList.Add("MySysColumnDef")
                    ConstraintList.Add("Col_Alias")
                    ConstraintList.Add("=")
                    ConstraintList.Add("'" & AliasName.Replace("'", "''") & "'")
                    DestDataTable = myDbCom.SelectWhere(ProviderNr, ProviderSystemname, constr, TableList, ColumnList, ConstraintList, Nothing, Nothing)

                    'When column not exist in table
                    If DestDataTable.Rows.Count < 1 Then
                        ' The new column takes the alias as its name and the source column's
                        ' datatype. It uses the same four-entry layout AddColumns gets during the
                        ' CSV import.
                        ColumnList.Clear()
                        ColumnList.Add(DestTable(0).ToString)
                        ColumnList.Add(AliasName)


                        'Get datatype from sourcetable
                        strColDec = myDbCom.GetDatatype(ProviderNr, ProviderSystemname, constr, SourceRealname, RealName, True)
                        ColumnList.Add(strColDec)
                        ColumnList.Add("")

                        'Add new columns in destination table
                        AddNewColumnsInDestTable = AddColumns(ProviderNr, ProviderSystemname, constr, DestTable, ColumnList)

                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString & " Function 'AddNewColumnsInDestTable'", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
            AddNewColumnsInDestTable = 0
        End Try

        myDbCom = Nothing

        myDbCom_L1 = Nothing


        'End of function
    End Function

    ''' <summary>
    ''' Drops every DestTable column whose alias is missing in SourceTable, except aliases in
    ''' ExceptionColumns. Returns the last DropColumns result, or 0 when nothing is dropped or on an
    ''' exception.
    ''' </summary>
    Private Function RemoveOldColumnsFromDestTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                               ByVal SourceTable As ArrayList, _
                                               ByVal DestTable As ArrayList, _
                                               Optional ByVal ExceptionColumns As ArrayList = Nothing) As Double
        'Tow tables SourceTable und DestinationTable als parameter
        'Die Spoalten in der Zieltabelle entfernen, die in der SourceTable noch nicht exestieren
        'in the destination table remove the old scolumns, which not exist in the source table

        Dim TableList As New ArrayList
        Dim ColumnList As New ArrayList
        Dim ConstraintList As New ArrayList
        Dim DestDataTable As New DataTable
        Dim myDbCom As New CDbCom
        Dim myDbCom_L1 As New CDbCom_L1
        Dim SourceRealname As String, DestRealname As String
        Dim AliasName As String, RealName As String
        Dim blnExist As Boolean
        Dim ExceptLen As Integer
        Dim i As Integer
        Dim drow As DataRow

        Try
            DestRealname = GetRealName(ProviderNr, ProviderSystemname, constr, DestTable(0).ToString)

            'Get Alias name and realname from destination table
            TableList.Add("MySysColumnDef")
            ColumnList.Add("MySysColumnDef")
            ColumnList.Add("Col_Alias")
            ColumnList.Add("MySysColumnDef")
            ColumnList.Add("Col_Real")

            ConstraintList.Add("MySysColumnDef")
            ConstraintList.Add("Tab_Real")
            ConstraintList.Add("=")
            ConstraintList.Add("'" & DestRealname.Replace("'", "''") & "'")

            DestDataTable = myDbCom.SelectWhere(ProviderNr, ProviderSystemname, constr, TableList, ColumnList, ConstraintList, Nothing, Nothing)

            If Not ExceptionColumns Is Nothing Then
                ExceptLen = ExceptionColumns.Count
            Else
                ExceptLen = 0
            End If

            SourceRealname = GetRealName(ProviderNr, ProviderSystemname, constr, SourceTable(0).ToString)


            For Each drow In DestDataTable.Rows

                AliasName = Trim(drow("Col_Alias").ToString)
                RealName = Trim(drow("Col_Real").ToString)

                blnExist = False
                ' This uses the same pair layout as in AddNewColumnsInDestTable: only the second
                ' entry of each pair is compared.
                For i = 0 To ExceptLen - 1 Step 2

                    If AliasName = ExceptionColumns(i + 1).ToString Then
                        blnExist = True
                    End If
                Next


                'The cols in the ExceptionList are already translated, therefore the columntranslation must not be done for a second time
                If blnExist = False Then

                    'Test if Column exists in Source table
                    TableList.Clear()
                    TableList.Add("MySysColumnDef")
                    ColumnList.Clear()
                    ColumnList.Add("MySysColumnDef")
                    ColumnList.Add("Col_Alias")
                    ColumnList.Add("MySysColumnDef")
                    ColumnList.Add("Col_Real")

                    ConstraintList.Clear()
                    ConstraintList.Add("MySysColumnDef")
                    ConstraintList.Add("Tab_Real")
                    ConstraintList.Add("=")
                    ConstraintList.Add("'" & SourceRealname.Replace("'", "''") & "'")

                    ConstraintList.Add("AND")

                    ConstraintList.Add("MySysColumnDef")
                    ConstraintList.Add("Col_Alias")
                    ConstraintList.Add("=")
                    ConstraintList.Add("'" & AliasName.Replace("'", "''") & "'")
                    DestDataTable = myDbCom.SelectWhere(ProviderNr, ProviderSystemname, constr, TableList, ColumnList, ConstraintList, Nothing, Nothing)

                    'When column not exist in source table #--> remove from DestTable
                    If DestDataTable.Rows.Count < 1 Then

                        'Remove column from DestinationTable, because it is not in the new import table
                        ColumnList.Clear()
                        ColumnList.Add(DestTable(0).ToString)
                        ColumnList.Add(AliasName)

                        RemoveOldColumnsFromDestTable = DropColumns(ProviderNr, ProviderSystemname, constr, DestTable, ColumnList)
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString & " Function 'RemoveOldColumnsFromDestTable'", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
            RemoveOldColumnsFromDestTable = 0
        End Try

        myDbCom = Nothing

        myDbCom_L1 = Nothing


        'End of function
    End Function

#End Region


End Class
