' Moves Cadstar part libraries between .LIB files on disk and database tables, then rebuilds the
' library navigation tree. Import looks up each library's Lib_Infos row and locks the .LIB while
' it is converted into pairs of table name and CSV file in TempFolder. Each CSV is then loaded
' into the scratch table _MyTempTable and merged into its Parts table. Export goes the other way:
' it writes one .csk per library into TempFolder from the database, swaps it in place of the .LIB
' (keeping a .bak) and adds the name to Partlibs.lst. Both directions need TempFolder set first,
' and they report skipped files by appending ';'-terminated text to MessageString.
Option Strict Off
Option Explicit On

Partial Public Class CCadstarCom

    Private m_arlParts As New ArrayList
    Private m_arlParts_Att As New ArrayList
    Private m_arlParts_Att_Props As New ArrayList
    Private m_arlParts_Con As New ArrayList
    Private m_arlParts_Map As New ArrayList
    Private m_arlParts_Root As New ArrayList
    Private m_arlParts_Stern As New ArrayList
    Private m_arlParts_SternSym As New ArrayList

    Private m_intPartsC As Integer
    Private m_intParts_AttC As Integer
    Private m_intParts_Att_PropsC As Integer
    Private m_intParts_ConC As Integer
    Private m_intParts_MapC As Integer
    Private m_intParts_RootC As Integer
    Private m_intParts_SternC As Integer
    Private m_intParts_SternSymC As Integer

    Private m_strParts As String = ""
    Private m_strParts_Att As String = ""
    Private m_strParts_Att_Props As String = ""
    Private m_strParts_Con As String = ""
    Private m_strParts_Map As String = ""
    Private m_strParts_Root As String = ""
    Private m_strParts_Stern As String = ""
    Private m_strParts_SternSym As String = ""

    Private m_strID As String = CDbCom_L1.g_strColID
    ''' <summary>
    ''' Table names of the Parts family. The import compares each CSV table name against
    ''' m_strTabParts and m_strTabParts_Root to decide which columns identify a row when merging.
    ''' </summary>
    Private m_strTabParts As String = "Parts"
    Private m_strTabParts_Att As String = "Parts_Att"
    Private m_strTabParts_Att_Props As String = "Parts_Att_Properties"
    Private m_strTabParts_Con As String = "Parts_Con"
    Private m_strTabParts_Map As String = "Parts_Map"
    Private m_strTabParts_Root As String = "Parts_Root"
    Private m_strTabParts_Stern As String = "Parts_Stern"
    Private m_strTabParts_SternSym As String = "Parts_SternSym"

    Private m_strTabFile_Infos As String = "Lib_Infos"
    Private m_strTabTree As String = "CadstarTree"

    Private m_PcbCompTable As String = "PcbComponentTable"
    Private m_ScmSymTable As String = "ScmSymbolTable"
    Private m_DocSymTable As String = "DocSymbolTable"

    Private m_strColSubIndex As String = "SubIndex"
    Private m_strColPathAlias As String = "PathAlias"
    Private m_strColPathOrderNr As String = "PathOrderNr"
    Private m_strColPath As String = "FilePath"
    Private m_strColActive As String = "Active"
    Private m_strColFileType As String = "FileType"
    ''' <summary>
    ''' Gives "FK_Lib_Infos", the column that ties a row to its library's Lib_Infos entry. It must
    ''' stay below m_strTabFile_Infos because field initializers run in declaration order. The
    ''' import uses it both as a match key and to delete one library's stale rows.
    ''' </summary>
    Private m_strFKColFile_Infos As String = "FK_" & m_strTabFile_Infos

    ''' <summary>
    ''' Gives "FK_Parts", the key column in child tables that the import fills from Parts.ID through
    ''' CopyKeyColumn.
    ''' </summary>
    Private m_strColFK As String = "FK_" & m_strTabParts

    Private m_strColPartName As String = "Partname"
    Private m_strColPartNumber As String = "Partnumber"
    Private m_strColDescription As String = "Description"
    Private m_strColVersionControl As String = "VersionControl"
    Private m_strColComponent As String = "Component"
    Private m_strColAlterComponent As String = "Alternate-Component"
    Private m_strColSym As String = "*SYM"
    Private m_strColExt As String = "*EXT"
    Private m_strColInt As String = "*INT"
    Private m_strColSymbole As String = "Symbol"
    Private m_strColAlterSymbole As String = "Alternate-Symbol"
    Private m_strColPinnumPos As String = "Mapping"
    Private m_strColLibName As String = "LibName"

    Private m_strColRootValue As String = "RootValue"
    Private m_strColRootNode As String = "RootNode"

    Private m_strAnnotation As String = "Annotation"

    Private m_strCreatedBy As String = CDbCom_L1.g_strColCreatedBy
    Private m_strCreated As String = CDbCom_L1.g_strCreated

    Private m_strModifiedBy As String = CDbCom_L1.g_strColModifiedBy
    Private m_strModified As String = CDbCom_L1.g_strColModified

    Private m_strMultiTablePrefix As String = "_CSKMultiTable"

    Private m_strColConValue As String = "Value"
    Private m_strColFileName As String = "FileName"
    Private m_strColDocSym As String = "DocSymbol"
    Private m_strColAlterDocSym As String = "Alternate-DocSymbol"

    Private m_strColLastImportName As String = "LastImportName"
    Private m_strColLastImportDate As String = "LastImportDate"
    Private m_strColLastExportName As String = "LastExportName"
    Private m_strColLastExportDate As String = "LastExportDate"
    Private m_strColLastChangeName As String = "LastChangeName"
    Private m_strColLastChangeDate As String = "LastChangeDate"
    Private m_strColFileCreatedName As String = "FileCreatedName"
    Private m_strColFileCreatedDate As String = "FileCreatedDate"
    Private m_strColFileChangedName As String = "FileChangedName"
    Private m_strColFileChangedDate As String = "FileChangedDate"

    ''' <summary>
    ''' Folder for CSV, .csk and report files. Import and export append file names directly to it,
    ''' so it must be set through TempFolder before either runs.
    ''' </summary>
    Private _TempFolder As String
    ''' <summary>
    ''' The methods here only append to this value, each message ending in ';', so it grows across
    ''' calls until the caller resets it.
    ''' </summary>
    Private _MessageString As String = ""

    Public Property MessageString() As String
        Get
            Return _MessageString
        End Get
        Set(ByVal value As String)
            _MessageString = value
        End Set
    End Property

    Public Property TempFolder() As String
        Get
            Return _TempFolder
        End Get
        Set(ByVal value As String)
            _TempFolder = value
            ' Guarantees a trailing backslash so that later concatenations form a path, e.g.
            ' "C:\tmp" becomes "C:\tmp\" and then "C:\tmp\csTree.csv".
            If _TempFolder.EndsWith("\") Then
            Else
                _TempFolder = _TempFolder & "\"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads a library list file line by line. Lines beginning with ';' are removed, and any text
    ''' after a later ';' is cut off. The cleaned names are returned in file order.
    ''' </summary>
    Public Function Read_Partlibs_lst( _
        ByVal Path As String, _
        Optional ByVal MyFile As String = "Partlibs.lst" _
        ) As ArrayList

        Dim sMyFile As String
        Dim intI As Integer
        Dim intC As Integer
        Dim intS As Integer
        Dim strLine As String
        Dim cCString As New CString
        Dim arlLines As ArrayList
        arlLines = New ArrayList

        Try

            If Path.EndsWith("\") = False Then
                Path = Path & "\"
            End If
            sMyFile = Path & MyFile

            If System.IO.File.Exists(sMyFile) = True Then
                arlLines = cCString.TextFileToArraylist(sMyFile, CString.eCharacterFormat.ANSI)
            Else
                ' A missing file yields a single empty entry rather than an empty list, so callers
                ' see Count = 1.
                arlLines.Add("")
            End If

            intC = arlLines.Count
            ' intS tracks the current list length as lines are removed, because the For bound intC
            ' is fixed when the loop starts.
            intS = intC
            For intI = 0 To intC - 1
                strLine = arlLines(intI).ToString

                If strLine.StartsWith(";") = True Then
                    ' After a removal the next line slides into this index. Stepping intI back
                    ' makes the loop examine that line next instead of skipping it.
                    arlLines.RemoveAt(intI)
                    intI -= 1
                    intS -= 1
                ElseIf strLine.IndexOf(";") > 0 Then
                    strLine = strLine.Substring(0, strLine.IndexOf(";"))
                    strLine = strLine.Trim
                    arlLines(intI) = strLine
                End If

                ' Stops once the next index would pass the shrunken list. For ["a", ";x", "b"]:
                ' index 1 is removed, intI goes back to 0 and intS to 2; "b" is read at index 1,
                ' then 2 > 1 exits.
                If intI + 1 > intS - 1 Then
                    Exit For
                End If
            Next intI

        Catch ex As Exception
            ' Errors are shown in a dialog, and the lines processed so far are still returned.
            MessageBox.Show(ex.ToString)
        End Try

        Return arlLines

    End Function

    ''' <summary>
    ''' Public entry for importing: runs the import and then regenerates the navigation tree from
    ''' the database.
    ''' </summary>
    Public Function CadstarParts_Import( _
ByVal ProviderNr As Integer, _
ByVal ProviderSystemname As String, _
ByVal constr As String, _
ByVal LibPath As String, _
ByVal LibFiles As ArrayList, _
ByVal DeleteOldLibs As Boolean, _
ByVal DeleteOldRows As Boolean _
       ) As Boolean

        Dim cCDbCom As New CCSvb_CadstarApp_L1
        Dim arlPartlibs_lst As New ArrayList
        Dim strLibAlias As String = "Cadstar"

        ' The integer 1 in sixth place selects the private overload, whose sixth parameter is
        ' OrderNr, so every library imported this way gets order 1.
        CadstarParts_Import(ProviderNr, ProviderSystemname, constr, LibPath, LibFiles, 1, DeleteOldRows)

        ' The tree is written to csTree.csv in TempFolder and read back through the global
        ' connection settings in CDbCom, not through constr.
        BuildCadstarTreeCSV(ProviderNr, ProviderSystemname, constr, _TempFolder, "csTree.csv")
        CMyApp.g_insLibTree.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insLibTree.Providernumber = CDbCom.g_Providernummer
        CMyApp.g_insLibTree.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insLibTree.SourceTable = CMyApp.g_LibTreeTable
        ' The navigation table is created before the CSV is imported into it.
        CMyApp.g_insLibTree.CreateNavigationTable()
        CMyApp.g_insLibTree.ImportNavigationCSV(_TempFolder, "csTree.csv")

    End Function

    ''' <summary>
    ''' Removes the given libraries from the database and rebuilds the navigation tree without them.
    ''' </summary>
    Public Function DeleteLibsAndFiles( _
ByVal ProviderNr As Integer, _
ByVal ProviderSystemname As String, _
ByVal constr As String, _
ByVal LibAlias As String, _
ByVal LibFiles As ArrayList _
       ) As Boolean

        Dim cCDbCom As New CCSvb_CadstarApp_L1
        Dim strLibAlias As String = "Cadstar"
        Dim cCSvb_Libraries_L1 As New CCSvb_Libraries_L1
        Dim cCSvb_CadstarApp_L1 As New CCSvb_CadstarApp_L1
        Dim strVersion As String = cCSvb_CadstarApp_L1.Get_Cadstar_Version()
        Dim bReturn As Boolean
        Dim intAnzahl As Integer
        Dim intI As Integer
        Dim strFN As String
        Dim strFullName As String

        intAnzahl = LibFiles.Count
        For intI = 0 To intAnzahl - 1

            strFN = LibFiles(intI).ToString
            ' Each library is marked inactive with an empty path and the order marker "-2".
            bReturn = SetPathInfos(ProviderNr, ProviderSystemname, constr, _
                               strLibAlias, LibAlias, strFN, _
                               "", False, "-2")

        Next intI

        ' Deletes the parts under the "Cadstar" alias that carry marker -2. This must match the
        ' value written by SetPathInfos above, or nothing is removed.
        DeleteOldParts(ProviderNr, ProviderSystemname, constr, strLibAlias, -2)

        BuildCadstarTreeCSV(ProviderNr, ProviderSystemname, constr, _TempFolder, "csTree.csv")
        CMyApp.g_insLibTree.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insLibTree.Providernumber = CDbCom.g_Providernummer
        CMyApp.g_insLibTree.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insLibTree.SourceTable = CMyApp.g_LibTreeTable
        CMyApp.g_insLibTree.CreateNavigationTable()
        CMyApp.g_insLibTree.ImportNavigationCSV(_TempFolder, "csTree.csv")

    End Function

    ''' <summary>
    ''' Imports each listed library in turn. A name starting with ';' is recorded as inactive. For
    ''' each library that is not locked, the .LIB is converted to CSV files, and each file is merged
    ''' into its table through _MyTempTable. Progress and errors go to Report_CadstarImport.csv in
    ''' TempFolder.
    ''' </summary>
    Private Function CadstarParts_Import( _
        ByVal ProviderNr As Integer, _
        ByVal ProviderSystemname As String, _
        ByVal constr As String, _
        ByVal LibPath As String, _
        ByVal LibFiles As ArrayList, _
        ByVal OrderNr As Integer, _
        ByVal DeleteOldRows As Boolean _
        ) As Boolean

        Dim arlPartlibs_lst As New ArrayList
        Dim arlAttributeNames As New ArrayList
        Dim arlAttributePropNames As New ArrayList
        Dim bReturn As Boolean
        Dim strLibName As String
        Dim strLibAlias As String = "Cadstar"
        Dim arlTabs As New ArrayList
        Dim arlCols As New ArrayList
        Dim cCDbCom_L1 As New CDbCom_L1
        Dim cCString As New CString
        Dim dbl As Double
        Dim arlWhereCol As New ArrayList
        Dim arlDelTabs As New ArrayList
        Dim arlUpdCols As New ArrayList
        Dim arlDestCols As New ArrayList
        Dim arlSourceCols As New ArrayList
        Dim arlImportTabs As New ArrayList
        Dim arlLibFiles As New ArrayList
        Dim arlCSVLibPath As New ArrayList
        Dim arlKeyDestTabs As ArrayList
        Dim arlKeySourceCols As ArrayList
        Dim arlKeyWhereCol As ArrayList
        Dim arlWhereValue As ArrayList
        Dim intC As Integer
        Dim intD As Integer
        Dim intI As Integer
        Dim intA As Integer
        Dim strCSVTable As String
        Dim strFullName As String
        Dim cCSvb_CadstarApp_L1 As CCSvb_CadstarApp_L1
        Dim cCSvb_Libraries_L1 As CCSvb_Libraries_L1

        Dim strVersion As String
        Dim strLibDisplayName As String
        Dim strFileName As String

        Dim bUnlocked As Boolean = True
        Dim cCTimeSpan As New CTimeSpan
        Dim sFileToImport As String
        Dim sLockUser As String
        Dim bOK As Boolean

        ' The timer report is written to TempFolder, so TempFolder must be set before calling.
        cCTimeSpan.Filename = "Report_CadstarImport.csv"
        cCTimeSpan.Path = _TempFolder
        cCTimeSpan.StartTimer()
        cCTimeSpan.WriteReportLine("Start CadstarParts_Import")


        Try

            cCSvb_Libraries_L1 = New CCSvb_Libraries_L1

            If LibPath.EndsWith("\") Then
                ' ok
            Else
                LibPath = LibPath & "\"
            End If

            ' Zuerst wird der reguläre Weg genommen, 
            ' um Daten aus den Libs nach CSV zu konvertieren.
            ' Nur der LibAlias kann als statischer Wert übernommen werden.

            ' Aktuelle Cadstar-Version ermitteln
            cCSvb_CadstarApp_L1 = New CCSvb_CadstarApp_L1
            strVersion = cCSvb_CadstarApp_L1.Get_Cadstar_Version()
            strLibDisplayName = cCSvb_Libraries_L1.Get_Cadstar_LibraryDisplayName(strVersion, LibPath)

            ' Alle Library einzeln abarbeiten
            arlPartlibs_lst = LibFiles
            intC = arlPartlibs_lst.Count
            For intI = 0 To intC - 1

                cCTimeSpan.WriteReportLine("Read_Partlibs_lst, Anzahl:" & intC)

                strLibName = arlPartlibs_lst(intI).ToString

                ' A leading ';' marks a disabled library. The marker is stripped so the real name
                ' is used in every later step.
                If strLibName.StartsWith(";") Then
                    ' Bibliothek ist deaktiviert
                    bUnlocked = False
                    strLibName = strLibName.Substring(1)
                    bReturn = SetPathInfos(ProviderNr, ProviderSystemname, constr, _
                           strLibAlias, _
                           strLibDisplayName, _
                           strLibName, _
                           LibPath, _
                           False, _
                           OrderNr)
                Else
                    bUnlocked = True
                    bReturn = SetPathInfos(ProviderNr, ProviderSystemname, constr, _
                           strLibAlias, _
                           strLibDisplayName, _
                           strLibName, _
                           LibPath, _
                           True, _
                           OrderNr)
                End If


                ' Called for every listed library, enabled or not, and before the lock check.
                bReturn = SetPathInfosImport(ProviderNr, ProviderSystemname, constr, _
                       strLibAlias, _
                       strLibDisplayName, _
                       strLibName, _
                       LibPath)

                ' Resetting bUnlocked here leaves the lock check as the only gate. A library
                ' disabled with ';' is still imported and is merely recorded as inactive.
                bUnlocked = True
                If LibPath.EndsWith("\") Then
                    sFileToImport = LibPath & strLibName & ".LIB"
                Else
                    sFileToImport = LibPath & "\" & strLibName & ".LIB"
                End If
                ' Library-Datei prüfen !
                sLockUser = ""
                ' IsLockCs returns True when the file is locked and puts the holder's name into
                ' sLockUser.
                bOK = IsLockCs(sFileToImport, sLockUser)
                If bUnlocked = True And bOK = False Then
                    ' Holds the PathID of the library's Lib_Infos row. LibToCsv receives it, and
                    ' stale rows are deleted by comparing FK_Lib_Infos with it.
                    strFileName = GetPathInfos(ProviderNr, ProviderSystemname, constr, _
                        strLibAlias, strLibDisplayName, strLibName, LibPath, ePathInfoSelection.PathID)

                    ' The lock is held only while the .LIB is read, and Finally releases it. An
                    ' exception still reaches the outer Catch, which ends the loop, so later
                    ' libraries are skipped.
                    SetLockCs(sFileToImport)
                    Try

                    ' primäre Attributnamen und deren Typ und Länge extrahieren.
                    ExtractAttributeNames( _
                        LibPath, strLibName & ".LIB", _
                        arlAttributeNames, arlAttributePropNames, arlCols)

                    cCTimeSpan.WriteReportLine("ExtractAttributeNames Nr. " & (intI + 1) & " von " & intC)

                    ' weitere Attributnamen und Mapping ohne Variantenzuweisung extrahieren.
                    arlImportTabs = LibToCsv( _
                        LibPath, _
                        strLibName & ".LIB", strFileName, _
                        arlAttributeNames, arlAttributePropNames, arlCols)

                    Finally
                        UnLockCs(sFileToImport)
                    End Try

                    cCTimeSpan.WriteReportLine("LibToCsv Nr. " & (intI + 1) & " von " & intC)

                    ' alle Tabellen der Reihe nach verarbeiten.
                    intD = arlImportTabs.Count
                    ' The CSV files produced by LibToCsv are read from TempFolder.
                    arlCSVLibPath.Clear()
                    arlCSVLibPath.Add(_TempFolder)

                    arlDelTabs.Clear()
                    arlDelTabs.Add("_MyTempTable")
                    ' arlImportTabs holds pairs: the target table name at even positions and its
                    ' CSV file name right after it.
                    For intA = 0 To intD - 1 Step 2


                        strCSVTable = arlImportTabs(intA).ToString

                        arlTabs.Clear()
                        arlTabs.Add(strCSVTable)


                        arlLibFiles.Clear()
                        strFullName = arlImportTabs(intA + 1).ToString
                        arlLibFiles.Add(strFullName)

                        ' Drops any leftover _MyTempTable so each CSV is loaded into a fresh
                        ' scratch table.
                        bReturn = cCDbCom_L1.TableExist( _
                            ProviderNr, _
                            ProviderSystemname, _
                            constr, _
                            arlDelTabs)

                        If bReturn = True Then
                            ' delete temp table
                            dbl = cCDbCom_L1.DropTable(ProviderNr, ProviderSystemname, constr, arlDelTabs)
                        End If

                        ' Provider 5 is Access and the other branch is SQL Server. The two calls
                        ' differ only in the numeric argument before True.
                        If ProviderNr = 5 Then
                            ' Access
                            cCDbCom_L1.CheckedCSVFileImport( _
                            ProviderNr, _
                            ProviderSystemname, _
                            constr, _
                            arlCSVLibPath, _
                            arlLibFiles, _
                            arlDelTabs, _
                            ";"c, _
                            ControlChars.Quote, _
                            Nothing, _
                            Nothing, _
                            CDbCom_L1.eCharacterFormat.ANSI, _
                            100000, _
                            True)
                        Else
                            ' Sql-Server
                            cCDbCom_L1.CheckedCSVFileImport( _
                            ProviderNr, _
                            ProviderSystemname, _
                            constr, _
                            arlCSVLibPath, _
                            arlLibFiles, _
                            arlDelTabs, _
                            ";"c, _
                            ControlChars.Quote, _
                            Nothing, _
                            Nothing, _
                            CDbCom_L1.eCharacterFormat.ANSI, _
                            8000, _
                            True)

                        End If
                        ' intA is even, so intA / 2 counts pairs from 0. With three pairs (intD =
                        ' 6) the lines read "Nr. 0 von 3" through "Nr. 2 von 3".
                        cCTimeSpan.WriteReportLine("CheckedCSVFileImport Nr. " & (intA / 2) & " von " & (intD / 2))

                        ' Child tables are matched on Partname, SubIndex and FK_Lib_Infos. Parts
                        ' and Parts_Root use the shorter key in the Else branch.
                        If strCSVTable <> m_strTabParts And strCSVTable <> m_strTabParts_Root Then

                            ' The lists alternate table and column names: three pairs naming the
                            ' columns that identify a row.
                            arlUpdCols.Clear()
                            arlUpdCols.Add(strCSVTable)
                            arlUpdCols.Add(m_strColPartName)
                            arlUpdCols.Add(strCSVTable)
                            arlUpdCols.Add(m_strColSubIndex)
                            arlUpdCols.Add(strCSVTable)
                            arlUpdCols.Add(m_strFKColFile_Infos)
                            dbl = cCDbCom_L1.TableUpdateFromSourceTable(ProviderNr, ProviderSystemname, constr, _
                                arlDelTabs, arlTabs, arlUpdCols, Nothing, Nothing, False)

                            cCTimeSpan.WriteReportLine("TableUpdateFromSourceTable Nr. " & (intA / 2) & " von " & (intD / 2))


                            ' Removes rows of this library that are not in the new CSV, so parts
                            ' deleted from the .LIB vanish from the table.
                            If DeleteOldRows = True Then

                                ' Clear all old rows
                                arlWhereCol.Clear()
                                arlWhereCol.Add(strCSVTable)
                                arlWhereCol.Add(m_strFKColFile_Infos)
                                arlWhereCol.Add("=")
                                ' Doubling single quotes keeps the SQL literal intact, e.g. a'b
                                ' becomes 'a''b'.
                                arlWhereCol.Add("'" & strFileName.Replace("'", "''") & "'")

                                arlDestCols.Add(arlDelTabs(0).ToString)
                                arlDestCols.Add(m_strFKColFile_Infos)
                                arlSourceCols.Add(arlTabs(0).ToString)
                                arlSourceCols.Add(m_strFKColFile_Infos)

                                ' Deletion runs only when both the scratch table and the target
                                ' table have FK_Lib_Infos.
                                If cCDbCom_L1.ColumnExist(ProviderNr, ProviderSystemname, constr, arlDelTabs, arlDestCols) _
                                    And cCDbCom_L1.ColumnExist(ProviderNr, ProviderSystemname, constr, arlTabs, arlSourceCols) Then

                                    dbl = cCDbCom_L1.DeleteOldRowsInDestTable( _
                                        ProviderNr, _
                                        ProviderSystemname, _
                                        constr, _
                                        arlDelTabs, _
                                        arlTabs, _
                                        arlUpdCols, _
                                        Nothing, _
                                        arlWhereCol)
                                End If

                                cCTimeSpan.WriteReportLine("DeleteOldRowsInDestTable Nr. " & (intA / 2) & " von " & (intD / 2))

                            End If

                            ' Dropped right after the merge so the next pair starts without it.
                            dbl = cCDbCom_L1.DropTable(ProviderNr, ProviderSystemname, constr, arlDelTabs)

                            ' hier noch FK_Parts aktualisieren.

                            arlKeyDestTabs = New ArrayList : arlKeySourceCols = New ArrayList : arlKeyWhereCol = New ArrayList : arlWhereValue = New ArrayList
                            ' Parts.ID is the source and the child's FK_Parts is the target. The
                            ' child's Partname and FK_Lib_Infos serve as match columns, so only
                            ' Parts rows already stored for this library can supply a key.
                            arlKeyDestTabs.Add(m_strTabParts) : arlKeySourceCols.Add(m_strTabParts) : arlKeySourceCols.Add(m_strID) : arlKeyWhereCol.Add(strCSVTable) : arlKeyWhereCol.Add(m_strColFK)

                            arlWhereValue.Clear()
                            arlWhereValue.Add(strCSVTable)
                            arlWhereValue.Add(m_strColPartName)
                            arlWhereValue.Add(strCSVTable)
                            arlWhereValue.Add(m_strFKColFile_Infos)
                            bReturn = cCDbCom_L1.CopyKeyColumn( _
                            ProviderNr, _
                            ProviderSystemname, _
                            constr, _
                            arlKeyDestTabs, _
                            arlTabs, _
                            arlKeySourceCols, _
                            arlKeyWhereCol, _
                            arlWhereValue)
                        Else

                            arlUpdCols.Clear()

                            arlUpdCols.Add(strCSVTable)


                            ' Parts is keyed by Partname and Parts_Root by SubIndex, each together
                            ' with FK_Lib_Infos.
                            If strCSVTable = m_strTabParts Then
                                arlUpdCols.Add(m_strColPartName)

                            Else

                                arlUpdCols.Add(m_strColSubIndex)
                            End If

                            arlUpdCols.Add(strCSVTable)
                            arlUpdCols.Add(m_strFKColFile_Infos)
                            dbl = cCDbCom_L1.TableUpdateFromSourceTable(ProviderNr, ProviderSystemname, constr, _
                                arlDelTabs, arlTabs, arlUpdCols, Nothing, Nothing, False)

                            cCTimeSpan.WriteReportLine("TableUpdateFromSourceTable Nr. " & (intA / 2) & " von " & (intD / 2))

                            If DeleteOldRows = True Then

                                arlWhereCol.Clear()
                                arlWhereCol.Add(strCSVTable)
                                arlWhereCol.Add(m_strFKColFile_Infos)
                                arlWhereCol.Add("=")
                                arlWhereCol.Add("'" & strFileName.Replace("'", "''") & "'")

                                ' Here the report line is written before the deletion, not after
                                ' it.
                                cCTimeSpan.WriteReportLine("DeleteOldRowsInDestTable Nr. " & (intA / 2) & " von " & (intD / 2))

                                ' Clear all old rows
                                arlDestCols.Add(arlDelTabs(0).ToString)
                                arlDestCols.Add(m_strFKColFile_Infos)
                                arlSourceCols.Add(arlTabs(0).ToString)
                                arlSourceCols.Add(m_strFKColFile_Infos)

                                If cCDbCom_L1.ColumnExist(ProviderNr, ProviderSystemname, constr, arlDelTabs, arlDestCols) _
                                    And cCDbCom_L1.ColumnExist(ProviderNr, ProviderSystemname, constr, arlTabs, arlSourceCols) Then
                                    dbl = cCDbCom_L1.DeleteOldRowsInDestTable(ProviderNr, ProviderSystemname, constr, _
                                            arlDelTabs, arlTabs, arlUpdCols, Nothing, arlWhereCol)

                                End If
                            End If

                            dbl = cCDbCom_L1.DropTable(ProviderNr, ProviderSystemname, constr, arlDelTabs)

                        End If

                        If LibPath.EndsWith("\") = False Then LibPath = LibPath & "\"
                        ' The CSV in TempFolder is removed once its table is merged.
                        System.IO.File.Delete(_TempFolder & strFullName)


                        ' Runs InitializeNullFields on the target table after each merge.
                        cCDbCom_L1.InitializeNullFields(ProviderNr, ProviderSystemname, constr, strCSVTable, False)
                    Next intA
                Else
                    ' Locked libraries are skipped and named in MessageString together with the
                    ' lock holder.
                    MessageString = MessageString & "'" & sFileToImport & "' is locked by '" _
                        & sLockUser & "';"

                End If

            Next intI

        Catch ex As Exception
            ' Any error ends the whole import and is written only to the report file, not to
            ' MessageString.
            cCTimeSpan.WriteReportLine("Fehler CadstarParts_Import: " & ex.ToString)

        End Try
        cCTimeSpan.WriteReportLine("Ende CadstarParts_Import")

    End Function

    ''' <summary>
    ''' Exports each listed library from the database back to a Cadstar .LIB. A first pass writes a
    ''' .csk file per library into TempFolder. A second pass replaces each unlocked, non-empty .LIB
    ''' with its .csk, keeps the old file as .bak and makes sure the name appears in Partlibs.lst.
    ''' </summary>
    Public Function CadstarParts_Export( _
ByVal ProviderNr As Integer, _
ByVal ProviderSystemname As String, _
       ByVal constr As String, _
       ByVal Path As String, _
       ByVal LibFiles As ArrayList _
       ) As Boolean
        Dim arlTabs As New ArrayList
        Dim arlCols As New ArrayList
        Dim arlSortBy As New ArrayList
        Dim arlConc As New ArrayList
        Dim cCString As New CString
        Dim bReturn As Boolean
        Dim cCSvb_Libraries_L1 As New CCSvb_Libraries_L1
        Dim cCSvb_CadstarApp_L1 As New CCSvb_CadstarApp_L1
        Dim cCadstarCom As New CCadstarCom
        Dim strCskFilename As String
        Dim strLibAlias As String
        Dim strLibName As String
        Dim sVersion As String
        Dim intC As Integer
        Dim intI As Integer
        Dim cCDbCom_L1 As CDbCom_L1
        Dim sFoundValue As String
        Dim bLocked As Boolean
        Dim sFun As String
        Dim sFileToExport As String
        Dim strFile As String
        Dim bFileEmpty As Boolean
        Dim ex2 As Exception
        Dim lstArray As ArrayList
        Dim bExists As Boolean
        Dim intCount As Integer
        Dim intJ As Integer
        Dim sPartLibsFileName As String
        Dim sFileStr As String
        Dim ex3 As Exception


        ' Zuerst wird der reguläre Weg genommen, 
        ' um Daten aus den Libs nach CSV zu konvertieren.
        ' Nur der LibAlias kann als statischer Wert übernommen werden.

        If Path.EndsWith("\") = False Then
            Path = Path & "\"
        End If

        ' Parts-neue-Methode mit csk
        intC = LibFiles.Count
        For intI = 0 To intC - 1
            Dim strStartLibs As String
            strStartLibs = LibFiles(intI).ToString

            ' Everything from the first '.' on is cut off, e.g. "PARTS.LIB" becomes "PARTS".
            If strStartLibs.IndexOf(".") > -1 Then
                strStartLibs = strStartLibs.Remove(strStartLibs.IndexOf("."))
            End If
            strCskFilename = strStartLibs & ".csk"

            sVersion = cCSvb_CadstarApp_L1.Get_Cadstar_Version()
            strLibAlias = cCSvb_Libraries_L1.Get_Cadstar_LibraryDisplayName(sVersion, Path)

            cCDbCom_L1 = New CDbCom_L1
            arlTabs.Clear()
            arlCols.Clear()
            arlConc.Clear()
            arlTabs.Add(m_strTabFile_Infos)
            arlCols.Add(m_strTabFile_Infos) : arlCols.Add(m_strID)

            ' Looks up the library's Lib_Infos ID by LibName and PathAlias, doubling single quotes
            ' in both values.
            arlConc.Add(m_strTabFile_Infos) : arlConc.Add(m_strColLibName) : arlConc.Add("=") : arlConc.Add("'" & strStartLibs.Replace("'", "''") & "'")
            arlConc.Add("AND")
            arlConc.Add(m_strTabFile_Infos) : arlConc.Add(m_strColPathAlias) : arlConc.Add("=") : arlConc.Add("'" & strLibAlias.Replace("'", "''") & "'")

            sFoundValue = cCDbCom_L1.SelectWhereOneResult(ProviderNr, ProviderSystemname, constr, arlTabs, arlCols, arlConc)

            ' If no row is found, no .csk is written. The second pass then finds no file and
            ' reports the library as empty.
            If sFoundValue = "" Then
            Else

                If _TempFolder.EndsWith("\") = False Then _TempFolder = _TempFolder & "\"
                ' Datei erstmals löschen, da sonst alte und neue Daten im File
                ' gespeichert wird.

                If System.IO.File.Exists(_TempFolder & strCskFilename) = True Then
                    System.IO.File.Delete(_TempFolder & strCskFilename)
                End If

                ' Konfigurierten Header in CSK-File speichern
                bReturn = PartsHeader_Write(ProviderNr, ProviderSystemname, constr, sFoundValue, _TempFolder, strCskFilename)

                ' System-, Symbol- und eigene Pfade scannen
                bReturn = PartsRoot_Export(ProviderNr, ProviderSystemname, constr, sFoundValue, _TempFolder, strCskFilename, True)

                ' aus den Access- in die Cadstar-csk-Tabellen exportieren.
                bReturn = PartsTables_Export(ProviderNr, ProviderSystemname, constr, sFoundValue, _TempFolder, strCskFilename)

                ' Records the export for this library in its path information.
                bReturn = SetPathInfosExport(ProviderNr, ProviderSystemname, constr, "Cadstar", strLibAlias, strStartLibs)

            End If

        Next intI

        ' Second pass: places each .csk written above next to the libraries.
        For intI = 0 To intC - 1

            ' Parts-neue-Methode mit csk
            strLibName = LibFiles(intI).ToString

            If strLibName.IndexOf(".") > -1 Then
                strLibName = strLibName.Remove(strLibName.IndexOf("."))
            End If


            If Path.EndsWith("\") Then
                sFileToExport = Path & strLibName & ".LIB"
            Else
                sFileToExport = Path & "\" & strLibName & ".LIB"
            End If
            ' Library-Datei prüfen !

            sFun = ""
            ' IsLockCs returns True when the file is locked and puts the holder in sFun. A locked
            ' library keeps its .csk in TempFolder.
            bLocked = IsLockCs(sFileToExport, sFun)

            If bLocked = True Then
                MessageString = MessageString & "'" & sFileToExport & "' is locked by '" _
                    & sFun & "'.;"
            End If

            If System.IO.File.Exists(_TempFolder & strLibName & ".csk") = True Then
                strFile = System.IO.File.ReadAllText(_TempFolder & strLibName & ".csk")
            Else
                strFile = ""
            End If

            ' A missing .csk reads as "". Any content shorter than eight characters counts as
            ' empty and is not exported.
            If strFile.Length < 8 Then
                bFileEmpty = True
            Else
                bFileEmpty = False
            End If

            If bFileEmpty = True Then
                MessageString = MessageString & "'" & strLibName & "' is empty. " & CMyApp.g_MyApplicationName & " didn't export the file.;"
            End If

            If bLocked = False And bFileEmpty = False Then

                ' The .LIB stays locked while it is renamed and replaced and while the list is
                ' updated.
                SetLockCs(sFileToExport)


                ' File.Delete does not throw when the .bak is missing. The rename below sits in a
                ' swallowed Try because there may be no .LIB to back up.
                System.IO.File.Delete(Path & strLibName & ".bak")
                Try
                    System.IO.File.Move(Path & strLibName & ".LIB", Path & strLibName & ".bak")
                    My.Application.DoEvents()
                Catch ex2
                End Try

                Try
                    ' File.Move fails when the destination exists, so the old .LIB has to be
                    ' renamed first. A failure here skips the list update. The names are spelled
                    ' as the import reads them (NAME.LIB, Partlibs.lst), as case counts on Linux.
                    System.IO.File.Move(_TempFolder & strLibName & ".csk", Path & strLibName & ".LIB")
                    My.Application.DoEvents()

                    ' PartsLibs.lst lesen und ergänzen
                    sPartLibsFileName = "Partlibs.lst"
                    lstArray = New ArrayList
                    bExists = False
                    If System.IO.File.Exists(Path & sPartLibsFileName) = True Then
                        ' Read_Partlibs_lst drops lines starting with ';'. A library listed only
                        ' as disabled therefore counts as absent and is appended again as an
                        ' active entry.
                        lstArray = Read_Partlibs_lst(Path, sPartLibsFileName)
                        intCount = lstArray.Count
                        bExists = False

                        For intJ = 0 To intCount - 1
                            ' The comparison ignores case, and inline ';' comments are already
                            ' stripped, so "MyLib ; note" matches "MYLIB".
                            If strLibName.ToUpper = lstArray(intJ).ToString.ToUpper Then
                                bExists = True
                                Exit For
                            End If
                        Next intJ

                        If bExists = False Then
                            ' The CRLF starts a new line before the name, so the name does not run
                            ' onto the file's last line.
                            bReturn = cCString.StringToTextFile(vbCrLf & strLibName, Path & sPartLibsFileName, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Append)
                        End If
                    Else
                        ' A new list always starts with "Parts"; the name is written once when the
                        ' library itself is PARTS.
                        If strLibName.ToUpper = "PARTS" Then
                            sFileStr = strLibName
                        Else
                            sFileStr = "Parts" & vbCrLf & strLibName
                        End If
                        bReturn = cCString.StringToTextFile(sFileStr, Path & sPartLibsFileName, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
                    End If


                Catch ex3
                    ' Failures from the move or the list update are collected in MessageString
                    ' instead of stopping the remaining libraries.
                    MessageString = MessageString & "'" & sFileToExport & "' could not be exported: " & ex3.Message & ";"
                End Try

                ' Reached after both success and a caught failure, so the lock taken above is
                ' always released.
                UnLockCs(sFileToExport)

            End If

        Next intI

    End Function


End Class
