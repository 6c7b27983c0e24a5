' Moves symbol, component and document pictures between CAD library files and database tables, and
' holds helpers for lock-marker files and part-attribute columns. An import archives each
' library's entries into a temporary folder under the user's personal folder. It reads each
' archived file's text and inserts one row per file into a staging copy of the target table. It
' then updates the target table from that copy, can delete rows no longer found, and drops the
' copy. An export selects stored rows for a library's display name, writes each stored text to a
' numbered file in the same temporary folder and adds that file back to the library. All database
' work goes through CDbCom_L1, which takes tables, columns, values and conditions as flat
' ArrayLists whose item order carries the meaning.
Imports WindowsApplication1.CCadstarCom
Imports System.IO
Imports Microsoft.Win32
Partial Public Class CCadstarCom

#Region "CCadstarCom/Enumerations"
    ''' <summary>
    ''' Chooses the text encoding in GetLibFullPathFromPicFile, where ASCII and UTF8 map to their
    ''' .NET encodings and ANSI, DefaultCharSet and any other value map to Windows code page 1252.
    ''' </summary>
    Public Enum eCharacterFormat
        ASCII
        ANSI
        UTF8
        DefaultCharSet
    End Enum
    Public Enum eFileAgeVsDb
        Newer
        Older
        SameAge
    End Enum
    Public Enum ePathInfoSelection
        Path
        PathID
        OrderNr
    End Enum
    ''' <summary>
    ''' Passed as Both to BracketsValue by ExtractRefAndAltNames, which reads both names out of an
    ''' archived file's short name.
    ''' </summary>
    Public Enum eAction
        Before
        After
        Both
    End Enum
    Public Enum eTableType
        Parts
        PartsAtt
        PartsAttProps
        PartsStern
        PartsSternSym
        PartsMap
        PartsCon
        PartsRoot
    End Enum
    Private Enum eLineType

        Partname
        Component
        OldAttribute
        OldAttributeSym
        NewAttribute
        Signame
        Symbole
        PinnumPos
        LineEND 'Fin ligne " ;  "
    End Enum
    ''' <summary>
    ''' Each value selects a target table, the name and alternate-name columns, and the archive
    ''' extension: .cpa for PCB, and .csa for both SCM and DOC.
    ''' </summary>
    Public Enum eLibraryType
        PCB
        SCM
        DOC
    End Enum

#End Region

#Region "CCadstarCom/Variables"


#End Region

#Region "CCadstarCom/Cadstar symbol and Picture import and export methodes"
    ''' <summary>
    ''' Imports pictures from every library path that the installed CAD version reports, not from a
    ''' caller-supplied list. The staging table is keyed on file name and path alias when it updates
    ''' the target table. Each archived file's name must hold the reference and alternate names in
    ''' brackets, because they are parsed back out of it.
    ''' </summary>
    Public Function CadstarPics_Import_Old(ByVal ProviderNr As Integer, _
                                             ByVal ProviderSystemname As String, _
                                             ByVal constr As String, _
                                             ByVal LibraryType As eLibraryType, _
                                             Optional ByVal FilePath As String = "", _
                                             Optional ByVal ClearTab As Boolean = False, _
                                             Optional ByVal DeleteOldRows As Boolean = False) As Boolean


        Dim MyString As New CString
        Dim MyAccess As New CDbCom_L1
        Dim TabsFrom As New ArrayList
        Dim TabsColAlias As New ArrayList
        Dim ExistingLibs As New ArrayList
        Dim NRTabList As New ArrayList
        Dim MyfirstTime As Boolean = True
        Dim rowNr As Integer
        Dim ResultBol As Boolean
        Dim ResultDouble As Double
        Dim CSVCont As String = ""
        Dim RefName As String
        Dim AltName As String
        Dim FileName As String
        Dim LibPath As String
        Dim LibName As String
        Dim LibFileDir As String
        Dim LibFileExt As String
        Dim ShortLibName As String
        Dim CADSystemname As String
        Dim CADSystemVersion As String
        Dim CADSystemList As ArrayList
        Dim TabsWhere As ArrayList
        Dim RefColumn As String
        Dim AltNameCol As String
        Dim index As Integer
        Dim CadstarApp As New CCSvb_CadstarApp_L1
        Dim CadstarVB_L1 As New CCSvb_Libraries_L1
        Dim LibNameReader As CCSvb_Libraries_L1
        Dim LibFullPath As String
        Dim ArchivedFileList As ArrayList
        Dim LibDisplayName As String
        Dim ArchiveFolder As String
        Dim MyApplication As New CMyApp
        Dim TempTableName As String
        Dim ArchiveDir As DirectoryInfo
        Dim MyFile As FileInfo
        Dim MyFileList As FileInfo()
        Dim res As ArrayList


        CADSystemList = New ArrayList
        CADSystemname = "Cadstar"
        LibPath = ""
        RefName = ""
        AltName = ""

        'Fill Cadstar liste
        CADSystemVersion = CadstarApp.Get_Cadstar_Version()
        ' The library list comes from the installed version. With zero paths the staging table is
        ' still created and dropped, but it never receives a row.
        CADSystemList = CadstarApp.Get_Cadstar_LibrariePaths(CADSystemVersion)
        rowNr = CADSystemList.Count

        ' DeleteWhere gets the target table and no condition list, and runs before any staging, so
        ' a failure later leaves the target table as DeleteWhere left it.
        If ClearTab Then

            Select Case LibraryType
                Case eLibraryType.PCB
                    TabsFrom.Add(m_PcbCompTable)
                Case eLibraryType.SCM
                    TabsFrom.Add(m_ScmSymTable)
                Case eLibraryType.DOC
                    TabsFrom.Add(m_DocSymTable)
            End Select

            MyAccess.DeleteWhere(CDbCom.g_Providernummer, _
                                 CDbCom.g_ProviderSystemName, _
                                 CDbCom.g_ConnectionString, _
                                 TabsFrom, _
                                 Nothing)
        End If


        ' The staging table name carries the current tick count, so imports started at different
        ' ticks get different staging tables in the same database.
        TempTableName = "Pics_Import_" & Now.Ticks.ToString


        ' TabsFrom is reused. The ClearTab branch may already hold the target table, and without
        ' this Clear, CopyTable would receive it twice.
        TabsFrom.Clear()
        TabsColAlias.Clear()
        ExistingLibs.Clear()
        NRTabList.Clear()
        NRTabList.Add(TempTableName)

        Select Case LibraryType
            Case eLibraryType.PCB

                TabsFrom.Add(m_PcbCompTable)
                AltNameCol = m_strColComponent
                RefColumn = m_strColAlterComponent

            Case eLibraryType.SCM

                TabsFrom.Add(m_ScmSymTable)
                AltNameCol = m_strColSymbole
                RefColumn = m_strColAlterSymbole

            Case eLibraryType.DOC

                TabsFrom.Add(m_DocSymTable)
                AltNameCol = m_strColDocSym
                RefColumn = m_strColAlterDocSym

        End Select

        ' Creates the staging table from the target table, so both share the column names used by
        ' the inserts and the update below.
        MyAccess.CopyTable(CDbCom.g_Providernummer, _
                           CDbCom.g_ProviderSystemName, _
                           CDbCom.g_ConnectionString, _
                           TabsFrom, _
                           NRTabList, _
                           True)


        ArchivedFileList = New ArrayList
        'we insert path and path alias in NR table
        For index = 0 To rowNr - 1

            ' Called again for every library path, and each path's archive is written into this
            ' same folder.
            ArchiveFolder = MyApplication.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\TempLib\", True)
            LibPath = CADSystemList.Item(index).ToString

            ' Archives the library's picture entries as files into ArchiveFolder. The Boolean
            ' result is not checked, so the files then present in the folder are imported whatever
            ' it returns.
            ResultBol = CadstarVB_L1.Archive_Cadstar_ImageSymbol(CADSystemVersion, LibraryType, LibPath, ArchiveFolder)

            'Now for each lib we insert each filename, path etc... in the NR temp table
            ArchiveDir = New DirectoryInfo(ArchiveFolder)

            LibNameReader = New CCSvb_Libraries_L1
            LibDisplayName = LibNameReader.Get_Cadstar_LibraryDisplayName(CADSystemVersion, LibPath)

            MyfirstTime = True
            ' Every file in the folder becomes one staging row, tagged with this library's display
            ' name.
            MyFileList = ArchiveDir.GetFiles()

            For Each MyFile In MyFileList
                FileName = MyFile.FullName
                ShortLibName = MyFile.Name
                ' The library directory and name are read from the first file only, and every
                ' later file in the same folder is stored with the same LibFileDir and LibName.
                If MyfirstTime = True Then
                    LibFullPath = GetLibFullPathFromPicFile(FileName, eCharacterFormat.ANSI)
                    MyString.FileSplit(LibFullPath, LibFileDir, LibName, LibFileExt)
                    MyfirstTime = False
                End If

                CSVCont = MyString.TextFileToString(FileName, True, CString.eCharacterFormat.ANSI)

                res = New ArrayList
                ' The first bracketed value of the short file name becomes RefName and the second
                ' becomes AltName. A name with fewer than two bracketed values makes res(1) throw.
                res = ExtractRefAndAltNames(FileName, eCharacterFormat.ANSI)
                RefName = res(0).ToString
                AltName = res(1).ToString

                TabsFrom.Clear()
                TabsColAlias.Clear()
                ExistingLibs.Clear()

                ' TabsColAlias holds triples of table, column and value literal. Here there are
                ' seven triples, 21 items, one per staging column.
                TabsFrom.Add(TempTableName)
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(AltNameCol)
                ' RefName goes into the column held in AltNameCol and AltName into the one held in
                ' RefColumn, matching the pairing the LibraryType switch set up.
                TabsColAlias.Add(SqlLiteral(RefName))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(RefColumn)
                TabsColAlias.Add(SqlLiteral(AltName))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(m_strColConValue)
                ' The whole file text is stored as one SQL literal, and SqlLiteral doubles any
                ' single quote inside it.
                TabsColAlias.Add(SqlLiteral(CSVCont))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(m_strColFileName)
                TabsColAlias.Add(SqlLiteral(ShortLibName))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(m_strColPath)
                TabsColAlias.Add(SqlLiteral(LibFileDir))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(m_strColPathAlias)
                TabsColAlias.Add(SqlLiteral(LibDisplayName))
                TabsColAlias.Add(TempTableName)
                TabsColAlias.Add(m_strColLibName)
                TabsColAlias.Add(SqlLiteral(LibName))

                ResultDouble = MyAccess.InsertInto(CDbCom.g_Providernummer, _
                                     CDbCom.g_ProviderSystemName, _
                                     CDbCom.g_ConnectionString, _
                                              TabsFrom, _
                                              TabsColAlias)


            Next

        Next


        TabsFrom.Clear()
        Select Case LibraryType
            Case eLibraryType.PCB
                TabsFrom.Add(m_PcbCompTable)
            Case eLibraryType.SCM
                TabsFrom.Add(m_ScmSymTable)
            Case eLibraryType.DOC
                TabsFrom.Add(m_DocSymTable)

        End Select

        ' TabsWhere holds pairs of table and column. The table part is left empty and the rows are
        ' matched on file name and path alias.
        TabsWhere = New ArrayList
        TabsWhere.Add("")
        TabsWhere.Add(m_strColFileName)
        TabsWhere.Add("")
        TabsWhere.Add(m_strColPathAlias)

        MyAccess.TableUpdateFromSourceTable(CDbCom.g_Providernummer, _
                                            CDbCom.g_ProviderSystemName, _
                                            CDbCom.g_ConnectionString, _
                                            NRTabList, _
                                            TabsFrom, _
                                            TabsWhere, _
                                            Nothing, _
                                            Nothing, _
                                            False)

        ' DeleteOldRowsInDestTable and DropTable use the provider and connection arguments passed
        ' in, while CopyTable, InsertInto and the update use the CDbCom shared values. Both must
        ' reach the same database for the staging table to be found. ExistingLibs is empty at this
        ' point.
        If DeleteOldRows Then

            ResultDouble = MyAccess.DeleteOldRowsInDestTable(ProviderNr, _
                                              ProviderSystemname, _
                                              constr, _
                                              NRTabList, _
                                              TabsFrom, _
                                              TabsWhere, _
                                              Nothing, _
                                              ExistingLibs)
        End If

        ResultDouble = MyAccess.DropTable(ProviderNr, ProviderSystemname, constr, NRTabList)
        ArchiveFolder = MyApplication.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\TempLib\", True)

    End Function
    ''' <summary>
    ''' Imports pictures from the caller's library paths, either every entry of each library or only
    ''' the one entry named by ImportRefName and ImportAltName. A Nothing path list skips all work.
    ''' The update matches rows on name, alternate name and path alias, so the fixed archive file
    ''' name used for single entries does not clash between entries.
    ''' </summary>
    Public Function CadstarPics_Import(ByVal ProviderNr As Integer, _
                       ByVal ProviderSystemname As String, _
                       ByVal constr As String, _
                       ByVal LibraryType As eLibraryType, _
                        ByVal ImportLibPaths As ArrayList, _
                       Optional ByVal ImportRefName As String = "", _
                       Optional ByVal ImportAltName As String = "", _
                       Optional ByVal ClearTab As Boolean = False, _
                       Optional ByVal DeleteOldRows As Boolean = False _
                       ) As Boolean


        Dim MyString As New CString
        Dim MyAccess As New CDbCom_L1
        Dim TabsFrom As New ArrayList
        Dim TabsColAlias As New ArrayList
        Dim ExistingLibs As New ArrayList
        Dim NRTabList As New ArrayList
        Dim MyfirstTime As Boolean = True
        Dim rowNr As Integer
        Dim ResultBol As Boolean
        Dim ResultDouble As Double
        Dim CSVCont As String = ""
        Dim RefName As String
        Dim AltName As String
        Dim FileName As String
        Dim LibPath As String
        Dim LibName As String
        Dim LibFileDir As String
        Dim LibFileExt As String
        Dim CADSystemname As String
        Dim CADSystemList As ArrayList
        Dim TabsWhere As ArrayList
        Dim RefColumn As String
        Dim AltNameCol As String
        Dim index As Integer
        Dim indexFiles As Integer
        Dim CadstarApp As New CCSvb_CadstarApp_L1
        Dim CadstarVB_L1 As New CCSvb_Libraries_L1
        Dim LibNameReader As CCSvb_Libraries_L1
        Dim LibFullPath As String
        Dim LibDisplayName As String
        Dim ArchiveFolder As String
        Dim MyApplication As New CMyApp
        Dim TempTableName As String
        Dim CADSystemVersion As String
        Dim LibExt As String
        Dim ArchiveFilterName As String
        Dim MyArchivedFilesFromPathList As ArrayList
        Dim ArchivedFileName As String

        CADSystemList = New ArrayList
        CADSystemname = "Cadstar"
        LibPath = ""
        RefName = ""
        AltName = ""

        ' All staging, updating and dropping happen inside this check, so a Nothing list leaves
        ' the database untouched.
        If Not (ImportLibPaths Is Nothing) Then

            CADSystemVersion = CadstarApp.Get_Cadstar_Version()
            CADSystemList = ImportLibPaths
            rowNr = CADSystemList.Count

            If ClearTab Then

                Select Case LibraryType

                    Case eLibraryType.PCB
                        TabsFrom.Add(m_PcbCompTable)
                    Case eLibraryType.SCM
                        TabsFrom.Add(m_ScmSymTable)
                    Case eLibraryType.DOC
                        TabsFrom.Add(m_DocSymTable)
                End Select

                MyAccess.DeleteWhere(CDbCom.g_Providernummer, _
                                     CDbCom.g_ProviderSystemName, _
                                     CDbCom.g_ConnectionString, _
                                     TabsFrom, _
                                     Nothing)
            End If



            TempTableName = "Pics_Import_" & Now.Ticks.ToString

            TabsFrom.Clear()
            TabsColAlias.Clear()
            ExistingLibs.Clear()
            NRTabList.Clear()
            NRTabList.Add(TempTableName)

            Select Case LibraryType
                Case eLibraryType.PCB

                    TabsFrom.Add(m_PcbCompTable)
                    AltNameCol = m_strColComponent
                    RefColumn = m_strColAlterComponent
                    ' LibExt is read only in single-entry mode, where it forms the archive file
                    ' name.
                    LibExt = ".cpa"

                Case eLibraryType.SCM

                    TabsFrom.Add(m_ScmSymTable)
                    AltNameCol = m_strColSymbole
                    RefColumn = m_strColAlterSymbole
                    LibExt = ".csa"

                Case eLibraryType.DOC

                    TabsFrom.Add(m_DocSymTable)
                    AltNameCol = m_strColDocSym
                    RefColumn = m_strColAlterDocSym
                    LibExt = ".csa"

            End Select

            ResultBol = MyAccess.CopyTable(CDbCom.g_Providernummer, _
                                            CDbCom.g_ProviderSystemName, _
                                            CDbCom.g_ConnectionString, _
                                            TabsFrom, _
                                            NRTabList, _
                                            True)

            MyArchivedFilesFromPathList = New ArrayList

            'We insert path and path alias in a temp table (with name like Pics_Import_Nr)
            For index = 0 To rowNr - 1

                ArchiveFolder = MyApplication.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\TempLib\", True)
                ' The list is reset for each library so names from the previous path are not
                ' imported again. In full mode it is then replaced by the list that the archive
                ' call returns.
                MyArchivedFilesFromPathList.Clear()
                LibPath = CADSystemList(index).ToString

                ' With an empty ImportRefName the archive call returns a flat list of triples
                ' (file name, reference name, alternate name), one triple per archived file.
                If ImportRefName = "" Then
                    'No import of one image, but of all images   
                    MyArchivedFilesFromPathList = CadstarVB_L1.Archive_Cadstar_ImageSymbol_ARL(CADSystemVersion, LibraryType, LibPath, ArchiveFolder)

                Else
                    'Just one symbol/component to import

                    ArchiveFilterName = "ImportPic" + LibExt
                    ' Single-entry mode archives one entry under a fixed name, such as
                    ' ImportPic.csa for SCM. On success it builds the same kind of triple by hand.
                    ' On failure the list stays empty and this library adds no row.
                    ResultBol = CadstarVB_L1.Archive_Cadstar_ImageSymbol(CADSystemVersion, LibraryType, LibPath, ImportRefName, ImportAltName, ArchiveFolder, ArchiveFilterName)
                    If ResultBol Then
                        MyArchivedFilesFromPathList.Add(ArchiveFilterName)
                        MyArchivedFilesFromPathList.Add(ImportRefName)
                        MyArchivedFilesFromPathList.Add(ImportAltName)
                    End If
                End If
                LibNameReader = New CCSvb_Libraries_L1
                LibDisplayName = LibNameReader.Get_Cadstar_LibraryDisplayName(CADSystemVersion, LibPath)

                MyfirstTime = True
                ' Walks the list one triple at a time. With 9 items indexFiles takes 0, 3 and 6.
                ' With fewer than 3 items the loop does not run, and a trailing group of 1 or 2
                ' items is skipped.
                For indexFiles = 0 To MyArchivedFilesFromPathList.Count - 3 Step 3
                    ArchivedFileName = MyArchivedFilesFromPathList(indexFiles).ToString
                    ' Plain concatenation, so ArchiveFolder must end with a path separator for
                    ' FileName to point inside it.
                    FileName = ArchiveFolder + ArchivedFileName
                    If MyfirstTime = True Then
                        LibFullPath = GetLibFullPathFromPicFile(FileName, eCharacterFormat.ANSI)
                        ' Doubled backslashes are collapsed before splitting, so C:\\L\\A.csa
                        ' becomes C:\L\A.csa.
                        LibFullPath = LibFullPath.Replace("\\", "\")
                        MyString.FileSplit(LibFullPath, LibFileDir, LibName, LibFileExt)
                        MyfirstTime = False
                    End If
                    CSVCont = MyString.TextFileToString(FileName, True, CString.eCharacterFormat.ANSI)

                    RefName = MyArchivedFilesFromPathList(indexFiles + 1).ToString
                    AltName = MyArchivedFilesFromPathList(indexFiles + 2).ToString

                    TabsFrom.Clear()
                    TabsColAlias.Clear()
                    ExistingLibs.Clear()

                    TabsFrom.Add(TempTableName)
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(AltNameCol)
                    ' Same seven-triple layout as the old import. The stored file name is the
                    ' archived name, such as ImportPic.csa in single-entry mode.
                    TabsColAlias.Add(SqlLiteral(RefName))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(RefColumn)
                    TabsColAlias.Add(SqlLiteral(AltName))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(m_strColConValue)
                    TabsColAlias.Add(SqlLiteral(CSVCont))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(m_strColFileName)
                    TabsColAlias.Add(SqlLiteral(ArchivedFileName))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(m_strColPath)
                    TabsColAlias.Add(SqlLiteral(LibFileDir))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(m_strColPathAlias)
                    TabsColAlias.Add(SqlLiteral(LibDisplayName))
                    TabsColAlias.Add(TempTableName)
                    TabsColAlias.Add(m_strColLibName)
                    TabsColAlias.Add(SqlLiteral(LibName))

                    ResultDouble = MyAccess.InsertInto(CDbCom.g_Providernummer, _
                                         CDbCom.g_ProviderSystemName, _
                                         CDbCom.g_ConnectionString, _
                                         TabsFrom, _
                                         TabsColAlias)


                Next

            Next

            TabsFrom.Clear()
            Select Case LibraryType
                Case eLibraryType.PCB
                    TabsFrom.Add(m_PcbCompTable)
                Case eLibraryType.SCM
                    TabsFrom.Add(m_ScmSymTable)
                Case eLibraryType.DOC
                    TabsFrom.Add(m_DocSymTable)

            End Select


            ' Three table and column pairs with empty table parts, so a staged row matches a
            ' target row with equal name, alternate name and path alias.
            TabsWhere = New ArrayList
            TabsWhere.Add("")
            TabsWhere.Add(AltNameCol)
            TabsWhere.Add("")
            TabsWhere.Add(RefColumn)
            TabsWhere.Add("")
            TabsWhere.Add(m_strColPathAlias)


            MyAccess.TableUpdateFromSourceTable(CDbCom.g_Providernummer, _
                                                CDbCom.g_ProviderSystemName, _
                                                CDbCom.g_ConnectionString, _
                                                NRTabList, _
                                                TabsFrom, _
                                                TabsWhere, _
                                                Nothing, _
                                                Nothing, _
                                                False)

            ' Deleting old rows is skipped for a single-entry import, because the staging table
            ' then holds at most that one entry.
            If DeleteOldRows And ImportRefName = "" Then
                'IF we don't import just one symbol

                ResultDouble = MyAccess.DeleteOldRowsInDestTable(ProviderNr, _
                                                  ProviderSystemname, _
                                                  constr, _
                                                  NRTabList, _
                                                  TabsFrom, _
                                                  TabsWhere, _
                                                  Nothing, _
                                                  ExistingLibs)
            End If

            ResultDouble = MyAccess.DropTable(ProviderNr, ProviderSystemname, constr, NRTabList)
            ArchiveFolder = MyApplication.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\TempLib\", True)
        End If
    End Function
    ''' <summary>
    ''' For each library path, selects the stored rows whose path alias equals the library's display
    ''' name, or only the row also matching ExportRefName and ExportAltName. It writes each row's
    ''' stored text to a numbered file in the temporary folder and passes that file to AddFileToLib
    ''' with its name, alternate name and Overwrite. A Nothing path list does nothing.
    ''' </summary>
    Public Function CadstarPics_Export(ByVal ProviderNr As Integer, _
                         ByVal ProviderSystemname As String, _
                         ByVal constr As String, _
                         ByVal LibraryType As eLibraryType, _
                         ByVal ExportLibPaths As ArrayList, _
                         Optional ByVal ExportRefName As String = "", _
                         Optional ByVal ExportAltName As String = "", _
                         Optional ByVal Overwrite As Boolean = True _
                         ) As Boolean


        Dim SplitText As CString = New CString
        Dim MyAccess As New CDbCom_L1
        Dim TabsFrom As New ArrayList
        Dim Cols2Select As New ArrayList
        Dim TabsWhere As New ArrayList
        Dim rowNr As Integer
        Dim ResultBol As Boolean
        Dim LibPath As String
        Dim RefName As String
        Dim AltName As String
        Dim CADSystemname As String
        Dim CADSystemList As ArrayList
        Dim index As Integer
        Dim CadstarApp As New CCSvb_CadstarApp_L1
        Dim CadstarVB_L1 As New CCSvb_Libraries_L1
        Dim LibDisplayName As String
        Dim MyApplication As New CMyApp
        Dim AltNameCol As String

        Dim ExportTableName As String
        Dim CADSystemVersion As String
        Dim ExportImageListTable As DataTable
        Dim ExportImageListTableCadstarLibName As CCSvb_Libraries_L1
        Dim ExportTableRowNr As Integer
        Dim DbRowIndex As Integer
        Dim DbRow As DataRow
        Dim ExportedSymName As String
        Dim ExportedSymAltName As String
        Dim ExportedSymCSVText As String
        Dim ExportPathName As String
        Dim CSVFileName As String

        Dim PicLibName As String
        Dim SymLibName As String
        Dim PicLibExt As String


        CADSystemList = New ArrayList
        CADSystemname = "Cadstar"
        LibPath = ""
        RefName = ""
        AltName = ""

        If Not (ExportLibPaths Is Nothing) Then

            'Exports all libraries from CADSystemList to LibType

            CADSystemVersion = CadstarApp.Get_Cadstar_Version()
            CADSystemList = ExportLibPaths

            ' The stored-name column, alternate-name column and file extension chosen here must
            ' match those used by CadstarPics_Import, so exported rows map back to the same
            ' library entries.
            Select Case LibraryType

                Case eLibraryType.PCB
                    ExportTableName = m_PcbCompTable
                    SymLibName = m_strColComponent
                    AltNameCol = m_strColAlterComponent
                    PicLibExt = ".cpa"

                Case eLibraryType.SCM
                    ExportTableName = m_ScmSymTable
                    SymLibName = m_strColSymbole
                    AltNameCol = m_strColAlterSymbole
                    PicLibExt = ".csa"

                Case eLibraryType.DOC
                    ExportTableName = m_DocSymTable
                    SymLibName = m_strColDocSym
                    AltNameCol = m_strColAlterDocSym
                    PicLibExt = ".csa"

            End Select
            rowNr = CADSystemList.Count

            For index = 0 To rowNr - 1

                ExportImageListTableCadstarLibName = New CCSvb_Libraries_L1
                'True Lets the function automatically create the folder that do not exist 
                ExportPathName = MyApplication.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\TempLib\", True)
                LibPath = CADSystemList(index).ToString

                ' The display name is the key that links a library path to its rows, because
                ' imports store it in the path-alias column.
                LibDisplayName = ExportImageListTableCadstarLibName.Get_Cadstar_LibraryDisplayName(CADSystemVersion, LibPath)

                ExportImageListTable = New DataTable
                TabsFrom.Clear()
                Cols2Select.Clear()
                TabsWhere.Clear()
                ' An empty ExportRefName exports every row of this library. Otherwise name,
                ' alternate name and path alias must all be equal.
                If ExportRefName = "" Then
                    TabsFrom.Add(ExportTableName)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(SymLibName)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(AltNameCol)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(m_strColConValue)

                    ' TabsWhere is a flat sequence of table, column, operator and literal, with an
                    ' "AND" item between conditions.
                    TabsWhere.Add(ExportTableName)
                    TabsWhere.Add(m_strColPathAlias)
                    TabsWhere.Add("=")
                    TabsWhere.Add(SqlLiteral(LibDisplayName))

                Else


                    TabsFrom.Add(ExportTableName)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(SymLibName)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(AltNameCol)
                    Cols2Select.Add(ExportTableName)
                    Cols2Select.Add(m_strColConValue)


                    TabsWhere.Add(ExportTableName)
                    TabsWhere.Add(SymLibName)
                    TabsWhere.Add("=")
                    TabsWhere.Add(SqlLiteral(ExportRefName))
                    TabsWhere.Add("AND")
                    TabsWhere.Add(ExportTableName)
                    TabsWhere.Add(AltNameCol)
                    TabsWhere.Add("=")
                    TabsWhere.Add(SqlLiteral(ExportAltName))
                    TabsWhere.Add("AND")
                    TabsWhere.Add(ExportTableName)
                    TabsWhere.Add(m_strColPathAlias)
                    TabsWhere.Add("=")

                    TabsWhere.Add(SqlLiteral(LibDisplayName))

                End If

                ' Only the name, alternate name and stored text columns are selected, which are
                ' the three fields read from each row below.
                ExportImageListTable = MyAccess.SelectWhere(CDbCom.g_Providernummer, _
                                        CDbCom.g_ProviderSystemName, _
                                        CDbCom.g_ConnectionString, _
                                        TabsFrom, _
                                        Cols2Select, _
                                        TabsWhere, _
                                        Nothing, _
                                        Nothing)

                ExportedSymName = ""
                ExportedSymAltName = ""
                ExportedSymCSVText = ""
                PicLibName = ""
                CSVFileName = ""

                ExportTableRowNr = ExportImageListTable.Rows.Count
                ' The index restarts at 0 for each library, so every library writes 0.csa, 1.csa
                ' and so on (or .cpa) into the same folder. Later libraries overwrite earlier
                ' files.
                DbRowIndex = 0
                For Each DbRow In ExportImageListTable.Rows

                    ExportedSymName = DbRow(SymLibName).ToString
                    ExportedSymAltName = DbRow(AltNameCol).ToString
                    ExportedSymCSVText = DbRow(m_strColConValue).ToString
                    ' For an SCM export the third row gives PicLibName 2.csa and CSVFileName as
                    ' the temp folder path followed by 2.csa.
                    PicLibName = DbRowIndex.ToString + PicLibExt
                    CSVFileName = ExportPathName + PicLibName

                    ' Replace overwrites a same-numbered file left from an earlier library or run
                    ' before it is added to the library.
                    SplitText.StringToTextFile(ExportedSymCSVText, CSVFileName, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)

                    'Now we must archive the sym/cmp/doc files
                    'OverWrite = True give cadstar the right to overwrite the lib if is already present
                    ResultBol = CadstarVB_L1.AddFileToLib(CADSystemVersion, LibraryType, LibPath, ExportPathName, PicLibName, ExportedSymName, ExportedSymAltName, Overwrite)

                    DbRowIndex = DbRowIndex + 1
                Next


            Next


        End If

    End Function

    ''' <summary>
    ''' Splits the path and passes only the short file name to BracketsValue with eAction.Both,
    ''' returning its list unchanged. Callers read item 0 as the reference name and item 1 as the
    ''' alternate name.
    ''' </summary>
    Public Function ExtractRefAndAltNames(ByVal FullName As String, _
                                          Optional ByVal CountryFormat As eCharacterFormat = eCharacterFormat.ANSI) As ArrayList

        Dim MyString As New CString
        Dim MyAccess As New CDbCom_L1
        Dim BracketsList As New ArrayList
        Dim FileDir As String
        Dim ShortFileName As String
        Dim Extension As String

        MyString.FileSplit(FullName, FileDir, ShortFileName, Extension)

        BracketsList = BracketsValue(ShortFileName, eAction.Both)

        ExtractRefAndAltNames = BracketsList

    End Function

    ''' <summary>
    ''' Reads the file line by line until the first line containing JOBFILE in any letter case, and
    ''' returns the text between that line's first and last double quote. Returns "" if the file
    ''' cannot be opened. If the file is missing or holds no such line, the result is never assigned
    ''' and stays Nothing.
    ''' </summary>
    Public Function GetLibFullPathFromPicFile(ByVal FullName As String, Optional ByVal CountryFormat As eCharacterFormat = eCharacterFormat.ANSI) As String

        Dim LibNameLine As Boolean
        Dim MyEncoding As System.Text.Encoding
        Dim sr As StreamReader
        Dim LineOfText As String
        Dim TextRes As New ArrayList
        Dim CharPos1 As Integer
        Dim CharPos2 As Integer
        Dim ComReturnVal As String

        LibNameLine = False

        If File.Exists(FullName) Then

            Try
                ' Code page 1252 is the Windows Western European encoding, used for ANSI and for
                ' every value without its own case.
                Select Case CountryFormat


                    Case eCharacterFormat.ASCII
                        MyEncoding = System.Text.Encoding.ASCII

                    Case eCharacterFormat.UTF8
                        MyEncoding = System.Text.Encoding.UTF8

                    Case eCharacterFormat.ANSI

                        MyEncoding = System.Text.Encoding.GetEncoding(1252)


                    Case Else
                        MyEncoding = System.Text.Encoding.GetEncoding(1252) 'DefaultCharSet

                End Select

                ' Only the encoding choice and the opening of the reader are inside Try. A failure
                ' shows a message and jumps to the label that returns "".
                sr = New StreamReader(FullName, MyEncoding)
            Catch ex As System.Exception
                MessageBox.Show("Please control the file. It could be opened.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextRes.Add("ERROR")
                GoTo NotValideImpDirectories
            End Try

            ' The loop ends at end of file, when Peek returns -1, or right after the first
            ' matching line, so later JOBFILE lines are ignored.
            While sr.Peek() > -1 And LibNameLine = False

                LineOfText = sr.ReadLine()
                ' Vérifie ligne de Nom de lib
                LibNameLine = LineOfText.ToUpper.IndexOf("JOBFILE") > -1

                If LibNameLine Then
                    LibNameLine = True
                    '  ligne contient ---> str_JobFile="C:\...\libSch\MYLIB.csa",
                    CharPos1 = LineOfText.IndexOf("""") 'Return the First instr of "
                    CharPos2 = LineOfText.LastIndexOf("""")
                    ' The text between the first and the last double quote. For
                    ' str_JobFile="C:\L\A.csa", CharPos1 is 12 and CharPos2 is 23, giving the 10
                    ' characters C:\L\A.csa.
                    ComReturnVal = LineOfText.Substring(CharPos1 + 1, CharPos2 - CharPos1 - 1)
                    GetLibFullPathFromPicFile = ComReturnVal
                End If

            End While

            sr.Close()
            sr.Dispose()

        Else

            MessageBox.Show("CSV-File don't exist.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
        ' Needed so the normal path does not run on into the error label, which would replace a
        ' found path with "".
        Exit Function

        'Some error occure
NotValideImpDirectories:
        GetLibFullPathFromPicFile = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Wraps text in single quotes and doubles each embedded quote, so R'1 becomes 'R''1' and
    ''' Nothing becomes ''. Every value placed in a query in this file goes through it.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal Value As String) As String
        If Value Is Nothing Then
            Return "''"
        End If
        Return "'" + Value.Replace("'", "''") + "'"
    End Function

#End Region

#Region "CCadstarCom/Table methodes"
    ''' <summary>
    ''' Creates an empty lock marker beside the file, named with a leading "~". For example, if
    ''' FileSplit gives C:\L\, A and csa, then C:\L\A.csa gets C:\L\~A.csa. Returns False without
    ''' creating anything when a marker already exists.
    ''' </summary>
    Private Function SetLockCs(ByVal FullPath As String) As Boolean
        Dim MyString As New CString
        Dim ShortName As String
        Dim FileDir As String
        Dim Extension As String
        Dim LockFullName As String
        Dim LockValue As String

        If Not IsLockCs(FullPath, LockValue) Then

            MyString.FileSplit(FullPath, FileDir, ShortName, Extension)
            LockFullName = FileDir + "~" + ShortName + "." + Extension
            File.Create(LockFullName).Close()
            SetLockCs = True
        Else
            SetLockCs = False
        End If

    End Function
    ''' <summary>
    ''' Reports whether the "~" marker exists, built the same way as in SetLockCs, and returns its
    ''' whole text through ResultLockValue, or "" when there is no marker.
    ''' </summary>
    Private Function IsLockCs(ByVal FullPath As String, ByRef ResultLockValue As String) As Boolean

        Dim MyString As New CString
        Dim ShortName As String
        Dim FileDir As String
        Dim Extension As String
        Dim LockFullName As String
        ResultLockValue = ""

        MyString.FileSplit(FullPath, FileDir, ShortName, Extension)
        LockFullName = FileDir + "~" + ShortName + "." + Extension

        IsLockCs = File.Exists(LockFullName)

        If IsLockCs Then
            ResultLockValue = File.ReadAllText(LockFullName)
        End If


    End Function
    ''' <summary>
    ''' Deletes the "~" marker if present. Returns True whether or not a marker existed, and False
    ''' only when splitting or deleting throws.
    ''' </summary>
    Private Function UnLockCs(ByVal FullPath As String) As Boolean
        Dim MyString As New CString
        Dim ShortName As String
        Dim FileDir As String
        Dim Extension As String
        Dim LockFullName As String

        Try
            MyString.FileSplit(FullPath, FileDir, ShortName, Extension)
            LockFullName = FileDir + "~" + ShortName + "." + Extension


            ' This value only decides whether to delete, and it is overwritten with True
            ' afterwards.
            UnLockCs = File.Exists(LockFullName)

            If UnLockCs Then
                File.Delete(LockFullName)
            End If
            UnLockCs = True

        Catch ex As Exception
            UnLockCs = False

        End Try

    End Function
    ''' <summary>
    ''' Returns the column names of the parts attribute table. With OnlyProperties it leaves out the
    ''' four key, part-name, sub-index and file-info columns. The result is a new list of names in
    ''' the order GetAllColumnAliasFromTable returns them.
    ''' </summary>
    Public Function GetPartsAttCols(ByVal ProviderNr As Integer, _
                              ByVal ProviderSystemname As String, _
                              ByVal constr As String, _
                              ByVal OnlyProperties As Boolean) As ArrayList


        Dim MyAccess As New CDbCom_L1
        Dim AttCols As New ArrayList
        Dim WhereCols As New ArrayList
        Dim MyTabList As New ArrayList
        Dim ColName As String
        Dim Index As Integer
        Dim ColCount As Integer

        WhereCols.Clear()
        MyTabList.Add(m_strTabParts_Att)

        ' The two False arguments are passed through unchanged. The returned list is only read
        ' here, and the result is built separately in WhereCols.
        AttCols = MyAccess.GetAllColumnAliasFromTable(ProviderNr, _
                                         ProviderSystemname, _
                                         constr, _
                                         MyTabList, _
                                         False, _
                                         False)

        ColCount = AttCols.Count

        For Index = 0 To ColCount - 1

            ColName = AttCols(Index).ToString

            If OnlyProperties Then
                'Select the properties without Krz and FK file id
                If Not ColName = m_strColFK And _
                   Not ColName = m_strColPartName And _
                   Not ColName = m_strColSubIndex And _
                   Not ColName = m_strFKColFile_Infos Then

                    WhereCols.Add(ColName)
                End If
            Else

                WhereCols.Add(ColName)
            End If

        Next

        Return WhereCols

    End Function


    ''' <summary>
    ''' For each property column of the attribute table, finds a non-empty value in the property
    ''' table and writes it, ending in "!", into every empty cell of that column, or writes "@" when
    ''' the column has no non-empty value. The property table must have every column name that
    ''' GetPartsAttCols returns. Any exception returns False, and columns already updated stay
    ''' updated.
    ''' </summary>
    Public Function FillPartsAttPropertiesWithTypes(ByVal ProviderNr As Integer, _
                                                    ByVal ProviderSystemname As String, _
                                                    ByVal constr As String) As Boolean

        Dim TabFrom As New ArrayList
        Dim WhereCols As New ArrayList
        Dim WhereOp As New ArrayList
        Dim OrderBy As New ArrayList
        Dim MySetColList As New ArrayList
        Dim MyTab As New Data.DataTable
        Dim MyAccess As New CDbCom_L1
        Dim MyAttList As New ArrayList
        Dim MyAttListColCount As Integer
        Dim MyAttListColIndex As Integer
        Dim AttValue As String = ""
        Dim AttListCol As String = ""
        Dim MyCount As Integer

        Try


            'select Tous les parts attributes property
            MyAttList = GetPartsAttCols(ProviderNr, _
                       ProviderSystemname, _
                       constr, True)

            MyAttListColCount = MyAttList.Count

            TabFrom.Add(m_strTabParts_Att_Props)
            ' DISTINCT is passed through the order-by list so that SelectWhere returns each
            ' non-empty value once.
            OrderBy.Add("DISTINCT")

            For MyAttListColIndex = 0 To MyAttListColCount - 1

                AttListCol = MyAttList(MyAttListColIndex).ToString.Trim
                WhereCols.Clear()
                WhereCols.Add(m_strTabParts_Att_Props)
                WhereCols.Add(AttListCol)

                WhereOp.Clear()
                WhereOp.Add(m_strTabParts_Att_Props)
                WhereOp.Add(AttListCol)
                WhereOp.Add("<>")
                WhereOp.Add("''")

                ' Selects the column's distinct values where it is not empty. Which value comes
                ' first in the result depends on the database, and only that first one is used.
                MyTab = MyAccess.SelectWhere(ProviderNr, _
                             ProviderSystemname, constr, _
                             TabFrom, WhereCols, _
                             WhereOp, Nothing, OrderBy)

                MyCount = MyTab.Rows.Count

                ' A column whose values are all empty gets "@" in every empty cell.
                If MyCount = 0 Then
                    AttValue = "@"
                Else
                    'Get the row at index 0 et retire les espaces

                    AttValue = MyTab.Rows(0).Item(0).ToString.Trim
                    ' A value already ending in "!" is kept as is. For example, abc becomes abc!
                    ' and abc! stays abc!.
                    If AttValue.EndsWith("!") Then
                    Else
                        AttValue = AttValue + "!"
                    End If
                End If


                ' One table, column and literal triple sets the column, and the condition below
                ' limits the update to cells equal to '', so non-empty values are never
                ' overwritten.
                MySetColList.Clear()
                MySetColList.Add(m_strTabParts_Att_Props)
                MySetColList.Add(AttListCol)
                MySetColList.Add(SqlLiteral(AttValue))


                WhereOp.Clear()
                WhereOp.Add(m_strTabParts_Att_Props)
                WhereOp.Add(AttListCol)
                WhereOp.Add("=")
                WhereOp.Add("''")
                MyAccess.UpdateWhere(ProviderNr, ProviderSystemname, constr, TabFrom, MySetColList, WhereOp)

            Next

            Return True

        Catch ex As Exception
            Return False

        End Try


    End Function

#End Region


End Class

#Region "CCadstarVB_ws"
Public Class CCadstarVB_ws

End Class
#End Region
