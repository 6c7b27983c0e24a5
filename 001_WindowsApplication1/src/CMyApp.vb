' Holds the application-wide shared state: colours, font, table names, folder paths, and single
' instances of every main form and helper object, all created when CMyApp's shared members are
' first touched. Its instance methods prepare the environment in a set order. AnalyseCMDLine
' (often fed by BuildAutoconnectString, which reads the Connection registry values) fills the
' CDbCom connection globals. ApplicationStart_DbIni then uses those globals to create or extend
' every table, and ApplicationStart_ImportNavigationCSV fills the menu table.
' CreatePersonalAppFolders builds the per-user folder tree and moves g_TempFolder; DeleteSettings
' clears registry keys and can rebuild that tree.
Imports WindowsApplication1.FormConnect_to_Server
Imports ControlLibrary.CControls
Imports System.IO

''' <summary>
'''  Deklaration von öffentlichen Objekten für die gesamte Applikation 
''' </summary>
Friend Class CMyApp

    ''' <summary>
    '''  Hintergründe für die Haupfenster setzen
    ''' </summary>
    Public Shared g_bmpBackImageH As Bitmap
    Public Shared g_bmpBackImageV As Bitmap

    Public Shared g_strMyHelpFullPath As String

#Region "Folder names inside Personal folder"
    ''' <summary>
    ''' Filled by CreatePersonalAppFolders with full paths under the ApplicationData folder, not the
    ''' Personal folder, whatever the names say. They stay Nothing until that method has run.
    ''' </summary>
    Public Shared g_DralatixFolderInPersonal As String

    Public Shared g_DralatixPlaylistsMusicFolderInPersonal As String
    Public Shared g_DralatixPlaylistsVideosFolderInPersonal As String
    Public Shared g_DralatixPlaylistsPicturesFolderInPersonal As String
    Public Shared g_DralatixPlaylistsOtherFolderInPersonal As String

#End Region

    Public Shared g_strCurrentSection As String

    ''' <summary>
    '''  Farbe des Formhintergrundes
    ''' </summary>
    Public Shared g_colfrmBackColor As Color = Color.DarkGray

    ''' <summary>
    '''  Farbe der Controlhintergründe
    ''' </summary>
    Public Shared g_colCtrBackColor As Color = Color.Red

    ''' <summary>
    '''  Font für die Controls
    ''' </summary>
    Public Shared g_fntTextFont As New Font("Microsoft Sans Serif", 10)

    ''' <summary>
    '''  Hintergrundfarbe für die Textboxen und Combos
    ''' </summary>
    Public Shared g_colFontBackColor As Color = Color.Black

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''      Konstanten global deklarieren
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <summary>
    ''' Formular zum speichern von Bildern und Dokumenten aus der DB raus 
    ''' </summary>
    Public Shared g_frmGetFiles As New FormAvatarProperties


    ''' <summary>
    ''' Tabellennamen definieren
    ''' ************************
    ''' </summary>
    Public Shared g_MainMenuTable As String = "MyMenuTable"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''    Objekte instanzieren 
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared g_insPicControl As New CPicControl
    ''' <summary>
    ''' Table names used as SourceTable values or passed into the table creation code in
    ''' ApplicationStart_DbIni; the DB objects work on whatever name these hold at that time.
    ''' </summary>
    Public Shared g_UserTable As String = "MyUserTable"
    Public Shared g_GroupTable As String = "MyGroupTable"
    Public Shared g_UserGroupTable As String = "MyUserGroupTable"
    Public Shared g_LibTreeTable As String = "MyLibTree"
    Public Shared g_PartsStockTreeTable As String = "MyPartsStockTree"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''   Programmname und Version hier zentral setzen
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared g_MyApplicationName As String = "SE-Playlist Manager"
    Public Shared g_MyApplicationVersion As String = "BETA 2008-04-22-1"

    Public Shared g_UserRepresentativeTable As String = "MyUserRepresentativeTable"
    ''' <summary>
    ''' Used by ApplicationStart_DbIni as the names of the filter memory table and the registration
    ''' table, each built from four-part column entries.
    ''' </summary>
    Public Shared g_FilterMemoryTable As String = "FilterMemoryTable"
    Public Shared g_UserRegistration As String = "MyUserRegistration"

    ''' <summary>
    '''  FullPath to TEMP folder
    '''  SetTempPicPaths
    ''' </summary>
    Public Shared g_TempFolder As String = "c:\temp"

    ''' <summary>
    ''' Shared initializers run in declaration order, so these are built once from the initial
    ''' g_TempFolder value "c:\temp". They do not follow later changes to g_TempFolder unless
    ''' SetTempPicPaths is called again.
    ''' </summary>
    Public Shared g_strPicPathSCM As String = g_TempFolder + "\mysymbolSCM.bmp"
    Public Shared g_strPicPathDOC As String = g_TempFolder + "\mysymbolDOC.bmp"
    Public Shared g_strPicPathPCB As String = g_TempFolder + "\mysymbolPCB.bmp"

    ''' <summary>
    ''' Configured with connection data in ApplicationStart_DbIni, which must run first;
    ''' ApplicationStart_ImportNavigationCSV relies on that configuration.
    ''' </summary>
    Public Shared g_insMenu As New MenuControls         '   Datenverbindung zum Menu selbst
    Public Shared g_insFrmRec As New FormsRecovery

    ''' <summary>
    ''' Each form is created once, at type initialization, and reused for the whole run. The six
    ''' data choosers are separate FormDataChooser instances, so state on one does not show up on
    ''' another.
    ''' </summary>
    Public Shared g_frmDataShow As New FormDataShow
    Public Shared g_frmTree As New FormTree
    Public Shared g_frmFilter As New FormFilter
    Public Shared g_frmDataChooserMusic As New FormDataChooser
    Public Shared g_frmDataChooserVideo As New FormDataChooser
    Public Shared g_frmDataChooserPicture As New FormDataChooser
    Public Shared g_frmDataChooserOther As New FormDataChooser
    Public Shared g_frmDataChooserRss As New FormDataChooser
    Public Shared g_frmDataChooserWebBrowser As New FormDataChooser
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''  Parts Tree definieren 
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared g_insLibTree As New CadstarTree
    ''' <summary>
    ''' Both trees are CadstarTree instances; only the parts stock tree gets connection data and a
    ''' source table in this file, at the end of ApplicationStart_DbIni.
    ''' </summary>
    Public Shared g_insPartsStockTree As New CadstarTree

    Public Shared g_blnFilterFullList As Boolean = True

    Public Shared g_SettingsTable As String = "MySettingsTable"
    ''' <summary>
    ''' A second MenuControls instance, pointed at g_SettingsTable instead of the menu table by
    ''' ApplicationStart_DbIni.
    ''' </summary>
    Public Shared g_insSettings As New MenuControls

    ''' <summary>
    ''' Main window and parts stock window are two independent instances of the same FormMain class;
    ''' ApplicationVariablesIni gives each its starting Tag.
    ''' </summary>
    Public Shared g_frmMain As New FormMain     '   Das ist mein Hauptformular
    Public Shared g_frmPartsStock As New FormMain   '   Das ist mein Bauteillagerformular
    Public Shared g_frmMaster As New FormMaster '   Das ist mein Root Formular
    Public Shared g_FormSettings As New FormDataOptions


    Public Shared g_FrmConnectToServer As New FormConnect_to_Server
    ''' <summary>
    ''' Unlike the shared fields above, these are instance fields. The first five are joined with
    ''' backslashes into the registry path of the Connection subkey below Software, and the m_strKey
    ''' fields name the values read from it by BuildAutoconnectString.
    ''' </summary>
    Private m_strSoftware As String = "Software"
    Private m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Private m_strMRPLINK As String = "MRPLINK"
    Private m_strVersionNr As String = "10.0"
    Private m_strConnection As String = "Connection"
    Private m_strKeyServer As String = "Server"
    Private m_strKeyLoginName As String = "Login Name"
    Private m_strKeyLoginPass As String = "Login Pass"
    Private m_strKeyDBSystem As String = "DB System"
    Private m_strKeyDatabase As String = "Database"


    ''' <summary>
    ''' Chooses what DeleteSettings removes. The two "Whole"/"Reset" kinds drop the entire vendor
    ''' key including the connection values. DeleteRegWithoutConnection and ResetForNewDB only drop
    ''' the Forms, Help and Settings subkeys. ResetForNewDB and ApplicationReset also clear and
    ''' rebuild the per-user folders.
    ''' </summary>
    Public Enum eDeleteOption
        DeleteWholeReg = 0
        DeleteRegWithoutConnection = 1
        ResetForNewDB = 2
        ApplicationReset = 3
    End Enum

    ''' <summary>
    ''' Rebuilds the three picture paths from the current g_TempFolder; call it after
    ''' CreatePersonalAppFolders moves g_TempFolder, since the field initializers only saw
    ''' "c:\temp".
    ''' </summary>
    Public Sub SetTempPicPaths()
        g_strPicPathSCM = g_TempFolder + "\mysymbolSCM.bmp"
        g_strPicPathDOC = g_TempFolder + "\mysymbolDOC.bmp"
        g_strPicPathPCB = g_TempFolder + "\mysymbolPCB.bmp"
    End Sub
    
    ''' <summary>
    ''' Gives both FormMain instances the same starting Tag "0" before they are used.
    ''' </summary>
    Public Sub ApplicationVariablesIni()
        g_frmMain.Tag = "0"
        g_frmPartsStock.Tag = "0"
    End Sub

    ''' <summary>
    ''' Bei allen Datenbanken müssen alle vorhandenen Tabellen angelegt bzw. ergänzt werden.
    ''' Das eigendliche Datenbankanlegen findet an anderer Stelle statt! Grund: Nutzung des 
    ''' non-releasing datareader pattern!
    '''    Only new tables and new columns can be added here!!!!
    ''' </summary>
    ''' <remarks>
    '''  Call this sub right after datacon open is made and BEFORE other DB actions are done.
    '''  Call from CDBCom mySysDefTable
    ''' </remarks>
    Public Sub ApplicationStart_DbIni()
        Dim dblValue As Double
        Dim clsDB As CDbCom_L1
        Dim blnValue As Boolean
        Dim AllTableContent As ArrayList
        Dim allTables As ArrayList
        Dim insBom As CBom
        Dim insCadschema As CCadstarCom
        Dim insLock As COperationLock
        Dim InsGroupAd As CGroupUserAdmin
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''    Grundlegende Tabellen für Sytem anlegen 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim clsSysDef As New CDbCom_L1
        ' Every creation call in this method reads the CDbCom provider number, provider system
        ' name and connection string, so those must already be set, e.g. by AnalyseCMDLine. With
        ' empty globals each call works against no valid database.
        blnValue = clsSysDef.CreateMySysDefTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''    Menue-Tabelle anlegen
        '''    Und Menuenavigation initialisieren
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        g_insMenu.ConnectionString = CDbCom.g_ConnectionString
        g_insMenu.Providernumber = CDbCom.g_Providernummer
        g_insMenu.ProviderSystemname = CDbCom.g_ProviderSystemName
        g_insMenu.SourceTable = g_MainMenuTable
        blnValue = g_insMenu.CreateNavigationTable()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''    Recovery Tabelle für die Forms anlegen 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        g_insFrmRec.RecoveryTable = "RecoveryTable"
        g_insFrmRec.Providernumber = CDbCom.g_Providernummer
        g_insFrmRec.ProviderSystemname = CDbCom.g_ProviderSystemName
        g_insFrmRec.ConnectionString = CDbCom.g_ConnectionString
        g_insFrmRec.CreateRecoveryTable()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''     Anlegen der Default Schema zum Textdateien lesen 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim clsSchemaIni As New CSchemaIni
        blnValue = clsSchemaIni.CreateSchemaIniTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''     Anlegen der User und Gruppenverwaltung
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        InsGroupAd = New CGroupUserAdmin
        blnValue = InsGroupAd.CreateGroupUserAdminTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        ' Default groups are added only after the group tables exist. The menu/group
        ' synchronisation comes after the menu navigation table was created above, so it has that
        ' table to compare against.
        blnValue = InsGroupAd.AddDefaultGroups(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        dblValue = InsGroupAd.SynchronizeMenueTabAndGroupTab(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''     Anlegen der Einstellungsverwaltung MenuControl
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''""""""""""""""""
        g_insSettings.Providernumber = CDbCom.g_Providernummer
        g_insSettings.ProviderSystemname = CDbCom.g_ProviderSystemName
        g_insSettings.ConnectionString = CDbCom.g_ConnectionString
        g_insSettings.SourceTable = g_SettingsTable
        blnValue = g_insSettings.CreateNavigationTable()


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''     Anlegen der Parts And Connector Tables 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        insCadschema = New CCadstarCom
        ' The parts object gets whatever g_TempFolder holds at this moment, so
        ' CreatePersonalAppFolders must run before this method if the per-user TEMP folder is
        ' wanted instead of "c:\temp".
        insCadschema.TempFolder = CMyApp.g_TempFolder
        insCadschema.CreateCadstarPartsTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        insCadschema.CreateCadstarPicTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Tabelle für die Sperrverwaltung anlegen
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        insLock = New COperationLock
        blnValue = insLock.CreateLockTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Benötigte Hilparameter initialisieren
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        clsDB = New CDbCom_L1
        ' One DB helper and two lists are reused for both generic tables below; the lists are
        ' cleared before each table so entries of the first table are not applied to the second.
        AllTableContent = New ArrayList
        allTables = New ArrayList

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''    Tabelle für die Filterablage anlegen 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        allTables.Clear()
        allTables.Add(g_FilterMemoryTable)

        AllTableContent.Clear()
        AllTableContent.Add(g_FilterMemoryTable)
        AllTableContent.Add("Name")
        AllTableContent.Add("varchar(1024)")
        AllTableContent.Add("Default ''")

        AllTableContent.Add(g_FilterMemoryTable)
        AllTableContent.Add("Filter")
        AllTableContent.Add("varchar(2048)")
        AllTableContent.Add("Default ''")

        AllTableContent.Add(g_FilterMemoryTable)
        AllTableContent.Add("Columns")
        AllTableContent.Add("varchar(2048)")
        AllTableContent.Add("Default ''")

        AllTableContent.Add(g_FilterMemoryTable)
        AllTableContent.Add("Type")
        AllTableContent.Add("varchar(1024)")
        AllTableContent.Add("Default ''")

        ' The table is created first and the columns added afterwards. Per the summary above,
        ' re-running on an existing database only adds what is missing.
        dblValue = clsDB.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, allTables, False)
        dblValue = clsDB.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, allTables, AllTableContent)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''  Tabelle für die Anmeldung für Update Verwaltung und andere interne Verwaltung
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        allTables.Clear()
        AllTableContent.Clear()

        allTables.Add(g_UserRegistration)

        AllTableContent.Add(g_UserRegistration)
        AllTableContent.Add("Name")
        AllTableContent.Add("varchar(1024)")
        AllTableContent.Add("Default ''")
        AllTableContent.Add(g_UserRegistration)
        AllTableContent.Add("Filter")
        AllTableContent.Add("varchar(1024)")
        AllTableContent.Add("Default ''")
        AllTableContent.Add(g_UserRegistration)
        AllTableContent.Add("Type")
        AllTableContent.Add("varchar(1024)")
        AllTableContent.Add("Default ''")
        dblValue = clsDB.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, allTables, False)
        dblValue = clsDB.AddColumns(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, allTables, AllTableContent)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''    Bauteilestückliste anlegen 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        insBom = New CBom
        ' The BOM tables and then the parts stock tables are created before the parts stock tree
        ' is configured below.
        insBom.CreateBomTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        Dim insPartsStock As CPartsStock
        insPartsStock = New CPartsStock
        insPartsStock.CreatePartsStockTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Jetzt kann der Sonderationstree initialisiert werden.!!!!
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        g_insPartsStockTree.ConnectionString = CDbCom.g_ConnectionString
        g_insPartsStockTree.Providernumber = CDbCom.g_Providernummer
        g_insPartsStockTree.ProviderSystemname = CDbCom.g_ProviderSystemName
        g_insPartsStockTree.SourceTable = g_PartsStockTreeTable
        g_insPartsStockTree.CreateNavigationTable()


    End Sub

    ''' <summary>
    ''' Import CSV navigation data
    ''' </summary>
    ''' <param name="CsvPath"></param>
    ''' <param name="CsvFileName"></param>
    ''' <remarks>
    ''' call this one after the neccessary tables are existing!!!
    ''' </remarks>
    Public Sub ApplicationStart_ImportNavigationCSV(ByVal CsvPath As String, ByVal CsvFileName As String)
        Dim dblValue As Double
        Dim clsDB As CDbCom_L1

        clsDB = New CDbCom_L1
        ' Relies on g_insMenu having been configured by ApplicationStart_DbIni. After the CSV
        ' fills the menu table, the group table is synchronised again so groups match the imported
        ' menu entries.
        Dim InsGroupAd As New CGroupUserAdmin

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''     Import menue navigation from csv file 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        g_insMenu.ImportNavigationCSV(CsvPath, CsvFileName)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''          Gruppe und Benutzer und Menuetabelle Syncronisieren
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        dblValue = InsGroupAd.SynchronizeMenueTabAndGroupTab(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

    End Sub


    ''' <summary>
    ''' Set or retrieve FolderName in Personal folder 
    ''' </summary>
    ''' <param name="FolderName"></param>
    ''' <param name="ClearOldFolder">Files and subfolders in Folder get deleted</param>
    ''' <returns>Full path to Folder</returns>
    Public Function SetFolderInPersonal(ByVal FolderName As String, Optional ByVal ClearOldFolder As Boolean = False) As String
        ' my documents folder
        Dim PersonalFolder As String

        Dim DralatixFolderPath As String
        Dim dirInfo As DirectoryInfo
        Dim ExistFolder As Boolean

        ' Get personal tree full path
        PersonalFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' The path is plain string concatenation, so FolderName may hold backslashes for nested
        ' folders; the existing comment below describes how those are created.
        DralatixFolderPath = PersonalFolder + "\" + FolderName

        dirInfo = New DirectoryInfo(DralatixFolderPath)
        ' The existence check is done once; the branches below act on that snapshot.
        ExistFolder = dirInfo.Exists

        ' DirectoryInfo.Create also creates missing parent folders, so nested names such as
        ' "DralatixEngineering\Playlists\Music" work. With ClearOldFolder, the folder and all its
        ' contents are deleted before it is created again. The path is returned in every case.
        If (ExistFolder = False) Then
            'Create Folder in Personal
            dirInfo.Create()

        ElseIf ((ExistFolder = True) And (ClearOldFolder)) Then
            'Delete folder in Folder and create it anew
            dirInfo.Delete(True)
            dirInfo.Create()
        End If

        Return (DralatixFolderPath)

    End Function

    ''' <summary>
    ''' Set or retrieve FolderName in ApplicationData folder 
    ''' </summary>
    ''' <param name="FolderName"></param>
    ''' <param name="ClearOldFolder">Files and subfolders in Folder get deleted</param>
    ''' <returns>Full path to Folder</returns>
    Public Function SetFolderInApplicationData(ByVal FolderName As String, Optional ByVal ClearOldFolder As Boolean = False) As String
        ' application data folder
        Dim PersonalFolder As String

        Dim DralatixFolderPath As String
        Dim dirInfo As DirectoryInfo
        Dim ExistFolder As Boolean

        ' Get application data full path
        PersonalFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' Same logic as SetFolderInPersonal but rooted in ApplicationData. A folder that already
        ' exists is left as it is, contents included, unless ClearOldFolder is True; a missing one
        ' is created with any missing parents.
        DralatixFolderPath = PersonalFolder + "\" + FolderName

        dirInfo = New DirectoryInfo(DralatixFolderPath)
        ExistFolder = dirInfo.Exists

        If (ExistFolder = False) Then
            'Create Folder in ApplicationData
            dirInfo.Create()

        ElseIf ((ExistFolder = True) And (ClearOldFolder)) Then
            'Delete folder in Folder and create it anew
            dirInfo.Delete(True)
            dirInfo.Create()
        End If

        Return (DralatixFolderPath)

    End Function

    ''' <summary>
    ''' Create application folders in ApplicationData
    ''' </summary>
    ''' <param name="ClearFolders">Clears application folders</param>
    ''' <returns>False if fault</returns>
    Public Function CreatePersonalAppFolders(Optional ByVal ClearFolders As Boolean = False) As Boolean

        ' The root is handled first on purpose. With ClearFolders the root and everything below it
        ' (playlists, TEMP) is deleted, and the subfolders are then recreated. Clearing the root
        ' after them would remove them again. The playlist folders pass False because the root
        ' step has already emptied them.
        g_DralatixFolderInPersonal = SetFolderInApplicationData("DralatixEngineering", ClearFolders)

        g_DralatixPlaylistsMusicFolderInPersonal = SetFolderInApplicationData("DralatixEngineering\Playlists\Music", False)
        g_DralatixPlaylistsOtherFolderInPersonal = SetFolderInApplicationData("DralatixEngineering\Playlists\Other", False)
        g_DralatixPlaylistsPicturesFolderInPersonal = SetFolderInApplicationData("DralatixEngineering\Playlists\Pictures", False)
        g_DralatixPlaylistsVideosFolderInPersonal = SetFolderInApplicationData("DralatixEngineering\Playlists\Videos", False)

        ' g_TempFolder moves here from "c:\temp" to the per-user TEMP folder, but the picture
        ' paths keep their old value until SetTempPicPaths runs.
        g_TempFolder = SetFolderInApplicationData("DralatixEngineering\TEMP", ClearFolders)

        ' Returns True whenever it returns; an IO failure in Delete or Create leaves as an
        ' exception, which DeleteSettings catches and ignores.
        Return True

    End Function

    Public Function GetInstallationPath() As String
        Dim strDBPath As String

        ' Directory of the running application's assembly, as reported by the VB My namespace.
        strDBPath = My.Application.Info.DirectoryPath
        Return strDBPath

    End Function


    Public Function AnalyseCMDLine(ByVal CMDLine As String) As Boolean
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''  Form der CMDPath
        '''  "/DatabaseSystem XXX /Serverinstanz xxx /LoginName xxx /Password xxx /Databasename xxx"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ArrayListCommandLine As New ArrayList
        ' The command line is split at each " /" into one token per parameter, then each token is
        ' split at its first space into a name and a value.
        Dim strActPar As String
        Dim blnEndCMDpars As Boolean
        Dim intIndex As Integer
        Dim intCount As Integer
        Dim intLauf As Integer
        Dim strCmdLine As String
        Dim strParName As String

        Dim strServerinstanz As String
        Dim strLoginname As String
        Dim strPassword As String
        Dim strDatabaseName As String
        Dim strProvider As String

        Dim strPar As String

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Zugriff auf CDBCom, Providernummer beschaffen
        Dim clsMyDb As New CDbCom
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim blnReturnValue As Boolean

        strCmdLine = CMDLine
        Dim strTmpCmdLine As String

        blnEndCMDpars = False

        ' Any exception while splitting or matching is swallowed; whatever was parsed until then
        ' still goes into the final completeness check.
        Try
            Do
                ' Trace with " /Databasesystem X /LoginName u": IndexOf(" /") is 0, so an empty
                ' token is stored and the rest becomes "/Databasesystem X /LoginName u". The next
                ' pass stores "/Databasesystem X". The last pass finds no " /" and stores
                ' "/LoginName u", ending the loop.
                intLauf = strCmdLine.IndexOf(" /")
                If intLauf = -1 Then
                    strTmpCmdLine = strCmdLine
                    ' An empty or blank remainder jumps straight to the return, giving False
                    ' without touching any connection global. A blank command line therefore
                    ' returns False at once.
                    If (strTmpCmdLine.Trim = "") Then
                        GoTo EndAnalyseCmdLine
                    End If
                    ArrayListCommandLine.Add(strTmpCmdLine)
                    blnEndCMDpars = True
                Else
                    strTmpCmdLine = strCmdLine.Substring(0, intLauf)
                    strCmdLine = strCmdLine.Substring(intLauf + 1)
                    ArrayListCommandLine.Add(strTmpCmdLine)
                End If
            Loop While blnEndCMDpars = False


            '''''''''''''''''''''''''''''''''''''''''''''
            '''     Important:  Real db handling is done here
            '''     Providernumber is already captured
            '''''''''''''''''''''''''''''''''''''''''''''

            intCount = ArrayListCommandLine.Count
            ' Tokens without a space, such as the leading empty one, are skipped. Unknown
            ' parameter names are ignored, and names are compared case-insensitively.
            For intLauf = 0 To intCount - 1
                strCmdLine = ArrayListCommandLine(intLauf).ToString()
                intIndex = strCmdLine.IndexOf(" ")
                If intIndex = -1 Then
                Else
                    ' For "/Databasesystem X" the first space is at index 15. Substring(1, 15)
                    ' gives "Databasesystem " and Trim removes the space. The value is everything
                    ' after that space, so values such as "MS SQL Server 2005" keep their inner
                    ' spaces. A value containing " /" would be cut at that point, though.
                    strParName = strCmdLine.Substring(1, intIndex)
                    strParName = strParName.Trim()
                    strPar = strCmdLine.Substring(intIndex + 1)
                    strPar = strPar.Trim()
                    strParName = strParName.ToUpper()

                    ' Analysieren des Parameters und holen der DB-Infos
                    Select Case strParName
                        ' The value is matched upper-cased, with or without spaces. A value
                        ' matching no case leaves CDbCom.g_Providernummer at whatever it already
                        ' held, and that value is then used in the check below.
                        Case "DATABASESYSTEM"
                            strPar = strPar.ToUpper()
                            Select Case (strPar)
                                Case "ACCESS"
                                    CDbCom.g_Providernummer = 1
                                Case "MSSQLSERVER", "MS SQL SERVER"
                                    CDbCom.g_Providernummer = 9
                                Case "MSINDEXINGSERVICE", "MS INDEXING SERVICE"
                                    CDbCom.g_Providernummer = 3
                                Case "ORACLE"
                                    CDbCom.g_Providernummer = 4
                                Case "MSSQLSERVER2000", "MS SQL SERVER 2000"
                                    CDbCom.g_Providernummer = 2
                                Case "MSSQLSERVER2005", "MS SQL SERVER 2005"
                                    CDbCom.g_Providernummer = 5
                            End Select
                        Case "SERVERINSTANZ"
                            strServerinstanz = strPar
                        Case "LOGINNAME"
                            strLoginname = strPar
                        Case "PASSWORD"
                            strPassword = strPar
                        Case "DATABASENAME"
                            strDatabaseName = strPar
                    End Select
                End If
            Next
        Catch ex As Exception
        End Try

        ' All five parts must be present: a provider number other than 0 and non-empty server,
        ' login, password and database. Unset strings are Nothing, which VB compares equal to "",
        ' so a missing parameter fails the check. Only on success are the CDbCom connection
        ' globals overwritten.
        If CDbCom.g_Providernummer <> 0 And strServerinstanz <> "" And
                strLoginname <> "" And strPassword <> "" And strDatabaseName <> "" Then
            ' Provider holen
            strProvider = clsMyDb.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
            ' ConnectionString bilden
            CDbCom.g_ConnectionString = clsMyDb.Build_ConnString(strProvider, strServerinstanz, strLoginname, strPassword, strDatabaseName)
            ' These globals are what ApplicationStart_DbIni and the other DB objects read
            ' afterwards.
            CDbCom.g_Database = strDatabaseName
            CDbCom.g_Current_User = strLoginname
            CDbCom.g_Server = strServerinstanz
            CDbCom.g_ProviderSystemName = clsMyDb.GetProviderSystemname(CDbCom.g_Providernummer)
            blnReturnValue = True
        Else
            blnReturnValue = False
        End If
EndAnalyseCmdLine:
        Return blnReturnValue
    End Function


    ''' <summary>
    ''' Build autoconnect string from registry
    ''' </summary>
    ''' <returns>autoconnect string or zero length string</returns>
    Public Function BuildAutoconnectString() As String
        Dim insString As CString
        Dim insReg As CRegistry
        Dim strCmd As String
        Dim strDBSystem As String
        Dim strLoginPass As String
        Dim strLoginName As String
        Dim strServer As String
        Dim strDatabase As String

        insReg = New CRegistry

        Try
            ' Each value is read from the Connection subkey under the current user; an exception
            ' stops the reads and leaves the remaining strings as Nothing.
            strDBSystem = insReg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix + "\" + m_strMRPLINK + "\" + m_strVersionNr + "\" + m_strConnection, m_strKeyDBSystem, CRegistry.eRegFolder.CurrentUser)
            strServer = insReg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix + "\" + m_strMRPLINK + "\" + m_strVersionNr + "\" + m_strConnection, m_strKeyServer, CRegistry.eRegFolder.CurrentUser)
            strLoginName = insReg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix + "\" + m_strMRPLINK + "\" + m_strVersionNr + "\" + m_strConnection, m_strKeyLoginName, CRegistry.eRegFolder.CurrentUser)
            ' The stored password is passed through UnprotectValue, so the command line built
            ' below carries the plain value.
            strLoginPass = insReg.UnprotectValue(insReg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix + "\" + m_strMRPLINK + "\" + m_strVersionNr + "\" + m_strConnection, m_strKeyLoginPass, CRegistry.eRegFolder.CurrentUser))
            strDatabase = insReg.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix + "\" + m_strMRPLINK + "\" + m_strVersionNr + "\" + m_strConnection, m_strKeyDatabase, CRegistry.eRegFolder.CurrentUser)
        Catch ex As Exception
        End Try

        insString = New CString

        ' Serverinstance must be pure name
        If strServer.IndexOf(";") > 0 Then
            ' Only the part before the first ";" is kept, e.g. "srv;x" becomes "srv". A ";" at
            ' position 0 is left in place because the test is > 0.
            strServer = strServer.Substring(0, strServer.IndexOf(";"))
        End If

        ' Databasesystem must be the expanded term of the number
        Select Case (strDBSystem)
            ' The registry stores the system as a number. "0" becomes "MSSQLServer2000" (provider
            ' 2 in AnalyseCMDLine) and "1" becomes "MSSQLServer2005" (provider 5). Any other value
            ' is passed on unchanged.
            Case "0"
                strDBSystem = "MSSQLServer2000"
            Case "1"
                strDBSystem = "MSSQLServer2005"
        End Select

        ' The leading space makes the first " /" match at index 0 in AnalyseCMDLine, producing an
        ' empty token that is skipped. An empty registry value leaves two spaces before the next "
        ' /", so that parameter ends up empty and AnalyseCMDLine returns False.
        strCmd = " /Databasesystem " + strDBSystem + " /Serverinstanz " + strServer + " /LoginName " + strLoginName + " /Password " + strLoginPass + " /DatabaseName " + strDatabase
        Return (strCmd)
    End Function

    ''' <summary>
    ''' Delete Registry->Settings
    ''' </summary>
    ''' <param name="DeleteOption">Choose 
    ''' DeleteWholeReg
    ''' DeleteRegWithoutConnection
    ''' ResetForNewDB
    ''' ApplicationReset</param>
    ''' <returns>true if successfull</returns>
    Public Function DeleteSettings(ByVal DeleteOption As eDeleteOption) As Boolean
        Dim insReg As CRegistry
        Dim strMRPLinkRegPath As String
        Dim strSoftwareRegPath As String

        insReg = New CRegistry
        ' The first path points at the application's versioned subkey, whose Forms, Help and
        ' Settings children are removed selectively. The second is the whole vendor key, which
        ' also holds the Connection values.
        strMRPLinkRegPath = "CAD Systeme Nordanix\" & "MRPLINK\" + "10.0\"
        strSoftwareRegPath = "CAD Systeme Nordanix"
        DeleteSettings = True

        Try
            Select Case (DeleteOption)
                Case eDeleteOption.ResetForNewDB
                    ' Removes the stored form, help and settings data but keeps the Connection
                    ' subkey, so the same server login can still be built by
                    ' BuildAutoconnectString.
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Forms", CRegistry.eRegFolder.CurrentUser)
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Help", CRegistry.eRegFolder.CurrentUser)
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Settings", CRegistry.eRegFolder.CurrentUser)

                    ' Directory ~\DralatixEngineering will delete totally for new build
                    Try
                        ' Folder errors are swallowed here so they cannot turn the result to
                        ' False; only registry failures do.
                        CreatePersonalAppFolders(True)
                    Catch exDir As Exception
                    End Try

                Case eDeleteOption.DeleteRegWithoutConnection
                    ' Same three subkeys as ResetForNewDB, but the per-user folders are left as
                    ' they are.
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Forms", CRegistry.eRegFolder.CurrentUser)
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Help", CRegistry.eRegFolder.CurrentUser)
                    insReg.DeleteSubKeyTree(m_strSoftware, strMRPLinkRegPath + "Settings", CRegistry.eRegFolder.CurrentUser)

                Case eDeleteOption.DeleteWholeReg
                    ' Deletes everything under the vendor key, including the Connection values, so
                    ' BuildAutoconnectString finds nothing afterwards.
                    insReg.DeleteSubKeyTree(m_strSoftware, strSoftwareRegPath, CRegistry.eRegFolder.CurrentUser)

                Case eDeleteOption.ApplicationReset
                    insReg.DeleteSubKeyTree(m_strSoftware, strSoftwareRegPath, CRegistry.eRegFolder.CurrentUser)

                    ' Directory ~\DralatixEngineering will delete totally for new build
                    Try
                        CreatePersonalAppFolders(True)
                    Catch exDir As Exception
                    End Try
            End Select

            ' Reached for every option once the registry calls succeed; an exception from any of
            ' them skips this and the method returns False.
            Return (True)
        Catch ex As Exception
            DeleteSettings = False
        End Try
    End Function

    ''' <summary>
    ''' Generate current year's licence
    ''' </summary>
    Public Function GetActualLicence() As String
        ' Returned unchanged if anything in the Try block throws.
        Dim strNewKey As String = "aaaaaa"
        Dim key1 As String
        Dim key4 As String
        Dim intNowYear As Integer
        Dim strNowYear As String
        Dim strHexYear As String
        Dim strHexYear_10 As String
        Try
            ' The current year is taken from the local clock, then written in hexadecimal, as is
            ' the year minus ten. Its decimal text is used only to pick the key pair below.
            intNowYear = Now.Year
            strHexYear = Hex(intNowYear)
            strHexYear_10 = Hex(intNowYear - 10)
            strNowYear = intNowYear.ToString().Trim()

            ' The last decimal digit of the year picks one fixed pair of five-character parts. The
            ' same pair comes back every tenth year, while the hex parts still differ.
            If strNowYear.EndsWith("0") Then
                key1 = "ad1b2"
                key4 = "g2de2"
            ElseIf strNowYear.EndsWith("1") Then
                key1 = "faad1"
                key4 = "ede23"
            ElseIf strNowYear.EndsWith("2") Then
                key1 = "bddy4"
                key4 = "eccc3"
            ElseIf strNowYear.EndsWith("3") Then
                key1 = "aa2e9"
                key4 = "a33aa"
            ElseIf strNowYear.EndsWith("4") Then
                key1 = "d2aa2"
                key4 = "aded3"
            ElseIf strNowYear.EndsWith("5") Then
                key1 = "ba1d8"
                key4 = "3a7aa"
            ElseIf strNowYear.EndsWith("6") Then
                key1 = "dffa4"
                key4 = "adf3d"
            ElseIf strNowYear.EndsWith("7") Then
                key1 = "1b1d2"
                key4 = "aa7df"
            ElseIf strNowYear.EndsWith("8") Then
                key1 = "33aa4"
                key4 = "7eda3"
            ElseIf strNowYear.EndsWith("9") Then
                key1 = "u1fe7"
                key4 = "gfa3b"
            Else
                key1 = "aaaa1"
                key4 = "1aaaa"
            End If

            ' Result layout: first part upper-cased, hex of the year, hex of the year minus ten,
            ' last part upper-cased. Because all of it comes from the year alone, every call
            ' within one year returns the same string.
            strNewKey = key1.ToUpper() & strHexYear & strHexYear_10 & key4.ToUpper()
        Catch ex As Exception
        End Try

        Return strNewKey
    End Function

End Class
