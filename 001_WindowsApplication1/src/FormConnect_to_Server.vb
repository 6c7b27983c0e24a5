Option Explicit On
Imports System.IO
Imports System.Data
Imports System.Reflection


Public Class FormConnect_to_Server

    ''' <summary>
    ''' Public cancel flag. Cancel sets it True, which happens on the Cancel button and on
    ''' FormClosed when no connection finished. Nothing in this form resets it to False, so once set
    ''' it stays True for the life of the instance.
    ''' </summary>
    Public g_blnCANCEL As Boolean = False
    ''' <summary>
    ''' Set True only near the end of a successful Connect. FormClosed reads it to decide whether
    ''' closing the window counts as a cancel.
    ''' </summary>
    Private m_blnConnect As Boolean = False

    ''' <summary>
    ''' These pieces are joined with backslashes into registry key paths, such as
    ''' Software\&lt;vendor&gt;\&lt;app&gt;\&lt;version&gt;\Connection, under CurrentUser or
    ''' LocalMachine. If any of them changes, every read and write moves to a different key, and
    ''' values stored under the old path are no longer found.
    ''' </summary>
    Dim m_strSoftware As String = "Software"
    Dim m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Dim m_strMRPLINK As String = "MRPLINK"
    Dim m_strVersionNr As String = "10.0"
    Dim m_strInstaller As String = "Installer"
    Dim m_strResources As String = "Resources"
    Dim m_strInstallPath As String = "Install Path"
    Dim m_strSettings As String = "Settings"
    Dim m_strForms As String = "Forms"
    Dim m_strConnection As String = "Connection"
    Dim m_strConnectToServer As String = "ConnectToServer"
    Dim m_strHelp As String = "Help"
    ''' <summary>
    ''' Help file paths relative to the executable's folder. Load picks one from the Help Language
    ''' value ("1" for the first, "2" for the second) and appends it to the directory of the
    ''' executing assembly.
    ''' </summary>
    Dim m_strGermanFolder As String = "\Help\MRPLINK_0049\CADSTAR_MRPLINK_10_Help.chm"
    Dim m_strEnglishFolder As String = "\Help\MRPLINK_0044\CADSTAR_MRPLINK_10_Help.chm"

    ''' <summary>
    ''' Key pieces for the external CAD program's per-user ToolsOnMenu key. m_strCVersionNr and
    ''' m_strCVersionNr_2 name two version subkeys, and Add_MRPLINK_To_CADSTAR_As_Item registers
    ''' this executable as a menu item in both of them.
    ''' </summary>
    Dim m_strZuken As String = "Zuken"
    Dim m_strCadstar As String = "Cadstar"
    Dim m_strCVersionNr As String = "9.0"
    Dim m_strCVersionNr_2 As String = "10.0"
    Dim m_strToolsOnMenu As String = "ToolsOnMenu"

    ''' <summary>
    ''' Value names used inside the keys built from the pieces above. Login Pass is written only
    ''' through ProtectValue and read back through UnprotectValue.
    ''' </summary>
    Dim m_strKeyServer As String = "Server"
    Dim m_strKeyLoginName As String = "Login Name"
    Dim m_strKeyLoginPass As String = "Login Pass"
    Dim m_strKeyDBSystem As String = "DB System"
    Dim m_strKeyDatabase As String = "Database"
    Dim m_strKeyInstallDate As String = "Install_Date"
    Dim m_strKeyInstallTime As String = "Install_Time"
    Dim m_strKeyInstalledVersion As String = "Installed_Version"
    Dim m_strKeyInstallPath As String = "Install_Path"
    Dim m_strKeyPath As String = "Path"
    Dim m_strKeyMaxResult As String = "Max_Result"
    Dim m_strKeyTempFolder As String = "Temp_Folder"
    Dim m_strKeySelect As String = "Select"
    Dim m_strKeyLanguage As String = "Language"
    Dim m_strKeyCSVersionNr As String = "CS_VersionNr"
    Dim m_strKeyFirstLock As String = "FirstLock"
    ''' <summary>
    ''' Both flags are stored as "-1" for checked and "0" for unchecked. Load tests only for "-1",
    ''' so a missing or unreadable value leaves the matching checkbox unchecked.
    ''' </summary>
    Dim m_strRememberMe As String = "Remember_Me"
    Dim m_strSendLogonToCADSTAR As String = "SendLogonToCADSTAR"

    ''' <summary>
    ''' Written after every successful Connect. The next Connect compares them with the current
    ''' database and server to detect a switch of database.
    ''' </summary>
    Dim m_strKeyLastDatabase As String = "LastDatabase"
    Dim m_strKeyLastServer As String = "LastServer"

    ''' <summary>
    ''' Fixed slot names, used only when the menu key has no Item1User value yet. Otherwise the slot
    ''' names are built from a counter while scanning.
    ''' </summary>
    Dim m_strKeyItem1Args As String = "Item1Args"
    Dim m_strKeyItem1InitDir As String = "Item1InitDir"
    Dim m_strKeyItem1Menu As String = "Item1Menu"
    Dim m_strKeyItem1User As String = "Item1User"
    ''' <summary>
    ''' Hold the ItemNArgs value name of the menu slot that holds, or has just received, this
    ''' executable's entry. One is for each version key. Add_MRPLINK_To_CADSTAR_As_Item sets them,
    ''' and Connect and the send-logon checkbox handler use them later to write or delete
    ''' "/AutoConnect Yes". Load therefore calls the registration before anything that could need
    ''' them.
    ''' </summary>
    Dim m_strTempKeyItemArgs As String
    Dim m_strTempKeyItemArgs_CS10 As String
    ''' <summary>
    ''' Stays False while Load fills the controls. The server SelectedIndexChanged and Remember-Me
    ''' CheckedChanged handlers test it, so selecting items and restoring checkboxes during Load
    ''' does not open the browse dialog or rewrite the registry.
    ''' </summary>
    Dim m_blnFormLoaded As Boolean = False
    Dim blnServerLog As Boolean = False
    ''' <summary>
    ''' Database name most recently saved by Connect, kept from the manual connect path.
    ''' </summary>
    Dim strTemp_DB As String
    Dim Datum As Date = Nothing

    ''' <summary>
    ''' Re-evaluated each time the form is activated. Connect is usable only when a list entry is
    ''' selected and it is not the "&lt;Create New Database&gt;" placeholder at index 0.
    ''' </summary>
    Private Sub FormConnect_to_Server_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If cboDatabase.SelectedIndex = -1 Or cboDatabase.Text = "<Create New Database>" Then
            cmdConnect.Enabled = False
        Else
            cmdConnect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Closing the window without a completed Connect counts as a cancel. Connect sets m_blnConnect
    ''' before its own Me.Close, so a successful connect does not trigger this.
    ''' </summary>
    Private Sub FormConnect_to_Server_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_blnConnect = False Then Call Cancel()
    End Sub

    Private Sub FormConnect_to_Server_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Connect starts disabled. It is enabled only after a server logon has filled the database
        ' list.
        cmdConnect.Enabled = False

        Dim blnAutomaticConnect As Boolean = False
        Dim objCmdLineApp As New CMyApp
        Dim strTempCmdLine As String

        ' InStr returns a 1-based position, so any value above 0 means the switch appears
        ' somewhere in the command line. In that case the command line is replaced by the string
        ' CMyApp builds for auto-connect before it is analysed.
        If (InStr(System.Environment.CommandLine, "/AutoConnect Yes") > 0) Then
            strTempCmdLine = objCmdLineApp.BuildAutoconnectString()
            blnAutomaticConnect = True
        Else
            strTempCmdLine = System.Environment.CommandLine
        End If

        ' When the analysis succeeds, Connect runs with AutoConnect True before the rest of Load
        ' fills the controls. That path does not rebuild the connection string, so it uses
        ' whatever the shared CDbCom values hold at this point. Connect ends by closing the form.
        Dim blnResult As Boolean = objCmdLineApp.AnalyseCMDLine(strTempCmdLine)
        If blnResult = True Then
            Call Connect(True, strTempCmdLine)
        End If


        ' Only two systems are listed. Setting SelectedIndex to 1 raises
        ' cboDatabaseSystem_SelectedIndexChanged, which maps the second entry's text to provider
        ' number 5. The index is set again below from the stored DB System value.
        cboDatabaseSystem.Items.Clear()

        cboDatabaseSystem.Items.Add("MS SQL Server 2000")
        cboDatabaseSystem.Items.Add("MS SQL Server 2005")
        cboDatabaseSystem.SelectedIndex = 1
        cboDatabaseSystem.Refresh()

        ' The browse entry is always item 0, and stored servers are appended from index 1 on. The
        ' server SelectedIndexChanged handler therefore treats index 0 as a request to browse.
        cboServerName.Items.Add("<Browse for more...>")

        ' Everything except server selection stays disabled until cmdServerLogon_Click succeeds.
        ' That handler re-enables the database list, the options button and both checkboxes.
        cmdServerLogon.Enabled = False
        cmdConnect.Enabled = False
        cmdOptions.Enabled = False
        cboDatabase.Enabled = False
        chkRememberMe.Enabled = False
        chkSendLogontoCADSTAR.Enabled = False
        ' At this point the list holds only the browse entry, so this test cannot enable the logon
        ' button yet. The same test is repeated after the stored servers have been added.
        If cboServerName.SelectedIndex > 0 And cboServerName.Text <> "<Browse for more...>" Then
            cmdServerLogon.Enabled = True
        End If

        Dim blnInstall As Boolean = False
        Dim blnFound As Boolean = False
        Dim objRegistry As New CRegistry
        Dim objSearch_Installation As New CRegistry
        Dim objMyAppFunctions As New CMyApp
        Dim strDB As String = Nothing
        Dim strPW As String = Nothing
        Dim strServer As String = Nothing
        Dim strLoginName As String = ""
        Dim strTextToSearch As String

        Dim intFoundChar As Integer
        Dim blnLastItem As Boolean = False
        Dim strItemOfName As String
        Dim strTextToSearchControl As String
        Dim i As Integer

        Dim strCADSTAR_Link_Parameter As String = Nothing
        Dim strInstallPath As String
        Dim blnTemp As Boolean
        Dim strPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"

        'Add MRPLINK to the Menu ToolsOnMenu of CADSTAR
        Call Add_MRPLINK_To_CADSTAR_As_Item()


        ' A stored "-1" checks the box. Its CheckedChanged handler exits at once because
        ' m_blnFormLoaded is still False, so nothing is written back. Any read error is swallowed
        ' and the box stays unchecked.
        Try
            Dim strTmp_DB As String = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strRememberMe, CRegistry.eRegFolder.CurrentUser)
            If strTmp_DB = "-1" Then
                chkRememberMe.Checked = True
            End If
        Catch ex As Exception

        End Try


        ' Checking this box raises chkSendLogontoCADSTAR_CheckedChanged, which has no
        ' m_blnFormLoaded test. It therefore writes "/AutoConnect Yes" into both menu keys and
        ' stores "-1" again during Load.
        Try
            Dim strTmp_DB As String = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strSendLogonToCADSTAR, CRegistry.eRegFolder.CurrentUser)
            If strTmp_DB = "-1" Then
                chkSendLogontoCADSTAR.Checked = True
            End If
        Catch ex As Exception

        End Try

        ' Personal folders are created before SetTempPicPaths runs, and the installation path is
        ' read afterwards.
        objMyAppFunctions.CreatePersonalAppFolders(False)

        'Dieser Aufruf muss an verschiedenen Stellen erfolgen, da dieses 
        'Formular geladen wird, bevor der Pfad ermittelt wurde!
        objMyAppFunctions.SetTempPicPaths()


        ' Defaults such as Max_Result "20", Help Select "0" and Help Language "2" are written
        ' through AddNewKey. The resource path, install path and temp folder are written through
        ' SetKeyValue with values computed on every load.
        strInstallPath = objMyAppFunctions.GetInstallationPath()
        blnFound = objSearch_Installation.SearchKey(m_strSoftware, m_strCADSystemeNordanix, CRegistry.eRegFolder.LocalMachine)
        ' Seeds the Server value so that the later read of the server list has a value to return.
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyServer, "", CRegistry.eRegFolder.CurrentUser)

        'Registry-Entries
        'Logon-Time
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strInstaller, m_strKeyInstallDate, Date.Now.ToShortDateString, CRegistry.eRegFolder.LocalMachine)
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strInstaller, m_strKeyInstallTime, Date.Now.ToLongTimeString, CRegistry.eRegFolder.LocalMachine)
        objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strInstaller, m_strKeyInstalledVersion, "10.0.0.0.1", CRegistry.eRegFolder.LocalMachine)

        'Resource-Path
        objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strResources, m_strKeyPath, strInstallPath & "\Resources", CRegistry.eRegFolder.LocalMachine)

        'Application-Path
        objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strInstaller & "\" & m_strInstallPath, m_strKeyInstallPath, strInstallPath, CRegistry.eRegFolder.LocalMachine)

        'Max Result
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings, m_strKeyMaxResult, "20", CRegistry.eRegFolder.CurrentUser)

        'Temp-Folder
        objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings, m_strKeyTempFolder, CMyApp.g_TempFolder, CRegistry.eRegFolder.LocalMachine)

        'Help-Select
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeySelect, "0", CRegistry.eRegFolder.CurrentUser)

        'Help-Language
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, "2", CRegistry.eRegFolder.CurrentUser)

        'First_Lock
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyFirstLock, "0", CRegistry.eRegFolder.CurrentUser)

        ' FirstLock "0" means the CAD version probe has not run for this user yet. The probe
        ' searches with bounds 7 and 10 and returns "0" when it finds nothing, in which case "10"
        ' is stored instead. Both branches set FirstLock to "-1", so the probe does not run again
        ' while that value stays "-1".
        Try
            Dim strTmp_DB As String = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyFirstLock, CRegistry.eRegFolder.CurrentUser)
            If strTmp_DB = "0" Then
                'Tempoäre Werte für Menu-Build aufnehmen'         
                Dim frmSettings_App As CCSvb_CadstarApp_L1 = New CCSvb_CadstarApp_L1
                Dim strActVersionNr As String = frmSettings_App.GetHighstCadstarVersionNr(7, 10)

                If strActVersionNr <> "0" Then
                    objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyCSVersionNr, strActVersionNr, CRegistry.eRegFolder.CurrentUser)
                    objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyFirstLock, "-1", CRegistry.eRegFolder.CurrentUser)
                Else
                    objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyCSVersionNr, "10", CRegistry.eRegFolder.CurrentUser)
                    objSearch_Installation.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & m_strCadstar, m_strKeyFirstLock, "-1", CRegistry.eRegFolder.CurrentUser)
                End If
            End If
        Catch ex As Exception
        End Try

        ' Despite the variable's name, the value read is the Help Language setting. "1" and "2"
        ' each pick a help file, and any other value keeps the current g_strMyHelpFullPath. The
        ' chosen path is appended to the assembly directory to set the master form's HelpProvider
        ' namespace. Failures are ignored.
        Try
            Dim objSearchCADSTAR_Version As New CRegistry
            Dim strCADSTAR_Version As String = objSearchCADSTAR_Version.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeyLanguage, CRegistry.eRegFolder.CurrentUser)
            If strCADSTAR_Version = "1" Then
                CMyApp.g_strMyHelpFullPath = m_strGermanFolder
            ElseIf strCADSTAR_Version = "2" Then
                CMyApp.g_strMyHelpFullPath = m_strEnglishFolder
            End If
            Dim myFInfo As FileInfo = New FileInfo(Assembly.GetExecutingAssembly.Location)
            CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = myFInfo.DirectoryName & CMyApp.g_strMyHelpFullPath

        Catch ex As Exception

        End Try

        ' DB System holds the selected index of the system list as text, for example "1" for the
        ' second entry. CInt needs a numeric value that is also a valid index of the two listed
        ' systems, and this read is not inside a Try.
        objSearch_Installation.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDBSystem, "1", CRegistry.eRegFolder.CurrentUser)

        strDB = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDBSystem, CRegistry.eRegFolder.CurrentUser)
        txtLoginName.Text = strDB
        cboDatabaseSystem.SelectedIndex = CInt(strDB)

        strLoginName = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, CRegistry.eRegFolder.CurrentUser)
        txtLoginName.Text = strLoginName

        ' The stored password is the ProtectValue form written by the logon, Connect and
        ' Remember-Me handlers, and UnprotectValue reverses it for the text box.
        strPW = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, CRegistry.eRegFolder.CurrentUser)
        txtPassword.Text = objSearch_Installation.UnprotectValue(strPW)
        strServer = objSearch_Installation.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyServer, CRegistry.eRegFolder.CurrentUser)
        ' The Server value is a semicolon-separated list with the most recently used server first,
        ' because the logon handler saves it in that order.
        strTextToSearch = strServer

        Try
            ' Splits the list one name at a time. For "SRV1;SRV2", the loop adds "SRV1" and keeps
            ' "SRV2"; that has no semicolon, so it is added and the loop ends. A blank remainder,
            ' such as after a trailing semicolon, ends the loop without adding anything. A Nothing
            ' value throws on IndexOf, and the Catch leaves only the browse entry.
            Do
                intFoundChar = strTextToSearch.IndexOf(";")
                If intFoundChar = -1 Then
                    strItemOfName = strTextToSearch
                    If strItemOfName.Trim = "" Then Exit Do
                    Me.cboServerName.Items.Add(strItemOfName)
                    blnLastItem = True
                Else
                    strItemOfName = strTextToSearch.Substring(0, intFoundChar)
                    strTextToSearch = strTextToSearch.Substring(intFoundChar + 1)
                    Me.cboServerName.Items.Add(strItemOfName)
                End If
            Loop Until blnLastItem = True
        Catch ex As Exception

        End Try

        ' Index 1 is the first stored server, which is the most recently used one. Selecting it
        ' raises SelectedIndexChanged, but m_blnFormLoaded is still False, so even index 0 does
        ' not open the browse dialog here.
        If cboServerName.Items.Count > 1 Then
            cboServerName.SelectedIndex = 1
        Else
            cboServerName.SelectedIndex = 0
        End If
        If cboServerName.SelectedIndex > 0 And cboServerName.Text <> "<Browse for more...>" Then
            cmdServerLogon.Enabled = True
        End If

        ' From here on, the guarded handlers react to user changes.
        m_blnFormLoaded = True

    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        ' Has the user pressed 'Enter' key?
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Keys.Return has the value 13, the character code of Enter. Pressing Enter in the
        ' password box therefore runs the same logon as the button.
        If KeyAscii = Keys.Return Then
            Call Me.cmdServerLogon_Click(sender, e)
        End If
    End Sub

    Private Sub cmdServerLogon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServerLogon.Click
        Dim objDbCom As New CDbCom
        Dim objDataTable As New System.Data.DataTable

        Dim rowIn As DataRow
        Dim objRegistry As New CRegistry
        Dim blnFound As Boolean = False
        Dim strCurrentDB As String
        Dim strCurrentServer As String
        Dim strConnString As String
        Dim strLoginName As String = txtLoginName.Text.Trim
        Dim strPassword As String = txtPassword.Text.Trim
        Dim strProvider As String
        Dim strTempPar As String

        ' Both fields must contain something other than blanks. The connection string below is
        ' still built from the untrimmed text of both boxes.
        If strLoginName = "" Or strPassword = "" Then
            MessageBox.Show("Please enter your Login Name/Password and try again", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            cmdServerLogon.Enabled = False
            ' The database list is rebuilt on every logon, with the placeholder always at index 0,
            ' so real databases start at index 1. Setting SelectedIndex to -1 raises
            ' cboDatabase_SelectedIndexChanged, which disables Connect.
            cboDatabase.Items.Clear()

            cboDatabase.Items.Add("<Create New Database>")
            cboDatabase.SelectedIndex = -1


            ' The provider number comes from the database-system selection. The query runs against
            ' the "Master" catalog to list the databases on the server.
            strProvider = objDbCom.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
            CDbCom.g_ProviderSystemName = objDbCom.GetProviderSystemname(CDbCom.g_Providernummer)
            strConnString = objDbCom.Build_ConnString(strProvider, cboServerName.Text, txtLoginName.Text, txtPassword.Text, "Master")
            objDataTable = objDbCom.Get_DatabasesSchemaTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, strConnString)

            'LoginName/PW Error
            If objDataTable.Rows.Count = 0 Then
                MessageBox.Show("Cannot connect to server.Please check your Logon-parameters!", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                cmdServerLogon.Enabled = True
                cmdConnect.Enabled = False
                Exit Sub
            End If

            CDbCom.g_Current_User = txtLoginName.Text.Trim

            'Select only CADSTAR-DB'
            For Each rowIn In objDataTable.Rows
                Dim strTempDB As String = rowIn(0).ToString
                If strTempDB.StartsWith("SYNORIX_MRPLINK_10_") Then
                    cboDatabase.Items.Add(rowIn(0))
                End If

            Next
            cmdConnect.Enabled = True

            ' The selected index is converted implicitly to text, for example 1 becomes "1". Load
            ' reads it back with CInt.
            Dim strSelectedDBSystem As String = cboDatabaseSystem.SelectedIndex

            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDBSystem, strSelectedDBSystem, CRegistry.eRegFolder.CurrentUser)

            ' Saves the server history with the selected server first, followed by every other
            ' entry except the browse item. For example, items [browse, "A", "B"] with index 2
            ' selected give "B;A", and the next Load lists B first and selects it.
            If cboServerName.Items.Count > 0 Then
                Dim indexNo As Integer = cboServerName.SelectedIndex
                strTempPar = cboServerName.Items(indexNo).ToString
                For i As Integer = 0 To cboServerName.Items.Count - 1
                    If i <> indexNo And cboServerName.Items.Item(i).ToString.IndexOf("Browse for") < 0 Then
                        strTempPar = strTempPar & ";" & cboServerName.Items(i).ToString
                    End If
                Next
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyServer, strTempPar, CRegistry.eRegFolder.CurrentUser)
            End If

            cmdServerLogon.Enabled = True

            ' With Remember Me checked, the login name and the protected password are stored.
            ' Otherwise both values are overwritten with empty strings.
            If Me.chkRememberMe.Checked = True Then
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strRememberMe, "-1", CRegistry.eRegFolder.CurrentUser)
                strTempPar = txtLoginName.Text.ToString
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, strTempPar, CRegistry.eRegFolder.CurrentUser)
                strTempPar = objRegistry.ProtectValue(Me.txtPassword.Text.ToString)
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, strTempPar, CRegistry.eRegFolder.CurrentUser)
            Else
                Dim strTmp As String = ""
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, strTmp, CRegistry.eRegFolder.CurrentUser)
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, strTmp, CRegistry.eRegFolder.CurrentUser)
            End If

            blnServerLog = True
            If blnServerLog = True Then
                cmdCancel.Enabled = True
                cmdHelp_About.Enabled = True
                cmdOptions.Enabled = True
                If cboDatabase.SelectedIndex = -1 Then
                    cmdConnect.Enabled = False
                End If
            End If

            Try
                'Wenn ?bergeordneter Server, dann in Registry eintragen w?re an dieser Stelle m?glich

                'Read Server_Database from Registry
                strCurrentDB = objRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDatabase, CRegistry.eRegFolder.CurrentUser)
                cboDatabase.Text = strCurrentDB
                If strCurrentDB Is Nothing Then strCurrentDB = ""

                'Auto select last used database or automatically the first from List if no current DB is found'
                Try
                    ' With no stored name, or no match, index 1 is chosen, which is the first real
                    ' database. If only the placeholder exists, index 1 is out of range. The Catch
                    ' then selects index 0, which opens the options dialog through
                    ' cboDatabase_SelectedIndexChanged.
                    If strCurrentDB = "" Or cboDatabase.SelectedIndex = -1 Then cboDatabase.SelectedIndex = 1

                Catch ex As Exception
                    cboDatabase.SelectedIndex = 0
                End Try

            Catch ex As Exception

            End Try

            Me.Cursor = Cursors.Default
            cmdConnect.Enabled = True

            ' The database list and both checkboxes become usable only here, after a logon. This
            ' keeps the Remember-Me handler from reading an empty selection.
            cboDatabase.Enabled = True
            chkRememberMe.Enabled = True
            chkSendLogontoCADSTAR.Enabled = True

        Catch ex As Exception
            ' Any failure restores the cursor and the logon button, and reports the exception text
            ' along with the standard message.
            Me.Cursor = Cursors.Default
            cmdServerLogon.Enabled = True
            MessageBox.Show("Cannot connect to server.Please check your Logon-parameters!" & ControlChars.NewLine & ex.Message, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        ' The manual path: Connect rebuilds the connection from the current form fields.
        Call Connect(False, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Call Cancel()
        Me.Close()
    End Sub

    Private Sub Cancel()
        g_blnCANCEL = True
    End Sub

    Private Sub cmdHelp_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp_About.Click
        Dim objReg As New CRegistry
        Dim strSelect, strLanguage As String
        With objReg
            strSelect = .GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strHelp, m_strKeySelect, CRegistry.eRegFolder.CurrentUser)
        End With
        ' Help Select "-1" opens the help file directly at the "Logon" keyword. Any other value,
        ' including the default "0", first shows the language chooser.
        If strSelect <> "-1" Then
            Dim myForm As New FormChooseHelpLanguage
            myForm.ShowHelp = True
            myForm.ShowDialog()
        Else
            Dim myFInfo As FileInfo = New FileInfo(Assembly.GetExecutingAssembly.Location)
            CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = myFInfo.DirectoryName & CMyApp.g_strMyHelpFullPath
            System.Windows.Forms.Help.ShowHelp(Me, CMyApp.g_frmMaster.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Logon")

        End If
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        Dim myform As New FormOption
        ' Shows the project's default FormOption instance modally, the same instance that
        ' cboDatabase_SelectedIndexChanged opens.
        FormOption.ShowDialog()
    End Sub

    Private Sub cboDatabaseSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabaseSystem.SelectedIndexChanged
        ' Maps the selected system text to the shared provider number that CDbCom methods read
        ' when building and querying connections. Load lists only the 2000 and 2005 entries, which
        ' map to 2 and 5. Any text without a match also gets 5.
        Dim strDatabaseSystem As String = cboDatabaseSystem.SelectedItem.ToString

        If strDatabaseSystem = "Access" Then
            CDbCom.g_Providernummer = 1
        ElseIf strDatabaseSystem = "MS SQL Server" Then
            CDbCom.g_Providernummer = 9
        ElseIf strDatabaseSystem = "MS Indexing Service" Then
            CDbCom.g_Providernummer = 3
        ElseIf strDatabaseSystem = "Oracle" Then
            CDbCom.g_Providernummer = 4
        ElseIf strDatabaseSystem = "MS SQL Server 2000" Then
            CDbCom.g_Providernummer = 2
        ElseIf strDatabaseSystem = "MS SQL Server 2005" Then
            CDbCom.g_Providernummer = 5

        Else
            CDbCom.g_Providernummer = 5
        End If

    End Sub

    Private Sub cboServerName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboServerName.Click
    End Sub

    ''' <summary>
    ''' A typed server name not yet in the list is appended and selected. For items [browse, "A"]
    ''' and typed "C", "C" becomes index 2. A name already present is selected at its index, because
    ''' Exit For leaves int on the match. Either change raises SelectedIndexChanged.
    ''' </summary>
    Private Sub cboServerName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboServerName.Leave
        Dim strServerNameType As String = cboServerName.Text
        Dim blnFound As Boolean = False
        If strServerNameType <> "" Then

            Dim strItem As String
            Dim int As Integer
            Dim iMax As Integer

            For int = 0 To cboServerName.Items.Count - 1
                strItem = cboServerName.Items.Item(int).ToString
                If strServerNameType = strItem Then
                    blnFound = True
                    Exit For
                End If
            Next int

            If blnFound = False Then
                cboServerName.Items.Add(strServerNameType)
                iMax = cboServerName.Items.Count
                cboServerName.SelectedIndex = iMax - 1
            Else
                cboServerName.SelectedIndex = int
            End If

        End If
    End Sub


    Private Sub cboServerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboServerName.SelectedIndexChanged


        ' Ignored until Load has finished, so filling the list does not start a server search.
        If m_blnFormLoaded = True Then

            Dim mobjfrmLogonServer As New FormBrowse

            ' Index 0 is the browse entry. It shows a progress note and then the default
            ' FormBrowse instance without blocking. Show returns immediately, so the progress form
            ' closes right after the browse form appears. Any stored server at index 1 or above
            ' enables the logon button.
            If cboServerName.SelectedIndex = 0 Then
                Dim mobjfrmInProgress As New FormInProgress
                mobjfrmInProgress.InfoText = "Search for SQL-Server..."
                mobjfrmInProgress.Show()
                mobjfrmInProgress.Refresh()
                FormBrowse.TopMost = True
                FormBrowse.Show()
                mobjfrmInProgress.Close()

            ElseIf cboServerName.SelectedIndex > 0 Then
                cmdServerLogon.Enabled = True
            End If

        End If

    End Sub

    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDatabase.SelectedIndexChanged
        ' Connect is enabled only for a real database. Selecting the placeholder at index 0 also
        ' opens the options dialog modally.
        If cboDatabase.SelectedIndex <> -1 And cboDatabase.Text <> "<Create New Database>" Then
            cmdConnect.Enabled = True
        Else
            cmdConnect.Enabled = False
        End If

        If cboDatabase.SelectedIndex = 0 Then
            FormOption.ShowDialog()
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ' Raised as well when Load sets the stored password, so the restored value is masked too.
        txtPassword.PasswordChar = "*"
    End Sub

    Private Sub ShowControlToolTip(ByVal sctl As Control) ' Sub wird erzeugt und der Name des SteuerElements 'sctl' als Control deklariert 
        Dim str As String ' String wird deklariert um einen Hilfetext aufzunehmen 
        str = CMyApp.g_frmMaster.HelpProvider1.GetHelpString(sctl) ' String wird erzeugt und es wird der Hilfetext den das Steuerelement ?bergeben wird deklariert 
        ' The popup appears 100 by 20 pixels from the control's top-left corner, in screen
        ' coordinates. Its text comes from the master form's HelpProvider.
        Help.ShowPopup(Me, str, sctl.PointToScreen(New Point(100, 20))) ' Help.Showpopup wird deklariert 
    End Sub

    'Tooltips:

    Private Sub cmdServerLogon_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServerLogon.MouseHover
        ' Hovering over a button moves keyboard focus to it. The same applies to the handlers
        ' below.
        cmdServerLogon.Focus()
    End Sub

    Private Sub cmdConnect_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConnect.MouseHover
        cmdConnect.Focus()
    End Sub

    Private Sub cmdCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseHover
        cmdCancel.Focus()
    End Sub

    Private Sub cmdHelp_About_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp_About.MouseHover
        cmdHelp_About.Focus()
    End Sub

    Private Sub cmdOptions_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.MouseHover
        cmdOptions.Focus()
    End Sub

    Private Sub Connect(ByVal AutoConnect As Boolean, ByVal ConnectionParameter As String)
        Dim objGroupUserAdmin As New CGroupUserAdmin
        Dim objDbCom As New CDbCom
        Dim objDataTable As New Data.DataTable
        Dim objRegistry As New CRegistry
        Dim objAppFunc As New CMyApp
        Dim obj As New FormInProgress

        Me.Cursor = Cursors.WaitCursor

        ' The comparison ignores case. When the selected database is master, or when called for
        ' auto-connect, the shared CDbCom connection values are not rebuilt, and whatever they
        ' already hold is used.
        If cboDatabase.Text.ToUpper <> "MASTER" Then

            If AutoConnect = False Then
                Dim strProvider As String = objDbCom.GetDbProvider_from_Nr(CDbCom.g_Providernummer)
                ' For a manual connect, the connection string, database, user, server and provider
                ' name all come from the form. The database name is also stored so the next logon
                ' can preselect it.
                CDbCom.g_ConnectionString = objDbCom.Build_ConnString(strProvider, cboServerName.Text, txtLoginName.Text, txtPassword.Text, cboDatabase.Text)
                CDbCom.g_Database = cboDatabase.Text

                strTemp_DB = cboDatabase.Text
                'Parts-Stock-DB
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDatabase, strTemp_DB, CRegistry.eRegFolder.CurrentUser)

                CDbCom.g_Current_User = txtLoginName.Text.Trim
                CDbCom.g_Server = cboServerName.Text
                CDbCom.g_ProviderSystemName = objDbCom.GetProviderSystemname(CDbCom.g_Providernummer)
            Else

            End If

        End If

        ' Listing the tables of the chosen database is the real connection test. Nothing or zero
        ' rows shows the message, restores the cursor and leaves the form open with m_blnConnect
        ' still False.
        objDataTable = objDbCom.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")

        If objDataTable Is Nothing Then
            MessageBox.Show("Cannot connect to server.Please check your Logon-parameters!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If objDataTable.Rows.Count = 0 Then
            MessageBox.Show("Cannot connect to server.Please check your Logon-parameters!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'Load DB-depending Items'
        obj.InfoText = "Connect..."
        obj.Show()
        obj.InfoText = "Import Menu..."
        obj.Refresh()

        'Insert "MainMenu"'
        CMyApp.g_insMenu.Providernumber = CDbCom.g_Providernummer
        ' The menu loader gets its provider, connection and source table before Initialize. The
        ' group synchronisation runs between Initialize and FillMenu, so FillMenu sees the
        ' synchronised tables.
        CMyApp.g_insMenu.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insMenu.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insMenu.SourceTable = CMyApp.g_MainMenuTable

        CMyApp.g_insMenu.Initialize(Nothing, CMyApp.g_frmMaster.MenuStrip1, "", "")
        objGroupUserAdmin.SynchronizeMenueTabAndGroupTab(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        CMyApp.g_insMenu.FillMenu()

        'Insert "Options"'
        obj.InfoText = "Import Settings..."
        obj.Refresh()
        ' The settings tree follows the same order as the main menu: properties first, then
        ' Initialize on the settings form's tree view, then FillMenu.
        CMyApp.g_insSettings.Providernumber = CDbCom.g_Providernummer
        CMyApp.g_insSettings.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insSettings.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insSettings.SourceTable = CMyApp.g_SettingsTable

        CMyApp.g_insSettings.Initialize(CMyApp.g_FormSettings.trvMain, Nothing, "", "")
        CMyApp.g_insSettings.FillMenu()

        obj.InfoText = "Load Forms..."

        'START INITIALISE FORM1 'PartsStock'
        CMyApp.g_frmPartsStock.ShowFormat = FormColumnMapping.MyShowFormat.Partstock
        ' Attached to the master form as a maximized MDI child without a control box.
        CMyApp.g_frmPartsStock.MdiParent = CMyApp.g_frmMaster
        CMyApp.g_frmPartsStock.ControlBox = False
        CMyApp.g_frmPartsStock.WindowState = FormWindowState.Maximized

        CMyApp.g_frmPartsStock.TopMost = True
        CMyApp.g_frmPartsStock.TopMost = False
        'Create ColumnDefintion for Propertylist PartsStock'
        Dim objcsApp As New CPartsStock
        ' The steps below run in a fixed order: column set, property table filtered by
        ' g_blnFilterFullList, filter grid with default values in row 0, tree, show, column
        ' cleanup, an initial Searching(False, False, False), and hide. The form ends up fully
        ' prepared but hidden.
        CMyApp.g_frmPartsStock.AllColumns = objcsApp.GetAllPartsStockProperties(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        'Create holder-DT Properties from OriginalDT and remove selected properties'
        CMyApp.g_frmPartsStock.g_dtProperties = CMyApp.g_frmPartsStock.CreatePropertyTable(CMyApp.g_blnFilterFullList)

        'InitializeFilterDgv and content of Filterconrol PartsStock'
        CMyApp.g_frmPartsStock.LoadFilterDgv()
        CMyApp.g_frmPartsStock.SetDefaultValuesInFilterRow(0)

        'First time fill Treeview PartsStock'
        CMyApp.g_frmPartsStock.FillTree()
        CMyApp.g_frmPartsStock.Show()


        'Indicate Deleting Columns from Content-Data which are in PartsStock-Dataview but not in Parts-Dataview
        'in order to avoid a bug in SQLDB (ie if Value less precision the real value)

        CMyApp.g_frmPartsStock.DeleteSelectedColsWhichAreNotInAllCols()

        CMyApp.g_frmPartsStock.Searching(False, False, False)
        CMyApp.g_frmPartsStock.Hide()
        'END INITIALISE FORM1 'PartsStock'

        'START LOAD FORM2 'CadstarParts'
        CMyApp.g_frmMain.ShowFormat = FormColumnMapping.MyShowFormat.CadstarParts
        ' Prepared the same way as the parts stock form. ReadRegistryEntries takes the place of
        ' the filter-row defaults, and the form is also left hidden at the end.
        CMyApp.g_frmMain.MdiParent = CMyApp.g_frmMaster
        CMyApp.g_frmMain.ControlBox = False
        CMyApp.g_frmMain.WindowState = FormWindowState.Maximized
        CMyApp.g_frmMain.TopMost = True
        CMyApp.g_frmMain.TopMost = False

        Dim objcsApp2 As New CCadstarCom
        CMyApp.g_frmMain.AllColumns = objcsApp2.GetAllCadstarPartProperties(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

        'Create holder-DT Properties from OriginalDT and remove Cadstar User Defined Properties'
        CMyApp.g_frmMain.g_dtProperties = CMyApp.g_frmMain.CreatePropertyTable(CMyApp.g_blnFilterFullList)

        'Sowie contents of Instance of Filterconrol review?'
        CMyApp.g_frmMain.LoadFilterDgv()

        'Read/Write Regestry Entries and calculate entry analyse views'
        CMyApp.g_frmMain.ReadRegistryEntries()

        'First time fill Treeview Cadstar'
        CMyApp.g_frmMain.FillTree()
        CMyApp.g_frmMain.Show()

        'Indicate Deleting Columns from Content-Data which are in Propertylist but not in Dataview
        CMyApp.g_frmMain.DeleteSelectedColsWhichAreNotInAllCols()

        CMyApp.g_frmMain.Searching(False, False, False)
        CMyApp.g_frmMain.Hide()
        'END LOAD FORM2 'CadstarParts'

        obj.Close()

        ' Remember Me and auto-connect both set the flag to "-1". Only a manual connect stores the
        ' login and the protected password, so an auto-connect leaves the stored credentials as
        ' they are. With neither, both are overwritten with empty strings.
        If chkRememberMe.Checked = True Or AutoConnect = True Then
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strRememberMe, "-1", CRegistry.eRegFolder.CurrentUser)

            If AutoConnect = False Then
                Dim strTempPar As String = txtLoginName.Text.ToString
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, strTempPar, CRegistry.eRegFolder.CurrentUser)
                strTempPar = objRegistry.ProtectValue(txtPassword.Text.ToString)
                objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, strTempPar, CRegistry.eRegFolder.CurrentUser)
            End If
        Else
            Dim strTempPar As String = ""
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, strTempPar, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, strTempPar, CRegistry.eRegFolder.CurrentUser)
        End If

        Me.Cursor = Cursors.Default

        ' Set before the Me.Close at the end, so FormClosed does not treat this close as a cancel.
        m_blnConnect = True

        If m_blnConnect = True Then
            ' Writes the auto-connect argument into this executable's menu slot under the
            ' m_strCVersionNr key only. When unchecked, that value is deleted, and errors are
            ' ignored because the value may be absent.
            If chkSendLogontoCADSTAR.Checked = True Then

                objRegistry.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs, "/AutoConnect Yes", CRegistry.eRegFolder.CurrentUser)
            Else
                Try
                    objRegistry.DeleteValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs, CRegistry.eRegFolder.CurrentUser)
                Catch ex As Exception

                End Try

            End If
        End If

        ' Seeds both values, reads back the stored last database and server, and compares them
        ' with the current ones. For example, a stored "X" against a current "Y" raises the prompt
        ' below.
        objRegistry.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastDatabase, CDbCom.g_Database, CRegistry.eRegFolder.CurrentUser)
        objRegistry.AddNewKey(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastServer, CDbCom.g_Server, CRegistry.eRegFolder.CurrentUser)

        Dim LastServer As String = ""
        Dim LastDatabase As String = ""
        LastDatabase = objRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastDatabase, CRegistry.eRegFolder.CurrentUser)
        LastServer = objRegistry.GetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastServer, CRegistry.eRegFolder.CurrentUser)

        'Vorsichtig vorgehen bei den Settings
        'da nur 1 DB mit 1 User mit unterschiedlichen MyApp-Settings vorhanden sein,
        'die RAW-Daten (Pers. Layouts und Weiterschreiben von Attributen) aber nicht angeglichen werden können?
        'Also bei einernDB-Wechsel von Benutzer x, die Settings und Pers. Layouts
        'löschen und dem Benutzer dies übernehmen lassen, mit Hinweisen; folgende Ordner werden hierzu komplett gelöscht...
        If LastDatabase <> CDbCom.g_Database Or LastServer <> CDbCom.g_Server Then
            ' Yes runs DeleteSettings with ResetForNewDB, and No keeps the existing personal
            ' settings. In both cases the current database and server are stored next, so the
            ' prompt appears only once per switch.
            Dim infRes As DialogResult = MessageBox.Show("You changed the database. Please delete your personal settings." & ControlChars.NewLine & "Do you want to delete your personal settings?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If infRes = Windows.Forms.DialogResult.Yes Then
                Dim objSettings As New CMyApp
                objSettings.DeleteSettings(CMyApp.eDeleteOption.ResetForNewDB)
            End If
        End If

        objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastDatabase, CDbCom.g_Database, CRegistry.eRegFolder.CurrentUser)
        objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLastServer, CDbCom.g_Server, CRegistry.eRegFolder.CurrentUser)


        ' Raises FormClosed, which sees m_blnConnect as True and does not call Cancel.
        Me.Close()

    End Sub


    ''' <summary>
    ''' Writes or deletes the auto-connect argument in both version keys, using the slot names
    ''' recorded during Load. It then stores "-1" or "0" as the flag. There is no m_blnFormLoaded
    ''' test, so it also runs when Load restores the box.
    ''' </summary>
    Private Sub chkSendLogontoCADSTAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendLogontoCADSTAR.CheckedChanged
        Dim objRegistry As New CRegistry
        If chkSendLogontoCADSTAR.Checked = True Then
            objRegistry.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs, "/AutoConnect Yes", CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs_CS10, "/AutoConnect Yes", CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strSendLogonToCADSTAR, "-1", CRegistry.eRegFolder.CurrentUser)
        Else
            objRegistry.DeleteValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs, CRegistry.eRegFolder.CurrentUser)
            objRegistry.DeleteValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strTempKeyItemArgs_CS10, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strSendLogonToCADSTAR, "0", CRegistry.eRegFolder.CurrentUser)
        End If
    End Sub

    Private Sub Add_MRPLINK_To_CADSTAR_As_Item()
        Dim strResultCADSTAR As String
        Dim strResultCADSTAR_2 As String
        Dim blnFree As Boolean
        Dim blnFree_2 As Boolean
        Dim blnFound As Boolean = False
        Dim blnFound_2 As Boolean = False
        Dim objReg As New CRegistry

        Dim frmSettings_Reg_CADVersionNr As String
        Dim frmSettings_Reg_CADVersionNr_CS10 As String
        'Cs.exe	Zuken\CADSTAR\9.3.0.87\Programs
        Dim i As Integer = 1
        Dim j As Integer = 1
        Dim blnFree_3 As Boolean = False
        Dim strTempItemArgs_CADSTAR As String
        Dim strTempInitDir As String
        Dim strTempMenu As String
        Dim strTempUser As String

        ' The full path of the running executable. It is written as the menu item's User value,
        ' and it identifies an entry that is already registered.
        Dim strPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"

        ' An existing Item1User means the menu key already holds entries, so slots are scanned
        ' upward from 1. Without it, the Else branch writes slot 1 directly.
        blnFree_3 = objReg.KeyExist(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strKeyItem1User, CRegistry.eRegFolder.CurrentUser)
        If blnFree_3 = True Then

            ' Each existing ItemNUser is read and the counter advances. The loop stops when a read
            ' value equals strPath, or at the first missing slot, where the four values are
            ' written. For Item1User set to another tool and Item2User set to this path, the scan
            ' ends on slot 2 with m_strTempKeyItemArgs holding "Item2Args". The name is recorded
            ' before the counter moves on.
            Do

                strTempItemArgs_CADSTAR = "Item" & i & "Args"
                strTempInitDir = "Item" & i & "InitDir"
                strTempMenu = "Item" & i & "Menu"
                strTempUser = "Item" & i & "User"

                'Merken des aktuellen KeyNames
                m_strTempKeyItemArgs = strTempItemArgs_CADSTAR

                blnFree = objReg.KeyExist(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempUser, CRegistry.eRegFolder.CurrentUser)
                If blnFree = True Then
                    strResultCADSTAR = objReg.GetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempUser, CRegistry.eRegFolder.CurrentUser)
                    i = i + 1
                Else
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempItemArgs_CADSTAR, "", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempInitDir, "", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempMenu, "MRPLINK 10", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, strTempUser, strPath, CRegistry.eRegFolder.CurrentUser)
                    blnFound = True
                End If

                If strResultCADSTAR = strPath Then
                    blnFound = True
                End If

            Loop Until blnFound = True
        Else

            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strKeyItem1Args, "", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strKeyItem1InitDir, "", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strKeyItem1Menu, "MRPLINK 10", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr & "\" & m_strToolsOnMenu, m_strKeyItem1User, strPath, CRegistry.eRegFolder.CurrentUser)
            m_strTempKeyItemArgs = m_strKeyItem1Args
        End If

        'CADSTAR_10
        blnFree_3 = objReg.KeyExist(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strKeyItem1User, CRegistry.eRegFolder.CurrentUser)
        If blnFree_3 = True Then

            Do

                strTempItemArgs_CADSTAR = "Item" & j & "Args"
                strTempInitDir = "Item" & j & "InitDir"
                strTempMenu = "Item" & j & "Menu"
                strTempUser = "Item" & j & "User"

                'Merken des aktuellen KeyNames
                m_strTempKeyItemArgs_CS10 = strTempItemArgs_CADSTAR

                blnFree_2 = objReg.KeyExist(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempUser, CRegistry.eRegFolder.CurrentUser)
                If blnFree_2 = True Then
                    strResultCADSTAR_2 = objReg.GetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempUser, CRegistry.eRegFolder.CurrentUser)
                    j = j + 1
                Else

                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempItemArgs_CADSTAR, "", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempInitDir, "", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempMenu, "MRPLINK 10", CRegistry.eRegFolder.CurrentUser)
                    objReg.SetKeyValue(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, strTempUser, strPath, CRegistry.eRegFolder.CurrentUser)
                    blnFound_2 = True
                End If

                If strResultCADSTAR_2 = strPath Then
                    blnFound_2 = True
                End If

            Loop Until blnFound_2 = True
        Else
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strKeyItem1Args, "", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strKeyItem1InitDir, "", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strKeyItem1Menu, "MRPLINK 10", CRegistry.eRegFolder.CurrentUser)
            objReg.AddNewKey(m_strSoftware, m_strZuken & "\" & m_strCadstar & "\" & m_strCVersionNr_2 & "\" & m_strToolsOnMenu, m_strKeyItem1User, strPath, CRegistry.eRegFolder.CurrentUser)
            m_strTempKeyItemArgs_CS10 = m_strKeyItem1Args
        End If
    End Sub
    Private Sub chkRememberMe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRememberMe.CheckedChanged
        ' Skipped during Load. Afterwards, the box is enabled only after a server logon, and both
        ' combo boxes need a selected item, because their SelectedItem is read before the Checked
        ' test.
        If m_blnFormLoaded = False Then Exit Sub
        Dim objRegistry As New CRegistry
        Dim strServer As String = cboServerName.SelectedItem.ToString
        Dim strDatabase As String = cboDatabase.SelectedItem.ToString
        Dim strLoginName As String = txtLoginName.Text.ToString
        Dim strLoginPW As String = objRegistry.ProtectValue(txtPassword.Text.ToString)
        Dim strTempPar As String = ""
        Dim strDBSystem As String

        ' When checked, the DB system index, login, protected password, database and flag are
        ' stored. Unlike the logon handler, which saves the whole semicolon list, this stores only
        ' the selected server as the Server value. When unchecked, the login and password values
        ' are deleted and the flag is set to "0".
        If chkRememberMe.Checked = True Then
            strDBSystem = cboDatabaseSystem.SelectedIndex
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDBSystem, strDBSystem, CRegistry.eRegFolder.CurrentUser)

            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyServer, strServer, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, strLoginName, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, strLoginPW, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyDatabase, strDatabase, CRegistry.eRegFolder.CurrentUser)

            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strRememberMe, "-1", CRegistry.eRegFolder.CurrentUser)

        Else
            objRegistry.DeleteValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginName, CRegistry.eRegFolder.CurrentUser)
            objRegistry.DeleteValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strConnection, m_strKeyLoginPass, CRegistry.eRegFolder.CurrentUser)
            objRegistry.SetKeyValue(m_strSoftware, m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strForms & "\" & m_strConnectToServer, m_strRememberMe, "0", CRegistry.eRegFolder.CurrentUser)
        End If

    End Sub

End Class
