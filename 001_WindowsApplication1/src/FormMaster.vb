''' <summary>
''' Acts as the MDI parent that starts the application and hosts its child forms. On load it will
''' not go on until the stored licence value matches the one CMyApp computes, then it connects to
''' the server and restores this window's geometry and last section from the registry. On close it
''' writes those settings back for this form and two other forms. The menu handlers open child
''' forms, arrange MDI children, and pass settings to a recovery object and a menu import. State is
''' shared through CMyApp's global form references and CDbCom's connection globals.
''' </summary>
Public Class FormMaster
    Private m_blnTestFlag As Boolean = False
    ''' <summary>
    ''' Name of the subkey under the version folder that holds LastSection and TopMost, separate
    ''' from the per-form "Forms\Master" subkey used for location and size.
    ''' </summary>
    Private m_strSettings As String = "Settings"
    ''' <summary>
    ''' Despite its prefix this is a Boolean, set only after the server connection succeeded and the
    ''' registry was read; FormClosing checks it so that a cancelled start does not write settings
    ''' back.
    ''' </summary>
    Private m_strFormLoaded As Boolean = False

    Private Sub FormMaster_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub FormMaster_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CursorChanged

    End Sub

    Private Sub FormMaster_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

    End Sub

    Private Sub FormMaster_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FormMaster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' When the connect dialog was cancelled, the registry read never ran, so writing back is
        ' skipped and the stored settings keep their last saved values.
        If m_strFormLoaded Then
            ' Saves the settings of the main form and the parts stock form as well as this one, so
            ' all three are written at the one point where the application shuts down.
            CMyApp.g_frmMain.WriteRegistryEntries()
            CMyApp.g_frmPartsStock.WriteRegistryEntries()
            CMyApp.g_frmMaster.WriteRegistryEntries()
        End If
    End Sub

    Private Sub FormMaster_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

    End Sub

    Private Sub FormMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim conFormInProgress As Boolean
        Dim strTime As System.DateTime
        Dim insMyApp As CMyApp
        Dim newRegistry As CRegistry
        Dim strActualLicence As String
        Dim strNameOfTheInstalledLicence As String
        Dim strNameOfTheRegistryFolder As String
        '-----------------------------------------------------------------
        strNameOfTheRegistryFolder = "CAD Systeme Nordanix\MRPLINK\10.0\"
        newRegistry = New CRegistry()
        strActualLicence = ""
        strNameOfTheInstalledLicence = ""
        insMyApp = New CMyApp()
        '------------------------------------------------------------------
        conFormInProgress = True
        ' Keeps prompting until the trimmed licence value under LocalMachine equals the trimmed
        ' value from GetActualLicence, so surrounding spaces on either side never cause a
        ' mismatch. The value is read again on every pass, so anything stored while the dialog was
        ' open is compared on the next pass; leaving the loop is the only way to reach the rest of
        ' Load.
        Do While True
            newRegistry.AddNewKey("Software", strNameOfTheRegistryFolder, "LibSearcherLicence", "", CRegistry.eRegFolder.LocalMachine)
            strNameOfTheInstalledLicence = newRegistry.GetKeyValue("Software", strNameOfTheRegistryFolder, "LibSearcherLicence", CRegistry.eRegFolder.LocalMachine)
            strActualLicence = insMyApp.GetActualLicence()
            If strNameOfTheInstalledLicence.Trim <> strActualLicence.Trim Then
                MessageBox.Show("Your licence-key is incorrect! Please contact your local distributor to get a new licence-key for free.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
                Dim objEditField As FormEditField
                objEditField = New FormEditField()
                ' KeyInsert format opens the edit dialog as a key entry form; ShowDialog blocks
                ' until it closes, and then the loop reads the registry again.
                objEditField.ShowFormat = FormEditField.eShowFormat.KeyInsert
                objEditField.ShowDialog()
                conFormInProgress = True
            Else
                conFormInProgress = False
            End If
            If conFormInProgress = False Then
                Exit Do
            End If
        Loop
        '------------------------------------------------------------------
        insMyApp.ApplicationVariablesIni()
        ' The caption is set only after ApplicationVariablesIni has run, so it takes the
        ' application name as initialised there.
        Me.Text = CMyApp.g_MyApplicationName
        ' The global is set before the connect dialog and the registry read, so code that goes
        ' through CMyApp.g_frmMaster, including FormClosing, reaches this instance.
        CMyApp.g_frmMaster = Me
        '------------------------------------------------------------------
        FormConnect_to_Server.ShowDialog()

        Me.ContextMenuStrip = Me.cmsRightBut
        ' g_blnCANCEL is read from the dialog after it has closed. On cancel the form closes while
        ' m_strFormLoaded is still False, so FormClosing writes nothing.
        If FormConnect_to_Server.g_blnCANCEL = True Then
            Me.Close()
        Else
            Call ReadRegistryEntries()
            ' The flag is set only after ReadRegistryEntries has set location, size, section and
            ' TopMost, so a later close saves values that really were restored.
            m_strFormLoaded = True
        End If
        '------------------------------------------------------------------
    End Sub

    Private Sub Form1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newForm As Form1
        newForm = New Form1()
        newForm.MdiParent = Me
        newForm.Show()
    End Sub

    Private Sub Form2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newForm As Form2
        newForm = New Form2()
        newForm.MdiParent = Me
        ' Manual start position makes the child open at its own Location property rather than at
        ' the place Windows would choose.
        newForm.StartPosition = FormStartPosition.Manual
        newForm.Show()

    End Sub

    Private Sub DatagridviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatagridviewToolStripMenuItem.Click
        ' This reuses one shared form instance rather than creating a new one, so repeated clicks
        ' re-parent and show the same window.
        CStatic.StandardFormDatagridView.MdiParent = Me
        CStatic.StandardFormDatagridView.Show()
    End Sub

    Private Sub FeldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intI As Integer = 0
        Dim frm As Form2

        ' 0 To 5 gives six Form2 windows with the index 0 to 5 appended to the caption; they get
        ' no MdiParent, so they open as top-level windows.
        For intI = 0 To 5 Step 1
            frm = New Form2()
            frm.Text = "Otto hat den Wert " & intI
            frm.Show()
        Next intI
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Form1ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Form1ToolStripMenuItem.Click
        ' Form1.Show() shows the default instance as a top-level window, and the next lines open a
        ' separate new instance as an MDI child, so each click shows two Form1 windows.
        Form1.Show()
        Dim frm As Form1
        frm = New Form1()
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub Form2ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Form2ToolStripMenuItem.Click
        Dim frm As Form2
        frm = New Form2()
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub DsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DsToolStripMenuItem.Click
        add2()
    End Sub

    Private Sub add2()
        Dim NeuesMenu As ToolStripMenuItem
        Dim OberMenu As New ToolStripMenuItem
        OberMenu.Text = "ddd"
        ' Each call appends another top-level "ddd" menu with one child item, so repeated clicks
        ' add repeated menus.
        MenuStrip1.Items.Add(OberMenu)

        NeuesMenu = New ToolStripMenuItem("NeuToolstripmenuitem")
        ' Ereignis definieren
        AddHandler NeuesMenu.Click, AddressOf Eintraege_Click

        ' The creation time is stored as text in Tag, and Eintraege_Click reads it back from the
        ' clicked item.
        NeuesMenu.Tag = Now.ToString

        OberMenu.DropDownItems.Add(NeuesMenu)
    End Sub

    Public Sub Eintraege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim anklick As ToolStripMenuItem
        Dim wert As String
        Dim FormListe As FormCollection
        Dim frm As Form
        ' The cast and the Tag read require the sender to be a ToolStripMenuItem with a non-null
        ' Tag, as add2 sets it up.
        anklick = CType(sender, ToolStripMenuItem)
        wert = anklick.Tag.ToString
        FormListe = New FormCollection

    End Sub

    Public Sub test()
        Dim datei As New ToolStripMenuItem

        ' Index 1 is the second top-level menu item, and index 1 of its drop-down is the second
        ' entry. Both lists need at least two items, and the entries must be ToolStripMenuItems,
        ' or the assignment throws.
        datei = MenuStrip1.Items(1)

        Dim mein_item As New ToolStripMenuItem
        mein_item = datei.DropDownItems(1)
        mein_item.DropDownItems.Add("dddeeedd")
        Dim bbb As String
    End Sub

    Private Sub VertikalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VertikalToolStripMenuItem.Click
        ' These four handlers only rearrange the existing MDI children, tiled vertically, tiled
        ' horizontally, cascaded, or with minimised icons lined up.
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub HorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub ArrangedIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangedIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub FHlepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FHlepToolStripMenuItem.Click
        Dim frm As New FormHelp
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub TabelleErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabelleErstellenToolStripMenuItem.Click
        CMyApp.g_insFrmRec.CreateRecoveryTable()
    End Sub

    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        CMyApp.g_insFrmRec.SaveForms()
    End Sub

    Private Sub LadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LadenToolStripMenuItem.Click
        CMyApp.g_insFrmRec.LoadForms()
    End Sub

    Private Sub InitiliazeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitiliazeToolStripMenuItem.Click
        ' This fills the g_insFrmRec object that the create, save and load recovery menu items
        ' use, with the provider and connection values from CDbCom, this form as parent, and a
        ' fixed table name.
        CMyApp.g_insFrmRec.Providernumber = CDbCom.g_Providernummer
        CMyApp.g_insFrmRec.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insFrmRec.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insFrmRec.ParentForm(Me)
        CMyApp.g_insFrmRec.RecoveryTable = "MyRecoveryTable"
    End Sub

    Private Sub ZeitmessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeitmessenToolStripMenuItem.Click
        Dim frm As New FormZeitmessen
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub CreateStandardTablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateStandardTablesToolStripMenuItem.Click
        Dim myCom As CDbCom_L1
        myCom = New CDbCom_L1
        Dim myApp As CMyApp
        myApp = New CMyApp
        Dim boResult As Boolean
        Dim dblID As Double

        ' Only ApplicationStart_DbIni runs here, on a fresh CMyApp instance.
        myApp.ApplicationStart_DbIni()

    End Sub

    Private Sub MenuCSVimportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCSVimportToolStripMenuItem.Click
        ' Menu aus Datei kopieren
        Dim myCom As CDbCom_L1
        myCom = New CDbCom_L1
        Dim myGroupUserAdmin As CGroupUserAdmin
        myGroupUserAdmin = New CGroupUserAdmin
        Dim boResult As Boolean
        Dim dblID As Double

        ' The import path is fixed to the file "myTree1.csv" in "C:/". After the import, the menu
        ' and group tables are synchronised with the same CDbCom provider and connection values.
        CMyApp.g_insMenu.ImportNavigationCSV("C:/", "myTree1.csv")
        dblID = myGroupUserAdmin.SynchronizeMenueTabAndGroupTab(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
    End Sub

    Private Sub PartsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartsToolStripMenuItem.Click
        Dim myFormRead As New FormReadParts
        myFormRead.Show()
    End Sub

    Private Sub CdsdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CdsdToolStripMenuItem.Click
        Dim myCadCom As New CCadstarCom
        Dim blnPinnum As Boolean
        ' Calls IsPinnumPos on a fixed sample string, and the result stays in a local variable.
        blnPinnum = myCadCom.IsPinnumPos("22.e23")
    End Sub

    Private Sub TestMRPLINKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestMRPLINKToolStripMenuItem.Click

    End Sub

    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click

    End Sub

    Private Sub FdsfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FdsfToolStripMenuItem.Click
        Dim frm As FormInProgress
        frm = New FormInProgress()
        frm.Show()
    End Sub

    Private Sub CadstarClassesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadstarClassesToolStripMenuItem.Click
        Dim frm As CadstarClass_Check
        frm = New CadstarClass_Check()
        frm.Show()
    End Sub

    Private Sub FdsfsdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FdsfsdToolStripMenuItem.Click

    End Sub

    Public Sub MrplinkFormsOpen()
        Dim myLocation As System.Drawing.Point
        Dim mySize As System.Drawing.Size
        ' The tree form docks to the left edge of the MDI client area.
        With CMyApp.g_frmTree
            .MdiParent = Me
            .Dock = System.Windows.Forms.DockStyle.Left
            .Show()
        End With
        ' DataShow
        With CMyApp.g_frmDataShow
            .MdiParent = Me
            .Dock = System.Windows.Forms.DockStyle.Top
            .Show()
            ' The form is docked to the top first so that it takes the width and position that
            ' docking gives it. That size and location are saved, docking is released, and they
            ' are put back, so the form keeps its docked geometry but can then be moved freely.
            mySize = .Size
            myLocation = .Location
            .Location = .Location
            .Dock = System.Windows.Forms.DockStyle.None
            .Size = mySize
            .Location = myLocation
        End With
    End Sub

    Private Sub FormMaster_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

    End Sub

    Private Sub FormMaster_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    End Sub

    Private Sub FormMaster_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

    End Sub

    Private Sub FormMaster_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub CadstarLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadstarLibraryToolStripMenuItem.Click
        CMyApp.g_frmMain.Show()
        CMyApp.g_frmMain.MdiParent = Me
    End Sub

    Public Sub ReadRegistryEntries()
        Dim newPartType As New ArrayList
        Dim conInitialized As Boolean = False
        Dim insRegistry As New CRegistry()
        Dim intI As Integer
        Dim intY As Integer
        Dim strKeyName As String
        Dim strTemplate As String
        Dim strDateTime As String
        '
        Dim strColumnchooser As String
        Dim strData As String
        Dim strFilter As String
        Dim strFilterlist As String
        '
        Dim strMaster As String
        Dim strTree As String
        Dim strNameOfTheRegistryFolder2 As String
        Dim strNameOfTheRegistryFolder3 As String
        Dim strTempFolder As String
        Dim strTemp As String
        '
        Dim strLocation As String
        Dim strLastSection As String
        Dim strDockMode As String
        Dim strSize As String
        Dim strTopMost As String
        '---------------------------------------------------------------------------------
        Dim iLeft As Integer
        Dim iTop As Integer
        '---------------------------------------------------------------------------------   
        strColumnchooser = "Columnchooser"
        ' Only the Master and Settings names, the two folder paths and the Location, Size,
        ' LastSection and TopMost value names are used below.
        strData = "Data" 'no space
        strFilter = "Filter"
        strFilterlist = "Filterlist"
        strMaster = "Master"
        strTree = "Tree"
        strLocation = "Location"
        strDockMode = "DockStyle"
        strSize = "Size"
        strLastSection = "LastSection"
        strTopMost = "TopMost"
        strNameOfTheRegistryFolder2 = "CAD Systeme Nordanix\MRPLINK\10.0\Forms\"
        strNameOfTheRegistryFolder3 = "CAD Systeme Nordanix\MRPLINK\10.0\"
        strTemp = """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component"";""Parts"";""Alternate-Component"";""Parts_Map"";""Symbol"";""Parts_Map"";""Alternate-Symbol"""
        '---------------------------------------------------------------------------------
        insRegistry.AddNewKey("Software", strNameOfTheRegistryFolder2 & strMaster, strLocation, "0;24", CRegistry.eRegFolder.CurrentUser)
        ' The stored location must be "left;top" with integer parts. For the default "0;24",
        ' IndexOf(";") is 1, Substring(0, 1) gives "0" for iLeft and Substring(2) gives "24" for
        ' iTop. A value with no ";" makes IndexOf return -1, and Substring(0, -1) throws.
        strTempFolder = insRegistry.GetKeyValue("Software", strNameOfTheRegistryFolder2 & strMaster, strLocation, CRegistry.eRegFolder.CurrentUser)
        iLeft = CInt(strTempFolder.Substring(0, strTempFolder.IndexOf(";")))
        iTop = CInt(strTempFolder.Substring(strTempFolder.IndexOf(";") + 1))
        Me.Location = New System.Drawing.Point(iLeft, iTop)
        '---------------------------------------------------------------------------------
        insRegistry.AddNewKey("Software", strNameOfTheRegistryFolder2 & strMaster, strSize, "1000;651", CRegistry.eRegFolder.CurrentUser)
        ' Same "a;b" parse as the location; iLeft and iTop are reused here to hold width and
        ' height, so the default "1000;651" gives a 1000 by 651 window.
        strTempFolder = insRegistry.GetKeyValue("Software", strNameOfTheRegistryFolder2 & strMaster, strSize, CRegistry.eRegFolder.CurrentUser)
        iLeft = CInt(strTempFolder.Substring(0, strTempFolder.IndexOf(";")))
        iTop = CInt(strTempFolder.Substring(strTempFolder.IndexOf(";") + 1))
        Me.Size = New System.Drawing.Size(iLeft, iTop)
        '-----------------------------------------------------------------------------------------------------------
        insRegistry.AddNewKey("Software", strNameOfTheRegistryFolder3 & m_strSettings, strLastSection, "LS", CRegistry.eRegFolder.CurrentUser)
        ' The last section code is read from the Settings subkey, with "LS" passed as the default.
        strTempFolder = insRegistry.GetKeyValue("Software", strNameOfTheRegistryFolder3 & m_strSettings, strLastSection, CRegistry.eRegFolder.CurrentUser)

        Select Case strTempFolder
            ' "BM" is kept as it is but shows neither form.
            Case Is = "BM"
            ' "LS" and "PS" show both forms in opposite order, and the one named by the code is
            ' brought to the front.
            Case Is = "LS"
                CMyApp.g_frmPartsStock.Show()
                CMyApp.g_frmMain.Show()
                CMyApp.g_frmMain.BringToFront()
            Case Is = "PS"
                CMyApp.g_frmMain.Show()
                CMyApp.g_frmPartsStock.Show()
                CMyApp.g_frmPartsStock.BringToFront()
            ' Any other value is normalised to "LS" without showing a form, so the global below
            ' only ever holds "BM", "LS" or "PS".
            Case Else
                strTempFolder = "LS"
        End Select
        ' WriteRegistryEntries stores this global under LastSection on close, so a section changed
        ' elsewhere during the session is the one restored next time.
        CMyApp.g_strCurrentSection = strTempFolder
        '-------------------------------------------------------------------------------------------------
        insRegistry.AddNewKey("Software", strNameOfTheRegistryFolder3 & m_strSettings, strTopMost, "0", CRegistry.eRegFolder.CurrentUser)
        ' Only the exact text "-1" turns TopMost on; the default "0" and any other value turn it
        ' off. WriteRegistryEntries does not write this value, so it keeps whatever is stored.
        strTempFolder = insRegistry.GetKeyValue("Software", strNameOfTheRegistryFolder3 & m_strSettings, strTopMost, CRegistry.eRegFolder.CurrentUser)
        If strTempFolder = "-1" Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
        '-----------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes location and size in the same "a;b" form that ReadRegistryEntries parses, using the
    ''' normal (restored) bounds at close, also when the window is maximized or minimized.
    ''' </summary>
    Public Sub WriteRegistryEntries()
        Dim newPartType As New ArrayList
        Dim conInitialized As Boolean = False
        Dim insRegistry As New CRegistry()

        Dim intI As Integer
        Dim intY As Integer
        Dim strKeyName As String
        Dim strTemplate As String
        Dim strDateTime As String
        Dim strColumnchooser As String
        Dim strData As String
        Dim strFilter As String
        Dim strFilterlist As String
        Dim strMaster As String
        Dim strTree As String
        Dim strNameOfTheRegistryFolder2 As String
        Dim strNameOfTheRegistryFolder3 As String
        Dim strTemp As String
        Dim strLocation As String
        Dim strLastSection As String
        Dim strDockMode As String
        Dim strSize As String
        Dim strTopMost As String
        Dim iLeft As Integer
        Dim iTop As Integer
        strColumnchooser = "Columnchooser"
        strData = "Data" 'no space
        strFilter = "Filter"
        strMaster = "Master"
        strTree = "Tree"
        strLocation = "Location"
        strDockMode = "DockStyle"
        strSize = "Size"
        strLastSection = "LastSection"
        strNameOfTheRegistryFolder2 = "CAD Systeme Nordanix\MRPLINK\10.0\Forms\"
        strNameOfTheRegistryFolder3 = "CAD Systeme Nordanix\MRPLINK\10.0\"
        strTemp = """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component"";""Parts"";""Alternate-Component"";""Parts_Map"";""Symbol"";""Parts_Map"";""Alternate-Symbol"""
        '---------------------------------------------------------------------------------------------
        Dim rctBounds As System.Drawing.Rectangle = Me.Bounds
        ' RestoreBounds holds the normal-state rectangle. For a maximised window, Bounds would
        ' cover the whole screen, and saving that would reopen the window at full size in normal
        ' state.
        If Me.WindowState <> FormWindowState.Normal Then
            rctBounds = Me.RestoreBounds
        End If
        iLeft = rctBounds.X
        iTop = rctBounds.Y
        ' SetKeyValue writes to the same "Forms\Master" subkey and value names that
        ' ReadRegistryEntries parses, joined as "x;y" and "width;height".
        insRegistry.SetKeyValue("Software", strNameOfTheRegistryFolder2 & strMaster, strLocation, iLeft & ";" & iTop, CRegistry.eRegFolder.CurrentUser)
        iLeft = rctBounds.Width
        iTop = rctBounds.Height
        insRegistry.SetKeyValue("Software", strNameOfTheRegistryFolder2 & strMaster, strSize, iLeft & ";" & iTop, CRegistry.eRegFolder.CurrentUser)

        ' The section is saved under the Settings subkey that ReadRegistryEntries reads it from.
        insRegistry.SetKeyValue("Software", strNameOfTheRegistryFolder3 & m_strSettings, strLastSection, CMyApp.g_strCurrentSection, CRegistry.eRegFolder.CurrentUser)

    End Sub

    Private Sub MatchWindowLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MatchWindowLayoutToolStripMenuItem.Click
        '---------------------------------------------------------------------------------   
        Dim insFormMain As FormMain
        '---------------------------------------------------------------------------------   
        ' Searching for an open FormMain
        For Each frm As Form In My.Application.OpenForms
            ' A new FormMain is created only to get the Name to compare against. Each open form
            ' whose Name matches is cast and given the default window style, so every open
            ' FormMain is adjusted.
            insFormMain = New FormMain()
            If frm.Name = insFormMain.Name Then
                insFormMain = CType(frm, FormMain)
                insFormMain.DefaultWindowStyle()
            End If
        Next
        '---------------------------------------------------------------------------------   
    End Sub
End Class
