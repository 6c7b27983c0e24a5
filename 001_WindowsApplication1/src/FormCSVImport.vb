' Drives a step-by-step wizard form that either imports a CSV file into a database table or
' exports a query result to a CSV file, depending on ShowFormat. The Load handler sets up the
' lists and restores the last used schema, then Scheduler(0) opens a file dialog. After that,
' cmdForward and cmdBack move m_intStep and call Scheduler, which shows one panel per step and
' ends by running ImportCSVFile or ExportCSV. Delimiter, qualifier, decimal symbol, column types
' and target table are kept as named schemas through CSchemaIni, and CreateSchemaIniFile turns the
' current form state into schema lines. m_arlColDec holds the column names and datatypes that the
' preview grid, the schema lines and the import share.
Imports System


Partial Public Class FormCSVImport


    ''' <summary>
    ''' Selects what CreateSchemaIniFile does with the lines it builds: SaveSchema only stores them
    ''' as a named schema, WriteSchemaIni only writes the schema-ini entry for the file's folder,
    ''' and WriteAndSave does both.
    ''' </summary>
    Private Enum MyAction
        SaveSchema = 0
        WriteSchemaIni = 1
        WriteAndSave = 2
    End Enum

    ''' <summary>
    ''' Picks the workflow. Scheduler and cmdForward branch on it, Load maps it to the schema class
    ''' name, and its name forms the last part of the registry key. CSVExport runs the export steps;
    ''' Partstock, CadstarParts and Partslist run import steps with different step counts.
    ''' </summary>
    Public Enum eShowFormat
        Partstock = 0
        CadstarParts = 1
        Partslist = 2
        CSVExport = 3
    End Enum

#Region "Declarations"
    ''' <summary>
    ''' Full path of the chosen CSV, set by the file dialogs or by a FileName= line of a loaded
    ''' schema; RefreshSub and GetColNames do nothing while it is Nothing.
    ''' </summary>
    Private m_strFileNameLong As String
    ''' <summary>
    ''' Path, bare name and extension split from m_strFileNameLong by CString.FileSplit. The joins
    ''' elsewhere (m_strPath &amp; name, m_strFile &amp; "." &amp; m_strExt) expect the path to end
    ''' with a separator and the extension to come without its dot.
    ''' </summary>
    Private m_strPath As String
    Private m_strFile As String
    Private m_strExt As String

    ''' <summary>
    ''' Current wizard step. cmdForward raises it up to a per-format maximum, cmdBack lowers it but
    ''' not below 1, and step 0 of Scheduler advances it by itself after the file dialog.
    ''' </summary>
    Private m_intStep As Integer = 0
    ''' <summary>
    ''' Character format handed to every CSV header read, import and export call; nothing in this
    ''' form changes it from ANSI.
    ''' </summary>
    Private m_eCountryFormat As CString.eCharacterFormat = CString.eCharacterFormat.ANSI
    ''' <summary>
    ''' Column declarations as a flat list with four entries per column: empty, column name,
    ''' datatype, empty. Readers only use offsets 1 and 2 of each group; for example, two columns
    ''' give {"", "PartNo", "varchar(1000)", "", "", "Qty", "bigint", ""}.
    ''' </summary>
    Private m_arlColDec As New Collections.ArrayList
    ''' <summary>
    ''' Schema store used to create the schema table, list and load schemas, save them, and write
    ''' schema-ini entries.
    ''' </summary>
    Private m_InsSchI As New CSchemaIni
    Private _ShowFormat As eShowFormat
    ''' <summary>
    ''' Class name saved with each schema and used on load to filter the schema list, so each format
    ''' only offers the schemas saved under its own class.
    ''' </summary>
    Private m_CsvClass As String

#End Region

#Region "Properties"
    ''' <summary>
    ''' Load reads this once to configure the form, while Scheduler, cmdForward and the schema
    ''' handlers read it on every call.
    ''' </summary>
    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
        End Set
    End Property

    ''' <summary>
    ''' SQL statement whose result ExportCSV writes to the chosen file; the caller sets it before
    ''' the export steps run.
    ''' </summary>
    Public Property ShowExportSqlString() As String
#End Region

#Region "Custom Functions"


    ''' <summary>
    ''' Lets the user pick the CSV to import, stores its path parts and proposes the file name
    ''' without extension as the new table name, e.g. C:\in\parts.csv gives "parts". Cancelling
    ''' closes the whole wizard, because every later step needs a file.
    ''' </summary>
    Private Sub OpenFileDialogSub()
        'Show the OpenFileDialog control.
        Dim cs As New CString

        With OpenFileDialog1
            .Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""

            If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                m_strFileNameLong = .FileName
                cs.FileSplit(m_strFileNameLong, m_strPath, m_strFile, m_strExt)
                Me.txtTableName.Text = m_strFile

            Else
                Me.Close()
            End If
        End With
    End Sub


    ''' <summary>
    ''' Lets the user pick the target file of an export, stores its path parts and shows the bare
    ''' name; cancelling closes the wizard.
    ''' </summary>
    Private Sub SaveFileDialogSub()
        'Show the SaveFileDialog control.
        Dim cs As New CString

        With SaveFileDialog1
            .Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = "New"

            If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                m_strFileNameLong = .FileName
                cs.FileSplit(m_strFileNameLong, m_strPath, m_strFile, m_strExt)

                'Check if forbidden name
                If m_strFile.Trim.ToUpper = "CON" Then
                    ' CON is a reserved device name on Windows and cannot serve as a file name.
                    ' The check is therefore trimmed and case-insensitive, and the dialog is shown
                    ' again by recursion until another name or Cancel is chosen.
                    MessageBox.Show("Access denied." & vbCrLf & "'" & m_strFile & "' is a reserved name from Microsoft.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    SaveFileDialogSub()
                End If


                Me.txtTableName.Text = m_strFile
            Else
                Me.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Advances one step, capped at the last step of each workflow: 4 for CSVExport, 5 for
    ''' Partstock and 6 for the other imports. At the cap the step stays put, so pressing the button
    ''' again reruns the final step, e.g. to retry an import that failed and left the form open.
    ''' </summary>
    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click
        If Me.ShowFormat = eShowFormat.CSVExport Then
            If m_intStep < 4 Then
                m_intStep += 1
            End If
        ElseIf ShowFormat = eShowFormat.Partstock Then
            If m_intStep < 5 Then
                m_intStep += 1
            End If
        Else
            If m_intStep < 6 Then
                m_intStep += 1
            End If

        End If

        Scheduler(m_intStep)
    End Sub


    ''' <summary>
    ''' Runs the import with the options set on the panels and returns False when any step aborts,
    ''' True otherwise. It first saves the schema and writes its schema-ini entry (WriteAndSave). It
    ''' then either merges the CSV into an existing table through a temporary table, or creates a
    ''' new table with optional unique indexes. Finally it initialises NULL fields in the target
    ''' table.
    ''' </summary>
    Private Function ImportCSVFile() As Boolean
        Dim intRes As Boolean = True
        Dim strTable As String

        Dim dbCom_L1 As New CDbCom_L1
        Dim arlFilePath As New Collections.ArrayList
        Dim arlFileName As New Collections.ArrayList
        Dim arlTableName As New Collections.ArrayList
        Dim arlColumns As Collections.ArrayList
        Dim ok As Boolean = True
        Dim strSeperator As Char
        Dim strQualifier As Char
        Dim cs As New CString

        'Save the schema and write the schema-ini
        If Me.rbtSchemaExistingSchema.Checked = True Then
            ' An empty schema name falls back to DefaultSchema, and the fallback is written back
            ' into the box so later steps see the same name.
            If Me.cboSchemaName.Text = "" Then Me.cboSchemaName.Text = "DefaultSchema"
            CreateSchemaIniFile(m_strFileNameLong, MyAction.WriteAndSave, Me.cboSchemaName.Text)
        Else
            If Me.txtNewSchemaName.Text = "" Then Me.txtNewSchemaName.Text = "DefaultSchema"
            CreateSchemaIniFile(m_strFileNameLong, MyAction.WriteAndSave, Me.txtNewSchemaName.Text)
        End If

        ' The import routines take lists; here each list holds one entry: the folder, the file
        ' name with extension, and the target table.
        arlFilePath.Add(m_strPath)
        arlFileName.Add(m_strFile & "." & m_strExt)

        If Me.rbtTableExistingTable.Checked = True Then
            arlTableName.Add(Me.cboExistingTables.Text)
        Else
            arlTableName.Add(Me.txtTableName.Text)
        End If

        Dim dblRes As Double
        ' Chr(44), Chr(59) and Chr(124) are comma, semicolon and pipe. A custom delimiter is the
        ' first character of its text box, and a failed conversion aborts the import with False.
        If Me.rbtComma.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(44)
        ElseIf Me.rbtSemicolon.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(59)
        ElseIf Me.rbtPipe.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(124)
        ElseIf Me.rbtOtherDelimiter.Checked = True Then
            Try
                strSeperator = CChar(Me.txtOtherDelimiter.Text)
            Catch ex As Exception
                MessageBox.Show("Delimitervalue is invalid.")
                GoTo ExitNOK
            End Try

        Else
            MessageBox.Show("Error in csvimport. Can't identify seperator")
            GoTo ExitNOK
        End If

        ' A double quote is the default qualifier; None leaves the Char at its default value,
        ' which the import receives as the qualifier.
        If Me.rbtQualQuot.Checked = True Then
            strQualifier = Microsoft.VisualBasic.Chr(34)
        ElseIf Me.rbtQualNone.Checked = True Then
            strQualifier = Nothing
        ElseIf Me.rbtOtherQualifier.Checked = True Then
            Try
                strQualifier = CChar(Me.txtOtherQualifier.Text)
            Catch ex As Exception
                MessageBox.Show("Qualifiervalue is invalid.")
            End Try
        Else
            MessageBox.Show("Error in csvimport. Can't identify qualifier.")
            GoTo ExitNOK
        End If


        arlColumns = New Collections.ArrayList
        Dim arlTempColumns As New Collections.ArrayList
        Dim arlTargetTable As New Collections.ArrayList
        Dim arlWhereVaules As Collections.ArrayList

        ' Existing-table path: the CSV goes into a temporary table first. Rows of the target are
        ' then deleted in Replace mode, merged on the checked reference columns and optionally
        ' pruned, and the temporary table is dropped. At least one reference column must be
        ' checked, otherwise the function returns before any data is imported.
        If Me.rbtTableExistingTable.Checked = True Then 'Update existing table

            'In case of update, first write temptable then delete old entries according update/replace selection
            If Me.clbTableColumns.CheckedItems.Count > 0 Then
                'Temptable
                strTable = "_TempTableForCsvUpdate_" & CDbCom.g_Current_User & "_" & CStr(Now.Ticks)
                ' The temporary name combines the current user and the clock ticks, as
                ' _TempTableForCsvUpdate_<user>_<ticks>, so each run gets its own table.
                ' arlTempColumns carries it as the one-table list the database helpers expect.
                arlTempColumns.Add(strTable)

                ' Same import call as in the new-table path, but aimed at the temporary table; the
                ' maximum row length is passed as the text from the form.
                intRes = dbCom_L1.CheckedCSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                                   CDbCom.g_ConnectionString, _
                                                   arlFilePath, arlFileName, arlTempColumns, _
                                                   strSeperator, _
                                                   strQualifier, _
                                                   Nothing, m_arlColDec, m_eCountryFormat, _
                                                   Me.txtMaxRowLength.Text, False)

                If intRes = False Then GoTo ExitNOK

                'Delete of rows
                If Me.rbtExistingTableReplace.Checked = True Then
                    ' Only Replace mode calls DeleteWhere on the target table before the merge;
                    ' Update mode goes straight to the merge.
                    dblRes = dbCom_L1.DeleteWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                                  CDbCom.g_ConnectionString, _
                                                  arlTableName, arlWhereVaules)
                End If

                Dim ColumnChoosed As Integer
                Dim Column As String
                Dim arlValues As Collections.ArrayList
                arlValues = New Collections.ArrayList

                ColumnChoosed = Me.clbTableColumns.CheckedItems.Count

                If ColumnChoosed < 1 Then
                    MessageBox.Show("It must be selected minimum one index-column.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    GoTo ExitNOK
                End If

                ' arlValues is built as pairs of temporary table and reference column. For
                ' example, checked PartNo and Rev give {temp, "PartNo", temp, "Rev"}, and both the
                ' merge and the pruning step receive this list.
                For i As Integer = 0 To ColumnChoosed - 1
                    arlValues.Add(strTable)
                    arlValues.Add(Me.clbTableColumns.CheckedItems(i).ToString)

                Next

                'Update(merge) whole Table from the temptable into the target table based on Columns
                dblRes = dbCom_L1.TableUpdateFromSourceTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                                             CDbCom.g_ConnectionString, _
                                                             arlTempColumns, _
                                                             arlTableName, _
                                                             arlValues, _
                                                             Nothing, Nothing, False)

                ' Optional pruning of the target table, driven by the same table/column pairs as
                ' the merge.
                If Me.cbxDeleteOldRows.Checked = True Then
                    dblRes = dbCom_L1.DeleteOldRowsInDestTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                                               CDbCom.g_ConnectionString, _
                                                               arlTempColumns, _
                                                               arlTableName, _
                                                               arlValues, _
                                                               Nothing, Nothing)
                End If

                'Drop of temp Table()
                dblRes = dbCom_L1.DropTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                            CDbCom.g_ConnectionString, arlTempColumns)
            Else
                ' Reached when no reference column is checked; the import returns False, so
                ' Scheduler keeps the form open on the table step.
                MessageBox.Show("Please choose a reference-column!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo ExitNOK
            End If

        Else ' Create new Table
            'Call checked CSVImport Routine
            intRes = dbCom_L1.CheckedCSVFileImport(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                                     CDbCom.g_ConnectionString, _
                                                     arlFilePath, arlFileName, arlTableName, _
                                                     strSeperator, _
                                                     strQualifier, _
                                                     Nothing, m_arlColDec, Me.m_eCountryFormat, _
                                                     Me.txtMaxRowLength.Text, False)

            ' In the new-table path the CSV is imported straight into the named table; a failed
            ' import ends here with False.
            If intRes = False Then GoTo ExitNOK
            Dim ColumnChoosed As Integer
            Dim Column As String
            Dim arlIndexName As Collections.ArrayList

            ColumnChoosed = Me.clbTableUniqueSelect.CheckedItems.Count
            arlIndexName = New Collections.ArrayList
            Column = arlTableName(0).ToString

            ' Creates one unique index per column checked in clbTableUniqueSelect, named
            ' UNIQUE_<table>_<column>; e.g. table Parts with column PartNo gives
            ' UNIQUE_Parts_PartNo. arlTargetTable is reset to the pair table, column on each pass.
            For i As Integer = 0 To ColumnChoosed - 1
                Dim UniqueColumn As String
                UniqueColumn = Me.clbTableUniqueSelect.CheckedItems(i).ToString
                arlTargetTable.Clear()
                arlTargetTable.Add(Column)
                arlTargetTable.Add(UniqueColumn)

                arlIndexName.Add("UNIQUE_" & Column & "_" & UniqueColumn & "")

                dblRes = (dbCom_L1.CreateIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                               CDbCom.g_ConnectionString, arlTableName, _
                                               arlTargetTable, arlIndexName, _
                                               CDbCom_L1.eIndexType.Unique, _
                                               Nothing, Nothing, _
                                               CDbCom_L1.eFKConstraint.Cascade, _
                                               CDbCom_L1.eFKConstraint.Cascade, _
                                               "'No Value'", "'No Value'"))
            Next

        End If

        'Set NULL-Values in the fields
        Try
            ' NULL initialisation runs after both paths on the first target table. Any exception
            ' here is ignored, so it cannot turn a finished import into a failure.
            dbCom_L1.InitializeNullFields(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlTableName(0).ToString, False)
        Catch ex As Exception

        End Try
        GoTo ExitOK

' Every GoTo ExitNOK lands here and the function returns False; the success path jumps past this
' label to ExitOK.
ExitNOK:
        ok = False

ExitOK:
        Return ok
    End Function


    ''' <summary>
    ''' Writes the result of ShowExportSqlString to the chosen file with the selected delimiter,
    ''' qualifier and header option, replacing an existing file. Only SaveSchema is used here, so no
    ''' schema-ini entry is written for an export. A topmost progress form stays open until the
    ''' export returns. A failure only shows a message; Scheduler closes the wizard after this call
    ''' either way.
    ''' </summary>
    Private Sub ExportCSV()
        Dim intRes As Integer
        Dim dblRes As Double
        Dim strTable As String

        Dim dbCom_L1 As New CDbCom_L1
        Dim arlFilePath As New Collections.ArrayList
        Dim arlFileName As New Collections.ArrayList
        Dim arlTableName As New Collections.ArrayList
        Dim arlColumns As Collections.ArrayList
        Dim ok As Boolean = True
        Dim strSeperator As Char
        Dim strQualifier As Char

        Dim cs As New CString
        'Make new schema-entries
        Dim PrgForm As New FormInProgress
        PrgForm.InfoText = "Save schema..."
        PrgForm.TopMost = True
        PrgForm.Show()

        If Me.rbtSchemaExistingSchema.Checked = True Then
            If Me.cboSchemaName.Text = "" Then Me.cboSchemaName.Text = "DefaultSchema"
            CreateSchemaIniFile(m_strFileNameLong, MyAction.SaveSchema, Me.cboSchemaName.Text)
        Else
            If Me.txtNewSchemaName.Text = "" Then Me.txtNewSchemaName.Text = "DefaultSchema"
            CreateSchemaIniFile(m_strFileNameLong, MyAction.SaveSchema, Me.txtNewSchemaName.Text)
        End If

        arlFilePath.Add(m_strPath)
        arlFileName.Add(m_strFile & "." & m_strExt)

        If Me.rbtTableExistingTable.Checked = True Then
            arlTableName.Add(Me.cboExistingTables.Text)
        Else
            arlTableName.Add(Me.txtTableName.Text)
        End If


        ' Same delimiter and qualifier choices as in the import, except that an unrecognised
        ' option sets the Char to its default value and the export still runs.
        If Me.rbtComma.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(44)
        ElseIf Me.rbtSemicolon.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(59)
        ElseIf Me.rbtPipe.Checked = True Then
            strSeperator = Microsoft.VisualBasic.Chr(124)
        ElseIf Me.rbtOtherDelimiter.Checked = True Then
            Try
                strSeperator = CChar(Me.txtOtherDelimiter.Text)
            Catch ex As Exception
                MessageBox.Show("Delimitervalue is invalid.")
            End Try
        Else
            MessageBox.Show("Error in csvexport. Can't identify seperator")
            strSeperator = Nothing
        End If

        If Me.rbtQualQuot.Checked = True Then
            strQualifier = Microsoft.VisualBasic.Chr(34)
        ElseIf Me.rbtQualNone.Checked = True Then
            strQualifier = Nothing
        ElseIf Me.rbtOtherQualifier.Checked = True Then
            Try
                strQualifier = CChar(Me.txtOtherQualifier.Text)
            Catch ex As Exception
                MessageBox.Show("Qualifiervalue is invalid.")
            End Try
        Else
            MessageBox.Show("Error in csvimport. Can't identify qualifier.")
            strQualifier = Nothing
        End If

        Dim blnOk As Boolean
        Dim HasFieldsEnclosedInColumn As Boolean

        ' The "with column names" option becomes the last argument of DataReaderToCSV.
        If Me.rbtColNamesWith.Checked = True Then
            HasFieldsEnclosedInColumn = True
        Else
            HasFieldsEnclosedInColumn = False
        End If

        PrgForm.InfoText = "Start Export..."

        ' The export reads from the current database connection, and CString.eIfCsvExist.Replace
        ' is passed for the path the save dialog returned.
        blnOk = cs.DataReaderToCSV(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, _
                                   ShowExportSqlString, True, m_strFileNameLong, _
                                   strSeperator, _
                                   strQualifier, _
                                   m_eCountryFormat, CString.eIfCsvExist.Replace, HasFieldsEnclosedInColumn)

        PrgForm.InfoText = "Export finished"

        If blnOk = False Then
            MessageBox.Show("Could not export Csv.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        PrgForm.Close()

    End Sub

    Private Sub CreateSchemaIniFile(ByVal FileNameLong As String, ByVal ToDo As MyAction, Optional ByVal SchemaName As String = "DefaultSchema")
        Dim FileName As String
        Dim FilePath As String
        Dim FileSeparator As String
        Dim DecimalChar As String
        Dim CurrDecimalChar As String
        Dim CurrDecimalSymbol As String
        Dim FileNameFix As String
        Dim ColNameHeader As String
        Dim MaxScanRows As String
        Dim CharacterSet As String
        Dim DateTimeFormat As String
        Dim DateTimeFormatFix As String
        Dim TextDelimiter As String
        Dim cs As New CString
        Dim arlCsvSchema As New Collections.ArrayList
        Try

            ' FileSeparator first receives the extension from FileSplit and only later the
            ' delimiter, so the section header has to be built before the variable is reused; e.g.
            ' C:\data\parts.csv gives [parts.csv].
            cs.FileSplit(FileNameLong, FilePath, FileName, FileSeparator)

            FileNameFix = "[" & FileName & "." & FileSeparator & "]"
            'Make the actualized schema-ini file

            If Me.rbtComma.Checked Then
                FileSeparator = ","
            ElseIf Me.rbtSemicolon.Checked = True Then
                FileSeparator = ";"
            ElseIf rbtPipe.Checked = True Then
                FileSeparator = "|"
            ElseIf Me.rbtOtherDelimiter.Checked = True Then
                Try
                    FileSeparator = Me.txtOtherDelimiter.Text
                Catch ex As Exception
                    MessageBox.Show("Delimitervalue is invalid.")
                End Try

            Else
                MessageBox.Show("Error in csvimport. Can't identify delimiter.")
                FileSeparator = ""
            End If

            ' The delimiter line takes the form Format=Delimited(;) for a semicolon; when no
            ' option is recognised, the parentheses stay empty.
            FileSeparator = "Format=Delimited(" & FileSeparator & ")"
            ColNameHeader = "ColNameHeader=True"
            ' ColNameHeader=True, MaxScanRows=0 and CharacterSet=ANSI are the same for every
            ' schema; the form's header option only reaches the saved ColNamesInCsv line.
            MaxScanRows = "MaxScanRows=0"
            CharacterSet = "CharacterSet=ANSI"

            ' Only . and , produce decimal lines. Any other text leaves both lines empty, and the
            ' empty strings are still added to the list.
            If Me.cbxDecimal.Text = "." Then
                DecimalChar = "DecimalSymbol=."
                CurrDecimalChar = "CurrencyDecimalSymbol=."
            ElseIf Me.cbxDecimal.Text = "," Then
                DecimalChar = "DecimalSymbol=,"
                CurrDecimalChar = "CurrencyDecimalSymbol=,"
            Else
                DecimalChar = ""
                CurrDecimalChar = ""
            End If

            DateTimeFormat = "DateTimeFormat=mm\.dd\.yy hh\:nn\:ss"

            ' The qualifier line ends in a double quote, the word none, or the custom qualifier
            ' text; cbxSchemaName_SelectedIndexChanged reads exactly these forms back.
            If Me.rbtQualQuot.Checked = True Then
                TextDelimiter = "TextDelimiter=" & Chr(34)
            ElseIf Me.rbtQualNone.Checked = True Then
                TextDelimiter = "TextDelimiter=none" 'Both work
            ElseIf Me.rbtOtherQualifier.Checked = True Then
                TextDelimiter = "TextDelimiter=" & Me.txtOtherQualifier.Text
            Else
                MessageBox.Show("Error in csvimport. Can't identify qualifier.")
                TextDelimiter = "TextDelimiter=none"
            End If

            'Build the arrayliste for schamaini
            arlCsvSchema.Add(FileNameFix)
            arlCsvSchema.Add(FileSeparator)
            arlCsvSchema.Add(ColNameHeader)
            arlCsvSchema.Add(MaxScanRows)
            arlCsvSchema.Add(CharacterSet)
            arlCsvSchema.Add(DecimalChar)
            arlCsvSchema.Add(CurrDecimalChar)
            arlCsvSchema.Add(DateTimeFormat)
            arlCsvSchema.Add(TextDelimiter)

            Dim arlFileName As New Collections.ArrayList
            Dim blnResult As Boolean
            arlFileName.Add(FilePath)

            ' The ini entry is written for the folder of FileNameLong, since arlFileName holds the
            ' path and not the file name; the section header names the file.
            If ToDo = MyAction.WriteSchemaIni Or ToDo = MyAction.WriteAndSave Then
                'Write the schemameta file
                blnResult = m_InsSchI.WriteSchemaIni(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlCsvSchema, arlFileName)

            End If

            If ToDo = MyAction.SaveSchema Or ToDo = MyAction.WriteAndSave Then
                'Save the schemaini

                'ColumnDefinition List
                Dim arlColDefs As Collections.ArrayList
                Dim intHelper As Integer = 0
                Dim intCounter As Integer
                Dim strColName As String
                Dim strColDef As String
                ' Each four-entry group in m_arlColDec becomes one numbered line. For example,
                ' PartNo/varchar(1000) and Qty/bigint give ColumnDef1=PartNo,varchar(1000) and
                ' ColumnDef2=Qty,bigint, which cbxSchemaName_SelectedIndexChanged later splits at
                ' the first = and the first comma.
                For intCounter = 0 To m_arlColDec.Count - 1 Step 4
                    strColName = m_arlColDec.Item(intCounter + 1).ToString
                    strColDef = m_arlColDec.Item(intCounter + 2).ToString
                    arlCsvSchema.Add("ColumnDef" & intHelper + 1 & "=" & strColName & "," & strColDef)
                    intHelper += 1
                Next intCounter

                ' The full path is saved so that loading this schema later points the import at
                ' the same file.
                arlCsvSchema.Add("FileName=" & FileNameLong)

                Dim strtable As String
                ' The target table follows the table option chosen on the table panel.
                If Me.rbtTableExistingTable.Checked = True Then
                    strtable = Me.cboExistingTables.Text
                ElseIf Me.rbtTableNewTable.Checked = True Then
                    strtable = Me.txtTableName.Text
                End If

                arlCsvSchema.Add("TableName=" & strtable)

                Dim arlSchemaName As New Collections.ArrayList
                arlSchemaName.Add(SchemaName)
                Dim intCount As Integer

                ' ColNameHeader is reused here for the saved ColNamesInCsv line; the ini entry
                ' written above still carried ColNameHeader=True.
                If rbtColNamesWith.Checked = True Then
                    ColNameHeader = "ColNamesInCsv=True"
                ElseIf rbtColNamesNotWith.Checked = True Then
                    ColNameHeader = "ColNamesInCsv=False"
                End If


                arlCsvSchema.Add(ColNameHeader)

                intCount = Me.clbTableColumns.CheckedItems.Count

                ' One ReferenceField line per checked reference column; loading the schema checks
                ' these columns again by exact name.
                For intCounter = 0 To intCount - 1
                    arlCsvSchema.Add("ReferenceField=" & Me.clbTableColumns.CheckedItems(intCounter).ToString)

                Next
                'Write the schema-ini
                blnResult = m_InsSchI.SaveSchema(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlSchemaName, arlCsvSchema, m_CsvClass, True)

            End If

        Catch ex As Exception
            MessageBox.Show("Error in CreateSchemaIniFile." & vbCrLf & ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDisplayRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisplayRefresh.Click
    End Sub

    ''' <summary>
    ''' Refreshes the preview grid for imports. It copies the first five lines of the CSV into a
    ''' temporary file in the same folder, writes a schema-ini entry for that copy, queries it
    ''' through a connection built on the folder, binds the result and deletes the copy. Afterwards
    ''' the schema-ini entry is rewritten for the original file so the folder's settings describe
    ''' the real CSV again. In export mode, or with no file chosen, it does nothing; any error shows
    ''' a single message box.
    ''' </summary>
    Private Sub RefreshSub()
        Dim dbcom As New CDbCom
        Dim arlColumns As Collections.ArrayList
        Dim arlWhereValues As Collections.ArrayList

        arlColumns = New Collections.ArrayList
        arlWhereValues = New Collections.ArrayList
        Dim iDt As New DataTable

        Try
            If ShowFormat <> eShowFormat.CSVExport Then

                '**************************************************************
                'ReCreate a temptable for getting datatypes for CAD raw-exports
                If Not m_strFileNameLong Is Nothing Then

                    'Read the original-csv-file and write the first rows into a new "Temp-File"
                    Dim iStream As System.IO.StreamReader = System.IO.File.OpenText(m_strFileNameLong)
                    Dim tmpFilePathLong As String = m_strPath
                    Dim line As String
                    Dim tmpFileName As String
                    Dim tmpfilePath As String
                    Dim fi As System.IO.FileInfo = Nothing
                    Dim i As Integer = 0
                    Dim sw As IO.StreamWriter = Nothing
                    Try

                    ' The copy is named after the file plus _Temp_ and the clock ticks, e.g.
                    ' parts_Temp_<ticks>.csv, so it never has the original's name and each refresh
                    ' uses a new one.
                    tmpFileName = m_strFile & "_Temp_" & Now.Ticks.ToString & "." & m_strExt
                    tmpFilePathLong = m_strPath & tmpFileName
                    fi = New System.IO.FileInfo(tmpFilePathLong)
                    sw = fi.AppendText

                    ' At most five lines are copied, e.g. a header plus four data rows, which
                    ' keeps the preview query small; a shorter file is copied whole.
                    Do While iStream.Peek() > -1 And i < 5
                        line = iStream.ReadLine()
                        sw.Write(line)
                        sw.Write(Environment.NewLine)
                        i += 1
                    Loop

                    'close the files
                    iStream.Close()
                    ' Closing the writer flushes the copied lines to disk before the schema entry
                    ' is written and the copy is queried.
                    sw.Close()

                    'Make the entry in schemafile
                    CreateSchemaIniFile(tmpFilePathLong, MyAction.WriteSchemaIni)


                    'Read of columns + datatype into arraylist()
                    Dim strDbType As String
                    Dim strConnectionstring As String
                    Dim strSystemname As String
                    ' The preview uses provider number 7 with a connection string built from the
                    ' folder alone; the copy's file name is passed as the table and * as the
                    ' selected values.
                    strDbType = dbcom.GetDbProvider_from_Nr(7)
                    strConnectionstring = dbcom.Build_ConnString(strDbType, m_strPath, "", "", "")

                    arlColumns.Add(tmpFileName)
                    arlWhereValues.Add(tmpFileName)
                    arlWhereValues.Add("*")
                    strSystemname = dbcom.GetProviderSystemname(7)
                    iDt = dbcom.SelectWhere(7, strSystemname, strConnectionstring, arlColumns, arlWhereValues, Nothing, Nothing, Nothing)

                    DataGridView1.DataSource = iDt
                    Dim wide As Integer
                    Dim i_col As Integer = DataGridView1.Columns.Count
                    Dim i_wide As Integer = DataGridView1.Width
                    Dim i_width As Integer

                    ' Columns share the grid width when each would get more than 100 pixels;
                    ' otherwise each is set to 100. For example, a 600-pixel grid gives 150 each
                    ' for 4 columns, but 600 / 10 = 60 for 10 columns, so those get 100 each.
                    If i_wide / i_col > 100 Then
                        For i_width = 0 To i_col - 1
                            DataGridView1.Columns(i_width).Width = DataGridView1.Width / i_col
                        Next i_width
                    Else
                        For i_width = 0 To i_col - 1
                            DataGridView1.Columns(i_width).Width = 100
                        Next 'i_width
                    End If

                    Finally
                        ' Cleanup runs even when the query fails, so the temporary copy does not
                        ' stay in the user's folder.
                        iStream.Close()
                        If sw IsNot Nothing Then sw.Close()
                        If fi IsNot Nothing Then fi.Delete()
                    End Try

                    'Write the entry in schemafile for the original file
                    CreateSchemaIniFile(FileNameLong:=m_strFileNameLong, ToDo:=MyAction.WriteSchemaIni)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error in RefreshSub.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Clicking a cell or a column header shows that column's datatype in the editor and selects
    ''' the whole column.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        DatatypeShow(Me.DataGridView1.CurrentCell.ColumnIndex)
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        DatatypeShow(e.ColumnIndex)
    End Sub


    ''' <summary>
    ''' Looks up the column name in m_arlColDec and shows its name and datatype in the editor
    ''' controls, then selects every cell of that column. The loop steps by four and stops at Count
    ''' - 4, so it only visits complete groups, and an unknown name leaves the editor unchanged.
    ''' Setting cbxDatatype.Text can raise its change events, which write the same datatype back
    ''' through NewColDecSub. Errors, such as a grid without rows, are swallowed.
    ''' </summary>
    Public Sub DatatypeShow(ByVal ColumnIndex As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim SelCol As Integer
        Dim ColumnName As String

        Try
            SelCol = ColumnIndex
            ColumnName = DataGridView1.Columns(SelCol).Name

            i = m_arlColDec.Count
            For j = 0 To i - 4 Step 4
                If m_arlColDec.Item(j + 1).ToString = ColumnName Then
                    Me.cbxDatatype.Text = ""
                    Me.txtDatatypeSize.Text = ""
                    lbColName.Text = ""
                    lbColName.Text = m_arlColDec.Item(j + 1).ToString
                    Me.cbxDatatype.Text = m_arlColDec.Item(j + 2).ToString
                End If
            Next j

            ' The current cell moves to the first row of the chosen column before the selection is
            ' reset, so NewColDecSub later edits this column.
            DataGridView1.CurrentCell = DataGridView1(SelCol, 0)

            i = DataGridView1.SelectedCells.Count
            For j = 0 To i - 1
                DataGridView1.SelectedCells.Item(j).Selected = False
            Next

            i = DataGridView1.RowCount
            For j = 0 To i - 1
                DataGridView1.Item(SelCol, j).Selected = True
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears the box on each key press so the typed character replaces the old one and the custom
    ''' delimiter stays a single character.
    ''' </summary>
    Private Sub txtOtherDelimiter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherDelimiter.KeyDown
        If txtOtherDelimiter.TextLength > 0 Then txtOtherDelimiter.Text = ""
    End Sub

    ''' <summary>
    ''' Same single-character rule for the custom qualifier.
    ''' </summary>
    Private Sub txtOtherQualifier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherQualifier.KeyDown
        If txtOtherQualifier.TextLength > 0 Then txtOtherQualifier.Text = ""
    End Sub

    ''' <summary>
    ''' Sets the form up for ShowFormat, fills the decimal and datatype lists, makes sure the schema
    ''' table exists, lists the schemas of this format's class and reselects the one used last.
    ''' Setup errors are swallowed, and the wizard then starts with Scheduler(0) regardless.
    ''' </summary>
    Private Sub FormCSVImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim arlSchemaNames As New Collections.ArrayList
        Dim reg As New CRegistry
        Dim intCounter As Integer
        Dim intCount As Integer
        Dim strValue As String = ""
        Dim strKey As String
        Dim blnFound As Boolean
        Dim intIndex As Integer

        ' Registry path per format under Software of the current user, holding the last used
        ' SchemaName; Scheduler builds the same path when it stores the choice.
        strKey = "CAD Systeme Nordanix\MRPLINK\10.0\Forms\" _
            & "CSVImportAndExport\" _
            & ShowFormat.ToString & "\"

        Try
            Me.Height = 500
            ' CInt of the enum: 0 Partstock, 1 CadstarParts, 2 Partslist, 3 CSVExport.
            Select Case CInt(ShowFormat)
                Case 1
                    m_CsvClass = "CadstarParts"
                    Me.Text = ShowFormat.ToString
                Case 2
                    m_CsvClass = "Partslist"
                    Me.Text = ShowFormat.ToString

                Case 0
                    m_CsvClass = "PartsStock"
                    Me.Text = ShowFormat.ToString
                    ' Checking the existing-table option fills cboExistingTables through
                    ' rbtTableExistingTable_CheckedChanged, and the loop below searches that list.
                    ' A table named PARTSSTOCK (in any case) is then fixed as the target, and the
                    ' table choice is locked.
                    Me.rbtTableExistingTable.Checked = True
                    intCount = Me.cboExistingTables.Items.Count

                    For intIndex = 0 To intCount - 1
                        If Me.cboExistingTables.Items(intIndex).ToString.ToUpper = "PARTSSTOCK" Then
                            Me.rbtTableExistingTable.Checked = True
                            Me.cboExistingTables.Text = Me.cboExistingTables.Items(intIndex).ToString
                            rbtTableNewTable.Enabled = False
                            cboExistingTables.Enabled = False
                        End If

                    Next

                Case 3
                    m_CsvClass = "CSVExport"
                    Me.Text = ShowFormat.ToString
                    ' Export mode relabels the schema group, enables the header option, hides the
                    ' decimal box and the preview grid, and shrinks the form to fit.
                    Me.gbxImportSchema.Text = "Export-Schema"
                    gbxCsvWithColNames.Enabled = True
                    Me.gbxDecimalSymbol.Visible = False
                    Me.DataGridView1.Visible = False
                    Me.Panel2.Size = New Size(483, 100)
                    Me.Size = New Size(491, 300)
            End Select

            ' Index 0 selects . as the decimal symbol until a loaded schema changes it.
            With Me.cbxDecimal
                .Items.Add(".")
                .Items.Add(",")
                .SelectedIndex = 0
            End With

            'Datatypes depending on the provider
            Select Case CDbCom.g_Providernummer

                ' Datatype choices per provider number; entries ending in () take their size from
                ' txtDatatypeSize. Provider 2 starts on nvarchar() and provider 5 on
                ' NVARCHAR(MAX); for other providers this code leaves the list untouched.
                Case 2
                    Me.cbxDatatype.Items.Clear()
                    Me.cbxDatatype.Items.Add("bigint")
                    Me.cbxDatatype.Items.Add("smallint")
                    Me.cbxDatatype.Items.Add("float")
                    Me.cbxDatatype.Items.Add("nchar()")
                    Me.cbxDatatype.Items.Add("nvarchar()")
                    Me.cbxDatatype.Items.Add("char()")
                    Me.cbxDatatype.Items.Add("varchar()")
                    Me.cbxDatatype.Items.Add("datetime")
                    Me.cbxDatatype.SelectedIndex = 4

                Case 5
                    Me.cbxDatatype.Items.Clear()
                    Me.cbxDatatype.Items.Add("bigint")
                    Me.cbxDatatype.Items.Add("smallint")
                    Me.cbxDatatype.Items.Add("float")
                    Me.cbxDatatype.Items.Add("nchar()")
                    Me.cbxDatatype.Items.Add("nvarchar()")
                    Me.cbxDatatype.Items.Add("char()")
                    Me.cbxDatatype.Items.Add("varchar()")
                    Me.cbxDatatype.Items.Add("datetime")
                    Me.cbxDatatype.Items.Add("NVARCHAR(MAX)")
                    Me.cbxDatatype.SelectedIndex = 8
            End Select

            ' Default text passed to the import as the maximum row length.
            txtMaxRowLength.Text = "8000"

            'Test if csvschema table exist, if not -> create
            m_InsSchI.CreateSchemaIniTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)


            'Getting the schema-names out of the DB into a combobox for selection
            arlSchemaNames = m_InsSchI.GetSchemaNames(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, m_CsvClass)

            ' The names were filtered by m_CsvClass, so each format lists only the schemas saved
            ' under its class.
            intCount = arlSchemaNames.Count


            For intCounter = 0 To intCount - 1
                Me.cboSchemaName.Items.Add(arlSchemaNames(intCounter).ToString)
            Next intCounter

            'Get last selected schemaname from registry

            blnFound = False
            ' Registers the SchemaName value with an empty default before it is read below.
            reg.AddNewKey("Software", strKey, "SchemaName", "", CRegistry.eRegFolder.CurrentUser)

            Dim strSchemaName As String
            ' Setting SelectedIndex raises cboSchemaName.SelectedIndexChanged, which loads that
            ' schema into the form. A stored name that no longer exists falls back to the first
            ' entry, and when no schemas exist the new-schema option is chosen instead.
            If intCount > 0 Then
                strSchemaName = reg.GetKeyValue("Software", strKey, "SchemaName", CRegistry.eRegFolder.CurrentUser)

                If strSchemaName <> "" Then
                    For intIndex = 0 To intCount - 1
                        If Me.cboSchemaName.Items(intIndex).ToString = strSchemaName Then
                            Me.cboSchemaName.SelectedIndex = intIndex
                            blnFound = True
                            Exit For
                        End If
                    Next


                    'if last selected schema is deleted -> select first
                    If blnFound = False Then Me.cboSchemaName.SelectedIndex = 0

                Else
                    Me.cboSchemaName.SelectedIndex = 0
                End If
            Else
                Me.rbtSchemaNewSchema.Checked = True
            End If


        Catch ex As Exception

        End Try

        ' Runs outside the Try, so the wizard starts even when setup failed. Step 0 opens the file
        ' dialog, so a file picked there replaces any FileName loaded with the schema.
        Scheduler(0)

    End Sub

    ''' <summary>
    ''' Resets the column declarations to defaults taken from the CSV header.
    ''' </summary>
    Private Sub cmdListColsIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListColsIni.Click
        BuildColDecArrayList()

    End Sub

    ''' <summary>
    ''' Reads the header names of the chosen CSV using the current delimiter and qualifier. It
    ''' returns an empty list in export mode or when no file is set, so callers can loop over the
    ''' result without checks.
    ''' </summary>
    Public Function GetColNames() As Collections.ArrayList
        'Take out of the existing csv the columnnames
        Dim strSeperator As Char
        Dim strQualifier As Char
        Dim cs As New CString
        Dim arlHeaders As New Collections.ArrayList

        If Me._ShowFormat <> eShowFormat.CSVExport Then

            ' Delimiter and qualifier are resolved as in ImportCSVFile, except that an
            ' unrecognised option falls back to the default Char instead of aborting.
            If Me.rbtComma.Checked = True Then
                strSeperator = Microsoft.VisualBasic.Chr(44)
            ElseIf Me.rbtSemicolon.Checked = True Then
                strSeperator = Microsoft.VisualBasic.Chr(59)
            ElseIf Me.rbtPipe.Checked = True Then
                strSeperator = Microsoft.VisualBasic.Chr(124)
            ElseIf Me.rbtOtherDelimiter.Checked = True Then
                Try
                    strSeperator = CChar(Me.txtOtherDelimiter.Text)
                Catch ex As Exception
                    MessageBox.Show("Delimitervalue is invalid.")
                End Try
            Else
                MessageBox.Show("Error in csvimport. Can't identify seperator")
                strSeperator = Nothing
            End If

            If Me.rbtQualQuot.Checked = True Then
                strQualifier = Microsoft.VisualBasic.Chr(34)
            ElseIf Me.rbtQualNone.Checked = True Then
                strQualifier = Nothing
            ElseIf Me.rbtOtherQualifier.Checked = True Then
                Try
                    strQualifier = CChar(Me.txtOtherQualifier.Text)
                Catch ex As Exception
                    MessageBox.Show("Qualifiervalue is invalid.")
                End Try
            Else
                MessageBox.Show("Error in csvimport. Can't identify qualifier.")
                strQualifier = Nothing
            End If

            If Not m_strFileNameLong Is Nothing Then
                arlHeaders = cs.CSVHeaderToArraylist(m_strFileNameLong, strSeperator, strQualifier, m_eCountryFormat)
            End If
        End If
        Return arlHeaders
    End Function


    ''' <summary>
    ''' Replaces m_arlColDec with one default group per CSV header, using the datatype
    ''' varchar(1000); e.g. headers PartNo and Qty give eight entries. Only provider numbers 2 and 5
    ''' get entries; for any other provider the list stays empty after the Clear.
    ''' </summary>
    Public Sub BuildColDecArrayList()
        Dim intCount As Integer
        Dim intCounter As Integer
        Dim cs As New CString
        Dim arlColDec As New Collections.ArrayList

        arlColDec = GetColNames()

        intCount = arlColDec.Count
        m_arlColDec.Clear()

        Select Case CDbCom.g_Providernummer
            Case 2, 5

                For i As Integer = 0 To intCount - 1
                    m_arlColDec.Add("")
                    m_arlColDec.Add(arlColDec(i).ToString)
                    m_arlColDec.Add("varchar(1000)") 'for more than 255 characters - Default-Text-Size
                    m_arlColDec.Add("")
                Next i
        End Select

    End Sub

    Private Sub cmdNewColDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewColDec.Click
        NewColDecSub()


    End Sub

    ''' <summary>
    ''' Writes the datatype shown in cbxDatatype into the m_arlColDec group of the grid's current
    ''' column. It is called when the datatype selection or size changes and from cmdNewColDec. With
    ''' no current cell, the exception is swallowed and nothing changes.
    ''' </summary>
    Public Sub NewColDecSub()
        Dim i As Integer
        Dim j As Integer
        Dim SelCol As Integer
        Dim ColumnName As String
        Try

            SelCol = DataGridView1.CurrentCell.ColumnIndex
            ColumnName = DataGridView1.Columns(SelCol).Name

            i = m_arlColDec.Count

            For j = 0 To i - 4 Step 4
                If m_arlColDec.Item(j + 1).ToString = ColumnName Then
                    m_arlColDec.Item(j + 2) = Me.cbxDatatype.Text
                End If
            Next j

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets only the digits 0 to 9 (codes 48 to 57) and backspace (8) into the size box. Every
    ''' other key is marked handled and dropped, so the size text stays numeric.
    ''' </summary>
    Private Sub txtDatatypeSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDatatypeSize.KeyPress


        Dim keyAsc As Integer = Convert.ToInt32(e.KeyChar)

        Select Case keyAsc
            Case 48 To 57, 8
            Case Else
                e.Handled = True 'unhandled events are passed to the active control
        End Select
        Return
    End Sub

    ''' <summary>
    ''' Rewrites the size inside the parentheses of the current datatype and stores it for the
    ''' column. InStr is 1-based, so Substring(0, InStr) keeps everything up to and including the
    ''' '(': nvarchar(50) with size 200 becomes nvarchar( and then nvarchar(200). Types without '('
    ''' and the (MAX) form are left alone.
    ''' </summary>
    Private Sub txtDatatypeSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatatypeSize.TextChanged

        Dim i As Integer
        Dim j As Integer
        Dim SelCol As Integer
        Dim ColumnName As String
        Dim strText As String
        strText = Me.cbxDatatype.Text

        'Change size for DataType like bigint(...)
        If InStr(strText, "(") > 0 And InStr(strText, "(MAX)") < 1 Then
            strText = strText.Substring(0, InStr(strText, "("))
            strText = strText & Me.txtDatatypeSize.Text & ")"
            Me.cbxDatatype.Text = strText
            NewColDecSub()
        End If
    End Sub

    Private Sub txtMaxRowLength_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRowLength.KeyPress
        Dim MyKey As Integer
    End Sub

    ''' <summary>
    ''' Shows the panel for StepCounter in the workflow chosen by ShowFormat and runs the final
    ''' action on the last step. Step 0 opens a file dialog, then advances m_intStep and calls
    ''' itself, so the user starts on the schema panel. Step 2 stores the chosen schema name in the
    ''' registry for the next start. Each step hides all panels first, so only its own panel is
    ''' visible and fills the form.
    ''' </summary>
    Public Sub Scheduler(ByVal StepCounter As Integer)
        Dim strKey As String = "CAD Systeme Nordanix\MRPLINK\10.0\Forms\" _
            & "CSVImportAndExport\" _
            & ShowFormat.ToString & "\"


        Dim reg As New CRegistry

        Select Case CInt(ShowFormat)

            ' Export steps: 0 save dialog, 1 schema, 2 delimited style, 3 delimiter and qualifier,
            ' 4 export and close.
            Case 3 'CSVExport
                Select Case StepCounter
                    Case 0
                        HidePanels()
                        SaveFileDialogSub()
                        m_intStep += 1
                        Scheduler(m_intStep)

                    Case 1

                        HidePanels()
                        ' Back is disabled on the first step it could reach, since cmdBack never
                        ' goes below step 1.
                        Me.cmdBack.Enabled = False
                        Me.pnlSchema.Enabled = True
                        Me.pnlSchema.Visible = True
                        Me.pnlSchema.Dock = DockStyle.Fill

                    Case 2
                        ' A new schema's name is stored as typed; for an existing schema, the
                        ' selected list entry is stored.
                        If rbtSchemaNewSchema.Checked = True Then
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.txtNewSchemaName.Text, CRegistry.eRegFolder.CurrentUser)
                        Else
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.cboSchemaName.Items(Me.cboSchemaName.SelectedIndex).ToString, CRegistry.eRegFolder.CurrentUser)
                        End If
                        ' Back becomes usable from step 2 on.
                        Me.cmdBack.Enabled = True
                        HidePanels()

                        Me.pnlDelimitedStyle.Visible = True
                        Me.pnlDelimitedStyle.Dock = DockStyle.Fill

                    Case 3
                        HidePanels()

                        Me.pnlDelimiterQualifier.Visible = True
                        Me.pnlDelimiterQualifier.Dock = DockStyle.Fill

                    Case 4

                        ' The form closes after the export whether or not it succeeded.
                        ExportCSV()
                        Me.Close()

                End Select


            ' Partstock steps: 0 open dialog, 1 schema, 2 delimited style, 3 delimiter and
            ' qualifier, 4 table selection, 5 import.
            Case 0
                'PartsStock
                Select Case StepCounter
                    Case 0
                        HidePanels()
                        OpenFileDialogSub()
                        m_intStep += 1
                        Scheduler(m_intStep)
                    Case 1
                        HidePanels()
                        Me.pnlSchema.Visible = True
                        Me.pnlSchema.Dock = DockStyle.Fill

                    Case 2
                        If rbtSchemaNewSchema.Checked = True Then
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.txtNewSchemaName.Text, CRegistry.eRegFolder.CurrentUser)
                        Else
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.cboSchemaName.Items(Me.cboSchemaName.SelectedIndex).ToString, CRegistry.eRegFolder.CurrentUser)
                        End If

                        HidePanels()
                        Me.pnlDelimitedStyle.Visible = True
                        Me.pnlDelimitedStyle.Dock = DockStyle.Fill
                    Case 3

                        HidePanels()
                        Me.pnlDelimiterQualifier.Visible = True
                        Me.pnlDelimiterQualifier.Dock = DockStyle.Fill
                        ' Step 3 can also be reached by going back from step 4, so the forward
                        ' caption is restored here.
                        cmdForward.Text = "Forward>"

                    Case 444  'Zum Datatypes bewerten nicht verwenden

                        HidePanels()
                        Me.pnlColDef.Visible = True
                        Me.pnlColDef.Dock = DockStyle.Fill

                        If Me.rbtSchemaNewSchema.Checked = True Then
                            BuildColDecArrayList()
                        End If
                        cmdForward.Text = "Forward>"
                    Case 4
                        HidePanels()
                        Me.pnlTableSelect.Visible = True
                        Me.pnlTableSelect.Dock = DockStyle.Fill
                        ' The caption shows that the next Forward starts the import.
                        Me.cmdForward.Text = "Import now"

                    ' Import step: report lines before and after the import go to PS_Import.csv in
                    ' the application temp folder, and the wait cursor shows while the import
                    ' runs.
                    Case 5
                        Dim ImportOK As Boolean
                        Dim MyTimespan As New CTimeSpan
                        MyTimespan.Path = CMyApp.g_TempFolder
                        MyTimespan.Filename = "PS_Import.csv"
                        MyTimespan.StartTimer()

                        Me.Cursor = Cursors.WaitCursor
                        MyTimespan.WriteReportLine("Start import")
                        ImportOK = ImportCSVFile()
                        Me.Cursor = Cursors.Default
                        MyTimespan.WriteReportLine("End import. Result: " & ImportOK.ToString)

                        'Try to refresh other openforms
                        Dim frm As Form
                        ' After the import, each open main form matched by its Name and showing
                        ' Partstock saves its registry settings, reloads its property columns,
                        ' filter grid and tree, reads the settings back and searches again, so the
                        ' new data appears without reopening it.
                        For Each frm In My.Application.OpenForms

                            Dim frmMain As New FormMain 'FormMain
                            If frm.Name = frmMain.Name Then

                                frmMain = CType(frm, FormMain)
                                If frmMain.ShowFormat = FormColumnMapping.MyShowFormat.Partstock Then
                                    Dim mycAllPartsStock As New CPartsStock

                                    frmMain.WriteRegistryEntries()

                                    frmMain.AllColumns = mycAllPartsStock.GetAllPartsStockProperties _
                                    (CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                        CDbCom.g_ConnectionString)

                                    frmMain.g_dtProperties = frmMain.CreatePropertyTable(CMyApp.g_blnFilterFullList)
                                    frmMain.LoadFilterDgv()
                                    frmMain.ReadRegistryEntries()
                                    frmMain.FillTree()
                                    frmMain.Show()

                                    frmMain.Searching(False, False, False)
                                End If
                            End If

                        Next

                        MyTimespan.WriteReportLine("End refresh forms")
                        ' A failed import keeps the wizard open on this step; Forward stays at the
                        ' cap and reruns the import.
                        If ImportOK = True Then
                            Me.Close()
                        End If

                End Select

            ' CadstarParts and Partslist work like Partstock, except that step 4 edits the column
            ' definitions, step 5 selects the table and step 6 imports.
            Case Else ' CadstarParts & PartsList

                Select Case StepCounter

                    Case 0
                        HidePanels()
                        OpenFileDialogSub()
                        m_intStep += 1
                        Scheduler(m_intStep)
                    Case 1
                        HidePanels()
                        Me.pnlSchema.Visible = True
                        Me.pnlSchema.Dock = DockStyle.Fill

                    Case 2
                        ' A new schema also forces a new table, which fills the unique-column list
                        ' from the CSV header through rbtTableNewTable_CheckedChanged.
                        If Me.rbtSchemaNewSchema.Checked = True Then
                            'make temp ,newname
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.txtNewSchemaName.Text, CRegistry.eRegFolder.CurrentUser)
                            rbtTableNewTable.Checked = True
                        Else
                            reg.SetKeyValue("Software", strKey, "SchemaName", Me.cboSchemaName.Items(Me.cboSchemaName.SelectedIndex).ToString, CRegistry.eRegFolder.CurrentUser)
                        End If

                        HidePanels()
                        Me.pnlDelimitedStyle.Visible = True
                        Me.pnlDelimitedStyle.Dock = DockStyle.Fill


                    Case 3

                        HidePanels()
                        Me.pnlDelimiterQualifier.Visible = True
                        Me.pnlDelimiterQualifier.Dock = DockStyle.Fill

                    Case 4

                        HidePanels()
                        Me.pnlColDef.Visible = True
                        Me.pnlColDef.Dock = DockStyle.Fill

                        ' Defaults are built only for a new schema; an existing schema keeps the
                        ' definitions loaded with it.
                        If Me.rbtSchemaNewSchema.Checked = True Then
                            BuildColDecArrayList()
                        End If
                        ' Restores the caption when the user returns from the table step.
                        cmdForward.Text = "Forward>"

                    Case 5
                        HidePanels()
                        Me.pnlTableSelect.Visible = True
                        Me.pnlTableSelect.Dock = DockStyle.Fill
                        Me.cmdForward.Text = "Import now"

                    Case 6
                        Dim ImportOK As Boolean
                        'Insert actual csv into schema-ini

                        Me.Cursor = Cursors.WaitCursor
                        ImportOK = ImportCSVFile()
                        Me.Cursor = Cursors.Default

                        If ImportOK = True Then
                            Me.Close()
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Hides and undocks all five step panels; Scheduler calls this before showing the next panel,
    ''' so a fill-docked panel from the previous step does not stay on top.
    ''' </summary>
    Public Sub HidePanels()
        Me.pnlDelimitedStyle.Visible = False
        Me.pnlDelimiterQualifier.Visible = False
        Me.pnlTableSelect.Visible = False
        Me.pnlColDef.Visible = False
        Me.pnlSchema.Visible = False

        Me.pnlDelimitedStyle.Dock = DockStyle.None
        Me.pnlDelimiterQualifier.Dock = DockStyle.None
        Me.pnlTableSelect.Dock = DockStyle.None
        Me.pnlColDef.Dock = DockStyle.None
        Me.pnlSchema.Dock = DockStyle.None
    End Sub


    ''' <summary>
    ''' Picks another CSV, refreshes the preview and resets the column declarations, in this order
    ''' because both later calls read the m_strFileNameLong set by the dialog.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialogSub()
        RefreshSub()
        BuildColDecArrayList()

    End Sub

    ''' <summary>
    ''' Loads the selected schema into the form in several passes over its lines. The first pass
    ''' sets the target table, the second the reference fields, and the third the delimiter, decimal
    ''' symbol, qualifier, file name and header option; for imports the column definitions follow.
    ''' The reference pass must follow the table pass, since only then does clbTableColumns hold the
    ''' table's columns. The method ends with RefreshSub so the preview uses the loaded settings.
    ''' </summary>
    Private Sub cbxSchemaName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchemaName.SelectedIndexChanged
        Dim strTableName As String
        Dim strValue As String
        Dim tmp As String
        Dim arlSchemaName As New Collections.ArrayList
        Dim arlFullSchema As New Collections.ArrayList
        Dim cs As New CString

        arlSchemaName.Add(CType(sender, ComboBox).Text)

        arlFullSchema = m_InsSchI.GetSchema(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlSchemaName, False)

        Dim i As Integer
        Dim ii As Integer
        Dim iii As Integer
        Dim intCount As Integer

        intCount = arlFullSchema.Count
        For i = 0 To intCount - 1
            tmp = arlFullSchema(i).ToString

            ' Values are cut after the first '=' (InStr is 1-based, so Substring(InStr) starts
            ' just past it), e.g. TableName=Parts gives Parts. If the table exists, update mode on
            ' that table is chosen and its columns are listed; otherwise a new table with that
            ' name is set up and the CSV headers are offered for unique indexes.
            If InStr(tmp, "TableName=") > 0 Then
                strTableName = tmp.Substring(InStr(tmp, "="))
                'Check if Tablename in the schema is actually an existing table
                Dim dbcom_L1 As New CDbCom_L1
                Dim blnTableExists As Boolean
                Dim arlTables As New Collections.ArrayList
                arlTables.Add(strTableName)
                blnTableExists = dbcom_L1.TableExist(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlTables)

                Dim arlColName As New Collections.ArrayList
                If blnTableExists = True Then
                    Me.rbtTableExistingTable.Checked = True
                    Me.rbtTableNewTable.Checked = False
                    Me.cboExistingTables.Text = strTableName
                    Me.rbtExistingTableUpdate.Checked = True

                    Me.clbTableColumns.Items.Clear()
                    arlColName = dbcom_L1.GetAllColumnAliasFromTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlTables, False, True)
                    iii = arlColName.Count
                    Me.clbTableColumns.Items.Clear()
                    For ii = 0 To iii - 1
                        Dim SamTempName As String
                        SamTempName = arlColName(ii).ToString
                        'Füge Spalten nur hinzu wenn kein SYSTEM_MRPLINK_... in der Spalte vorhanden
                        If Not SamTempName.IndexOf("SYSTEM_MRPLINK_") >= 0 Then
                            Me.clbTableColumns.Items.Add(SamTempName)
                        End If

                    Next
                Else
                    Me.rbtTableExistingTable.Checked = False
                    Me.rbtTableNewTable.Checked = True
                    Me.txtTableName.Text = strTableName
                    'Schreibe die Spalten raus
                    arlColName = GetColNames()
                    Me.clbTableUniqueSelect.Items.Clear()
                    iii = arlColName.Count
                    For ii = 0 To iii - 1
                        Me.clbTableUniqueSelect.Items.Add(arlColName(ii).ToString)
                    Next
                End If

            End If

        Next

        'Check for reference Field
        For i = 0 To intCount - 1
            tmp = arlFullSchema(i).ToString
            ' Each ReferenceField line checks the first list entry with exactly that name; names
            ' not in the list are ignored.
            If InStr(tmp, "ReferenceField=") > 0 Then
                Dim SamRefField As String
                SamRefField = tmp.Substring(InStr(tmp, "="))

                'Find position of Field in listbox
                Dim posIndex As Integer
                Dim dbcom_L1 As New CDbCom_L1
                Dim arlTables As New Collections.ArrayList
                arlTables.Add(strTableName)
                Dim maxEintrag As Integer
                maxEintrag = Me.clbTableColumns.Items.Count
                For ii = 0 To maxEintrag - 1
                    If Me.clbTableColumns.Items(ii).ToString = SamRefField Then
                        Me.clbTableColumns.SetItemChecked(ii, True)
                        Exit For
                    End If
                Next
            End If
        Next

        For i = 0 To intCount - 1
            tmp = arlFullSchema(i).ToString
            If InStr(tmp, "Format=Delimited") > 0 Then

                ' The character right after '(' is the delimiter: in Format=Delimited(;) InStr
                ' finds '(' at 17, and Substring(17, 1) gives ;. Any other character selects the
                ' custom option with that character.
                strValue = tmp.Substring(InStr(tmp, "("), 1)
                'Delimiter
                Select Case strValue
                    Case ","
                        Me.rbtComma.Checked = True
                        Me.rbtSemicolon.Checked = False
                        Me.rbtPipe.Checked = False
                        Me.rbtOtherDelimiter.Checked = False
                        Me.txtOtherDelimiter.Text = ""
                    Case ";"
                        Me.rbtSemicolon.Checked = True
                        Me.rbtComma.Checked = False
                        Me.rbtPipe.Checked = False
                        Me.rbtOtherDelimiter.Checked = False
                        Me.txtOtherDelimiter.Text = ""
                    Case "|"
                        Me.rbtPipe.Checked = True
                        Me.rbtComma.Checked = False
                        Me.rbtSemicolon.Checked = False
                        Me.rbtOtherDelimiter.Checked = False
                        Me.txtOtherDelimiter.Text = ""
                    Case Else
                        Me.rbtOtherDelimiter.Checked = True
                        Me.txtOtherDelimiter.Text = strValue
                        Me.rbtComma.Checked = False
                        Me.rbtSemicolon.Checked = False
                        Me.rbtPipe.Checked = False
                End Select

            ElseIf InStr(tmp, "DecimalSymbol=") > 0 Then

                ' This branch also matches CurrencyDecimalSymbol=, which carries the same
                ' character; values other than . and , leave the box unchanged.
                strValue = tmp.Substring(InStr(tmp, "="), 1)
                Select Case strValue
                    Case "."
                        Me.cbxDecimal.SelectedIndex = 0
                    Case ","
                        Me.cbxDecimal.SelectedIndex = 1
                End Select

            ElseIf InStr(tmp, "TextDelimiter=") > 0 Then

                'Qualifiervalue is checked if there is a value after "="
                If InStr(tmp, "=") < tmp.Length Then
                    ' A double quote selects the quote option, and the word none is turned into
                    ' the empty value, which selects no qualifier. With TextDelimiter= and nothing
                    ' after it, InStr gives 14, which equals the length, so the outer else branch
                    ' selects no qualifier too.
                    strValue = tmp.Substring(InStr(tmp, "="), 1)
                    If tmp.Substring(InStr(tmp, "=")).Trim.ToUpper = "NONE" Then strValue = ""
                    Select Case strValue
                        Case Chr(34)
                            Me.rbtQualQuot.Checked = True
                            Me.rbtQualNone.Checked = False
                            Me.rbtOtherQualifier.Checked = False
                        Case ""
                            Me.rbtQualQuot.Checked = False
                            Me.rbtQualNone.Checked = True
                            Me.rbtOtherQualifier.Checked = False
                        Case Else
                            Me.rbtQualQuot.Checked = False
                            Me.rbtQualNone.Checked = False
                            Me.rbtOtherQualifier.Checked = True
                            Me.txtOtherQualifier.Text = strValue
                    End Select
                Else
                    Me.rbtQualQuot.Checked = False
                    Me.rbtQualNone.Checked = True
                    Me.rbtOtherQualifier.Checked = False
                End If

            ElseIf InStr(tmp, "FileName=") > 0 Then

                ' In export mode the stored path is ignored because the save dialog sets the
                ' target; for imports it replaces the current file and its path parts.
                If Not ShowFormat = eShowFormat.CSVExport Then

                    m_strFileNameLong = tmp.Substring(InStr(tmp, "="))

                    cs.FileSplit(m_strFileNameLong, m_strPath, m_strFile, m_strExt)
                End If

            ElseIf InStr(tmp, "ColNamesInCsv=") > 0 Then
                strValue = tmp.Substring(InStr(tmp, "="))

                If Trim(strValue.ToUpper) = "TRUE" Then
                    Me.rbtColNamesWith.Checked = True
                Else
                    Me.rbtColNamesNotWith.Checked = True
                End If

            End If

        Next
        'Build the ColDecArray only for imports
        If Not ShowFormat = eShowFormat.CSVExport Then

            ' Column definitions are fetched again with the True flag, and each returned line is
            ' split at its first '=' and first comma. ColumnDef1=PartNo,varchar(1000) has '=' at
            ' 11 and ',' at 18, giving the length 18 - 1 - 11 = 6, the name PartNo and the type
            ' varchar(1000). Each line becomes one four-entry group in m_arlColDec.
            arlFullSchema.Clear()
            arlFullSchema = m_InsSchI.GetSchema(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlSchemaName, True)
            intCount = arlFullSchema.Count
            m_arlColDec.Clear()
            For i = 0 To intCount - 1
                Dim SamColDef As Integer
                Dim SamColNameCounter As Integer
                Dim SamColNameChar As Integer
                Dim SamColName As String
                Dim SamDatatype As String

                tmp = arlFullSchema(i).ToString
                SamColNameCounter = InStr(tmp, "=")
                SamColNameChar = InStr(tmp, ",")
                SamColDef = SamColNameChar - 1 - SamColNameCounter
                SamColName = tmp.Substring(SamColNameCounter, SamColDef)
                SamDatatype = tmp.Substring(SamColNameChar)
                m_arlColDec.Add("")
                m_arlColDec.Add(SamColName)
                m_arlColDec.Add(SamDatatype)
                m_arlColDec.Add("")
            Next

        End If

        RefreshSub()

    End Sub


    Private Sub rbtExistingTableUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtExistingTableUpdate.CheckedChanged
        Dim intCount As Integer
        Dim intCounter As Integer
        Dim dbCom_L1 As New CDbCom_L1
        Dim arlTableNames As New Collections.ArrayList
        Dim arlColDefByName As New Collections.ArrayList

    End Sub

    ''' <summary>
    ''' Switches the table panel between an existing table and a new one. When checked, it reloads
    ''' cboExistingTables from the current database and enables the update and replace options and
    ''' the reference list; when unchecked, it enables the new-table name instead.
    ''' </summary>
    Private Sub rbtTableExistingTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtTableExistingTable.CheckedChanged
        Dim intCount As Integer
        Dim intCounter As Integer
        Dim dbCom_L1 As New CDbCom_L1
        Dim arlTableNames As New Collections.ArrayList
        Dim arlColDefByName As New Collections.ArrayList

        Me.cboExistingTables.Items.Clear()

        If Me.rbtTableExistingTable.Checked = True Then
            'Getting the tables from DB into a combobox for selection
            Me.gbxExistingTableAction.Enabled = True
            Me.rbtExistingTableUpdate.Enabled = True
            Me.rbtExistingTableReplace.Enabled = True
            Me.clbTableColumns.Enabled = True
            Me.cboExistingTables.Enabled = True
            Me.txtTableName.Enabled = False

            arlTableNames.Add(Me.cboExistingTables.Text)

            arlColDefByName = dbCom_L1.GetTablesFromCurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

            intCount = arlColDefByName.Count - 1
            For intCounter = 0 To intCount
                Me.cboExistingTables.Items.Add(arlColDefByName(intCounter).ToString)
            Next intCounter

        Else
            Me.rbtExistingTableUpdate.Enabled = False
            Me.rbtExistingTableReplace.Enabled = False
            Me.clbTableColumns.Enabled = False
            Me.cboExistingTables.Enabled = False
            Me.txtTableName.Enabled = True
        End If

        ' Sorting is switched on after filling, so the table list appears in alphabetical order.
        Me.cboExistingTables.Sorted = True
    End Sub

    ''' <summary>
    ''' Lists the selected table's columns as reference candidates, sorted by name and without names
    ''' containing SYSTEM_MRPLINK_.
    ''' </summary>
    Private Sub cbxExistingTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExistingTables.SelectedIndexChanged
        Dim arlColName As Collections.ArrayList
        Dim arlUniqueCol As Collections.ArrayList
        Dim arlWhereVaules As Collections.ArrayList
        Dim dbCom_L1 As New CDbCom_L1
        Dim dt As New DataTable
        Dim ii As Integer
        Dim intCount As Integer
        Dim SamTempName As String

        arlWhereVaules = New Collections.ArrayList
        arlUniqueCol = New Collections.ArrayList
        arlColName = New Collections.ArrayList

        Me.clbTableColumns.Items.Clear()

        'Getting selected columnnnames from the table to bind into the listbox
        Dim strTableName As String
        strTableName = Me.cboExistingTables.Text

        arlWhereVaules.Add(strTableName)

        arlColName = dbCom_L1.GetAllColumnAliasFromTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlWhereVaules, False, True)

        intCount = arlColName.Count
        Me.clbTableColumns.Items.Clear()
        For ii = 0 To intCount - 1
            SamTempName = arlColName(ii).ToString
            'Füge Spalten nur hinzu wenn kein SYSTEM_MRPLINK_... in der Spalte vorhanden
            If Not SamTempName.IndexOf("SYSTEM_MRPLINK_") >= 0 Then
                Me.clbTableColumns.Items.Add(SamTempName)
            End If

        Next

        Me.clbTableColumns.Sorted = True
    End Sub

    ''' <summary>
    ''' Toggles between picking a saved schema and naming a new one; choosing a new schema also
    ''' refreshes the preview.
    ''' </summary>
    Private Sub rbtSchemaExistingSchema_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtSchemaExistingSchema.CheckedChanged
        If Me.rbtSchemaExistingSchema.Checked = True Then
            Me.cboSchemaName.Enabled = True
            Me.txtNewSchemaName.Enabled = False
        Else
            Me.cboSchemaName.Enabled = False
            Me.txtNewSchemaName.Enabled = True
            Me.RefreshSub()
        End If
    End Sub


    ''' <summary>
    ''' Each delimiter or qualifier change reloads the preview with the new settings. A switch
    ''' between two radio buttons raises CheckedChanged on both, so the preview is rebuilt twice.
    ''' </summary>
    Private Sub rbtComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtComma.CheckedChanged
        RefreshSub()
    End Sub

    Private Sub rbtSemicolon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtSemicolon.CheckedChanged
        RefreshSub()
    End Sub
    Private Sub rbtPipe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtPipe.CheckedChanged
        RefreshSub()
    End Sub
    Private Sub txtOtherDelimiter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherDelimiter.TextChanged
        RefreshSub()
    End Sub
    Private Sub rbtQualQuot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtQualQuot.CheckedChanged
        RefreshSub()
    End Sub
    Private Sub rbtQualNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtQualNone.CheckedChanged
        RefreshSub()
    End Sub
    Private Sub txtOtherQualifier_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherQualifier.TextChanged
        RefreshSub()
    End Sub

    Private Sub cbxDecimal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDecimal.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Stores a newly chosen datatype for the current grid column.
    ''' </summary>
    Private Sub cbxDatatype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDatatype.SelectedIndexChanged
        NewColDecSub()
    End Sub

    ''' <summary>
    ''' When a new table is chosen, the CSV headers are offered as candidates for unique indexes;
    ''' otherwise the list is disabled.
    ''' </summary>
    Private Sub rbtTableNewTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtTableNewTable.CheckedChanged
        Dim arlHeaders As New Collections.ArrayList
        Dim i As Integer
        Dim Cs As New CString

        If Me.rbtTableNewTable.Checked = True Then
            arlHeaders = GetColNames()

            Me.clbTableUniqueSelect.Items.Clear()
            Dim intCount As Integer
            intCount = arlHeaders.Count

            For i = 0 To intCount - 1
                Me.clbTableUniqueSelect.Items.Add(arlHeaders(i).ToString)
            Next
            Me.clbTableUniqueSelect.Enabled = True
        Else
            Me.clbTableUniqueSelect.Enabled = False
        End If
        Me.clbTableUniqueSelect.Sorted = True

    End Sub

    ''' <summary>
    ''' Steps back, but never below 1, so Back never reopens the file dialog of step 0.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        If m_intStep > 1 Then
            m_intStep -= 1
        End If
        Scheduler(m_intStep)
    End Sub

    Private Sub rbtSchemaNewSchema_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtSchemaNewSchema.CheckedChanged

    End Sub

    ''' <summary>
    ''' The size box is usable only for datatypes with parentheses, which includes NVARCHAR(MAX),
    ''' whose size txtDatatypeSize_TextChanged leaves unchanged.
    ''' </summary>
    Private Sub cbxDatatype_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDatatype.SelectedValueChanged
        If InStr(cbxDatatype.Text, "(") > 0 Then
            Me.txtDatatypeSize.Enabled = True
        Else
            Me.txtDatatypeSize.Enabled = False
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Offers the CSV headers in FormColumnChooser, adds each chosen column to the table named in
    ''' cboExistingTables, then reloads the reference-column list from that table. The chooser takes
    ''' and returns pairs of entries with the name in second position, e.g. headers PartNo and Qty
    ''' are passed as {"", PartNo, "", Qty}.
    ''' </summary>
    Private Sub cmdAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddField.Click
        'Opens a secondary form for adding columns to existing tables
        Dim fcc As New FormColumnChooser
        Dim arlColSelected As New Collections.ArrayList
        Dim arlNewCol As New Collections.ArrayList
        Dim arlTableName As New Collections.ArrayList
        Dim dbcom As New CDbCom_L1
        Dim dblResult As Double
        Dim arlColName As New Collections.ArrayList
        Dim arlAllColumns As New Collections.ArrayList

        arlColName = GetColNames()
        For i As Integer = 0 To arlColName.Count - 1
            arlAllColumns.Add("")
            arlAllColumns.Add(arlColName(i))
        Next
        fcc.DefaultButtonOn = False
        fcc.AllColumns = arlAllColumns
        fcc.SelectedColumns = arlColSelected
        fcc.ShowDialog()
        arlColSelected = fcc.SelectedColumns

        'Adds columns to existing tables based on DataBinding in FormColumnChooser
        If Not arlColSelected Is Nothing Then
            Dim strOldTable As String
            For i As Integer = 0 To arlColSelected.Count - 1 Step 2

                strOldTable = Me.cboExistingTables.Text

                arlTableName.Add(strOldTable)
                arlNewCol.Clear()
                arlNewCol.Add(strOldTable)

                arlNewCol.Add(arlColSelected(i + 1))
                ' arlNewCol is built as table, column, type, empty. The type is NVARCHAR(1024) for
                ' provider 2 and NVARCHAR(MAX) for provider 5.
                Select Case CDbCom.g_Providernummer
                    Case 2

                        arlNewCol.Add("NVARCHAR(1024)")
                        arlNewCol.Add("")
                    Case 5

                        arlNewCol.Add("NVARCHAR(MAX)")
                        arlNewCol.Add("")
                End Select
                dblResult = dbcom.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, _
                                             arlTableName, arlNewCol)

            Next

            arlColSelected = dbcom.GetAllColumnAliasFromTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, arlTableName, False, True)
            Dim intCount As Integer
            intCount = arlColSelected.Count
            Me.clbTableColumns.Items.Clear()

            For i As Integer = 0 To intCount - 1
                Dim tempName As String
                tempName = arlColSelected(i).ToString
                If Not tempName.IndexOf("SYSTEM_MRPLINK_") >= 0 Then
                    Me.clbTableColumns.Items.Add(tempName)
                End If
            Next
        End If

    End Sub

    Private Sub rbtExistingTableReplace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtExistingTableReplace.CheckedChanged

    End Sub

#End Region

End Class
