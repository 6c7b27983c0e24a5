''' <summary>
''' Edits and stores the settings of avatar profiles and launches the avatar view. Each profile
''' keeps its picture paths in the current user's registry under AllUser\&lt;profile&gt;\Pics, and
''' its options, sounds and colours under AllUser\&lt;profile&gt;\Settings. InitializeCurrentUser
''' builds those key paths, ReadRegistryEntries copies the stored values into the shared
''' CMyApp.g_insPicControl and the form's controls, and WriteRegistryEntries copies them back. Style
''' files are one-row XML tables in Resources\Styles with the .stl extension; SaveStyle writes the
''' same settings to them and LoadStyle(FileName) applies them. OkSub builds a FormPicView from the
''' saved settings, shows it and hides this form, while closing the form saves the registry and a
''' CSV file list kept under application data. The m_blnIsStarting flag keeps the profile and style
''' combo handlers inert while Load fills those combos.
''' </summary>
Public Class FormAvatarProperties

    ''' <summary>
    ''' Holds the rows that LoadARL reads from the CSV file. SaveARL writes the same list back on
    ''' close, and Button2_Click hands it to the file chooser as its full column list. It stays an
    ''' empty list when no CSV file exists yet.
    ''' </summary>
    Private m_arlAllFiles As New ArrayList
    ''' <summary>
    ''' The selected subset shared with the file chooser: Button2_Click passes it in and then takes
    ''' the chooser's list back.
    ''' </summary>
    Private m_arlSelFiles As New ArrayList
    ''' <summary>
    ''' One chooser instance lasts as long as the form, so the lists handed to it in Button2_Click
    ''' replace any earlier ones.
    ''' </summary>
    Private m_frmFileChooser As New FormFileChooser
    ''' <summary>
    ''' Only displayed, in lblPath during Load.
    ''' </summary>
    Private m_strPath As String = "c:\"
    ''' <summary>
    ''' Starts as a bare file name. LoadARL prefixes the application-data folder to it, and SaveARL
    ''' relies on that full path. LoadARL must therefore run before SaveARL, and it must not run
    ''' twice, or the folder would be prefixed again.
    ''' </summary>
    Private m_strMyFilePath As String = "TorteTra.csv"
    ''' <summary>
    ''' Only its picMain is used, handed to the file chooser; OkSub builds a separate FormPicView
    ''' for the avatar it shows.
    ''' </summary>
    Private m_frmPicView As New FormPicView
    Private m_strSoftware As String = "Software"
    Private m_strFavorites As String = "Favorites"
    Private m_strRegPathVersion As String = "DralatixEngineering\Avatar\1.0"
    Private m_strRegPathFavorites As String = ""  'Company\AllUser\<User>\Favorites
    ''' <summary>
    ''' Key holding the CurrentUser value, which names the profile that Load opens.
    ''' InitializeCurrentUser and the new-profile branch rewrite it, so the next start reopens the
    ''' last chosen profile.
    ''' </summary>
    Private m_strRegPathCurrentUser As String = "DralatixEngineering\Avatar\1.0\CurrentUser"
    ''' <summary>
    ''' Per-profile key holding one value per picture type, named by the fields below. It is built
    ''' the same way as the Favorites path.
    ''' </summary>
    Private m_strRegPathPics As String = ""
    ''' <summary>
    ''' Per-profile key for options, sounds and colours. Each handler that writes a setting straight
    ''' away (the colours and WithFrame) writes to whichever profile this path names at that moment.
    ''' </summary>
    Private m_strRegPathSettings As String = ""
    ''' <summary>
    ''' Parent key of all profiles. Each profile is one subkey named after it, and cmdDelete_Click
    ''' removes that whole subtree.
    ''' </summary>
    Private m_strRegPathAllUser As String = "DralatixEngineering\Avatar\1.0\AllUser"

    Private m_strPic As String = "Pics"
    ''' <summary>
    ''' These names are the value names under the Pics key. WriteRegistryEntries and
    ''' ReadRegistryEntries both use them, so the two stay in step.
    ''' </summary>
    Private m_strStandard As String = "Standard"
    Private m_strByeBye As String = "ByeBye"
    Private m_strMoving As String = "Moving"
    Private m_strAttention As String = "Attention"
    Private m_strGhostScreen As String = "GhostScreen"
    ''' <summary>
    ''' The value name includes the trailing space. Reads and writes both use this field, so they
    ''' agree; changing the text would leave values stored under the old name unread.
    ''' </summary>
    Private m_strStandardBreak As String = "StandardBreak "
    Private m_strAlarm As String = "Alarm"


    ''' <summary>
    ''' Value name under m_strRegPathCurrentUser.
    ''' </summary>
    Private m_strKeyCurrentUser As String = "CurrentUser"
    ''' <summary>
    ''' Name of the profile in use. It forms part of every per-profile path, and it is the name
    ''' LoadUser selects in cboUser.
    ''' </summary>
    Private m_strMyCurrentUser As String = ""
    Private m_strFullPath As String
    Private m_strTransparencyKey As String = "TransparencyKey"
    ''' <summary>
    ''' True until the end of Load. While it is set, cboUser_SelectedIndexChanged and
    ''' cboStyle_SelectedIndexChanged do nothing, so filling and preselecting those combos during
    ''' Load opens no dialog and loads no profile twice.
    ''' </summary>
    Private m_blnIsStarting As Boolean = True
    ''' <summary>
    ''' Address of an image that Load puts into wbrMyINet; the browser is refreshed each time the
    ''' form becomes visible.
    ''' </summary>
    Private m_strUrlWebBrowser As String = "http://galmebex.net/content/images/galmebex-top.gif"
    Private m_strFileProcessStart As String = "http://www.galmebex.net"
    ''' <summary>
    ''' cmdPicView_Click opens m_strFileProcessStart through the shell only while this is True.
    ''' </summary>
    Private m_blnFileProcessStart As Boolean = False

    ''' <summary>
    ''' Passes both file lists and the preview picture box to the chooser and shows it without
    ''' blocking. Because Show returns at once, the read-back on the last line runs before the user
    ''' has chosen anything in the chooser.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_frmFileChooser.AllColumns = m_arlAllFiles
        m_frmFileChooser.SelectedColumns = m_arlSelFiles
        m_frmFileChooser.MyPictureBox = m_frmPicView.picMain
        m_frmFileChooser.Show()
        m_arlSelFiles = m_frmFileChooser.SelectedColumns
    End Sub
    ''' <summary>
    ''' Hides every panel inside pnlBody except the frame panels pnlBottom, pnlBody and pnlTree, so
    ''' that ShowPanel can then reveal exactly one page. A control that is not a panel throws on the
    ''' cast below, and the inner Catch leaves it as it is.
    ''' </summary>
    Public Sub HidePanels()
        Try
            Dim MyCtr As Control
            For Each MyCtr In pnlBody.Controls
                Try
                    Dim MyPanel As New Panel
                    MyPanel = MyCtr
                    If (MyPanel.Name <> pnlBottom.Name) And (MyPanel.Name <> pnlBody.Name) And (MyPanel.Name <> pnlTree.Name) Then
                        MyCtr.Visible = False
                    End If

                Catch ex As Exception

                End Try

            Next MyCtr
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Makes visible the body panel whose Name equals the given name and fills the space beside the
    ''' tree with it. The cast to Panel comes before the name test, so a non-panel control never
    ''' matches. An unknown name shows nothing and leaves every page hidden.
    ''' </summary>
    Public Sub ShowPanel(ByVal Name As String)
        Dim MyCtr As Control
        For Each MyCtr In pnlBody.Controls
            Try
                Dim MyPanel As New Panel
                MyPanel = MyCtr
                ' The match is exact and case-sensitive. trvMain_AfterSelect passes "pnl" plus the
                ' node text, so the node Media needs a panel named pnlMedia.
                If MyCtr.Name = Name Then
                    MyCtr.Visible = True
                    ' The tree is docked left first, so the Fill panel takes only the remaining
                    ' width.
                    pnlTree.Dock = DockStyle.Left
                    MyCtr.Width = Me.Width - pnlTree.Width - 10
                    MyCtr.Dock = DockStyle.Fill
                End If
            Catch ex As Exception

            End Try

        Next MyCtr
    End Sub
    ''' <summary>
    ''' Closing is a save point: the current profile's settings go to the registry and the file list
    ''' goes to its CSV file.
    ''' </summary>
    Private Sub FormGetFiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WriteRegistryEntries()
        SaveARL()
    End Sub
    ''' <summary>
    ''' Switches the form to the named profile. It builds the profile's three registry paths and
    ''' passes the name to the shared picture control and to the CurrentUser value. It then reloads
    ''' all stored settings and refreshes the colour swatches, the frame checkbox and the Standard
    ''' preview. For a profile named Guest, the paths are m_strRegPathAllUser plus \Guest\Favorites,
    ''' \Guest\Pics and \Guest\Settings.
    ''' </summary>
    Public Sub InitializeCurrentUser(ByVal UserName As String)
        Dim objColor As Color = Nothing
        Dim myRegistry As New CRegistry
        Dim myString As New CString
        Dim strValue As String
        Dim myPaint As New CPaint
        m_strMyCurrentUser = UserName
        m_strRegPathFavorites = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\" + m_strFavorites
        m_strRegPathPics = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\" + m_strPic

        ' The Settings path must be set before ReadRegistryEntries runs below, because it reads
        ' every option from this path.
        m_strRegPathSettings = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\Settings"
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strTransparencyKey, Color.Black.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)


        ' The shared picture control is given the profile name before its picture paths are
        ' reloaded below.
        CMyApp.g_insPicControl.CurrentUser = m_strMyCurrentUser


        'Set current user
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathCurrentUser, m_strKeyCurrentUser, m_strMyCurrentUser, CRegistry.eRegFolder.CurrentUser)

        'Load pic-registry entries
        ReadRegistryEntries()
        ' Color.FromArgb takes the stored text through VB's implicit String-to-Integer conversion;
        ' Color.Yellow.ToArgb is stored as "-256". A value that is not a whole number throws, and
        ' the Catch leaves the swatch unchanged.
        Try
            myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, Color.Yellow.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)

            strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, CRegistry.eRegFolder.CurrentUser)
            objColor = Color.FromArgb(strValue)
            Me.picTransparent.BackColor = objColor
        Catch ex As Exception
        End Try
        Try
            myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, Color.Black.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)

            ' Reads the Backcolor value; Color.Black is stored as "-16777216". Unreadable text
            ' leaves picBackground as it was, as in the Try above.
            strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", CRegistry.eRegFolder.CurrentUser)
            objColor = Color.FromArgb(strValue)
            Me.picBackground.BackColor = objColor
        Catch ex As Exception
        End Try
        ' Only "-1" counts as framed. cbxWithFrame_CheckedChanged writes "-1" or "0", so the box
        ' round-trips through the registry.
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "WithFrame", "-1", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "WithFrame", CRegistry.eRegFolder.CurrentUser)
        If strValue = "-1" Then
            Me.cbxWithFrame.Checked = True
        Else
            Me.cbxWithFrame.Checked = False
        End If
        Try

            ' During Load this runs before cboPicType has any items, so the preview and path are
            ' set here directly instead of through cboPicType_SelectedIndexChanged.
            Me.cboPicType.Text = "Standard"
            myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.StandardPic)
            Me.txtFilePath.Text = CMyApp.g_insPicControl.StandardPic
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills a sound combo with "&lt;Search Soundfile&gt;" at index 0, followed by one entry for
    ''' each .wav file in Resources\Waves under the program folder. SelIndexCbo depends on this
    ''' layout: index 0 opens a file dialog, and any later index is turned back into a path by
    ''' appending ".wav" to the item text.
    ''' </summary>
    Public Sub LoadSoundFileCbo(ByRef Cbo As ComboBox)
        Dim frmEditField As New FormEditField
        Dim fld, tbl, db As String
        Dim strFormerUser As String
        Dim arl As New ArrayList
        Dim arlExtensions As New ArrayList
        Dim myFile As New CFile
        Dim myString As New CString
        Dim idxUser As Integer
        Dim strPath As String = My.Application.Info.DirectoryPath + "\Resources\Waves"
        arlExtensions.Add(".wav")
        arl = myFile.GetFilesFromDirectory(strPath, False, arlExtensions, Nothing)
        Cbo.Items.Clear()
        Cbo.Items.Add("<Search Soundfile>")
        For idxUser = 0 To arl.Count - 1
            strFormerUser = arl.Item(idxUser).ToString
            ' The second ByRef result is listed. ReadRegistryEntries treats this same result as
            ' the file name, and SelIndexCbo appends ".wav" to it to rebuild the path.
            myString.FileSplit(strFormerUser, db, tbl, fld)
            If strFormerUser <> "" Then
                Cbo.Items.Add(tbl)
            End If
        Next idxUser
    End Sub
    ''' <summary>
    ''' Uses the same layout as LoadSoundFileCbo, for style files: "&lt;Create New Style&gt;" at
    ''' index 0, then one entry for each .stl file in Resources\Styles.
    ''' cboStyle_SelectedIndexChanged treats index 0 as a request for a new style. It passes any
    ''' other item's text to LoadStyle(FileName), which adds the .stl extension again.
    ''' </summary>
    Public Sub LoadStylecbo(ByRef Cbo As ComboBox)
        Dim frmEditField As New FormEditField
        Dim fld, tbl, db As String
        Dim strFormerUser As String
        Dim arl As New ArrayList
        Dim arlExtensions As New ArrayList
        Dim myFile As New CFile
        Dim myString As New CString
        Dim idxUser As Integer
        Dim strPath As String = My.Application.Info.DirectoryPath + "\Resources\Styles"
        arlExtensions.Add(".stl")
        arl = myFile.GetFilesFromDirectory(strPath, False, arlExtensions, Nothing)
        Cbo.Items.Clear()
        Cbo.Items.Add("<Create New Style>")
        For idxUser = 0 To arl.Count - 1
            strFormerUser = arl.Item(idxUser).ToString
            myString.FileSplit(strFormerUser, db, tbl, fld)
            If strFormerUser <> "" Then
                Cbo.Items.Add(tbl)
            End If
        Next idxUser
    End Sub
    ''' <summary>
    ''' Each node's key and text are equal. trvMain_AfterSelect turns the text into a panel name, so
    ''' any node added here needs a matching pnl panel in pnlBody. Nodes are appended, so calling
    ''' this twice would list them twice.
    ''' </summary>
    Public Sub FillTree()
        With trvMain
            .Nodes.Add("General", "General")
            .Nodes.Add("Media", "Media")
            .Nodes.Add("Appearance", "Appearance")
            .Nodes.Add("Settings", "Settings")
        End With
    End Sub
    ''' <summary>
    ''' Applies the program-wide colours and font held in CMyApp to the form, to the bottom and tree
    ''' panels, and to each panel in pnlBody. This overload paints the form; the overload that takes
    ''' a file name loads a .stl style instead.
    ''' </summary>
    Public Sub LoadStyle()

        Dim myPicViewForm As New FormPicView
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Dim p_i_objColor As Color = Nothing
        Dim p_l_blnButtonsAsImages As Boolean = False
        Dim myPaint As New CPaint
        myPaint.LoadStyle(Me, CMyApp.g_colfrmBackColor, CMyApp.g_colCtrBackColor, CMyApp.g_colFontBackColor, CMyApp.g_fntTextFont, False)
        myPaint.LoadStyleButtons(pnlBottom, CMyApp.g_colfrmBackColor, CMyApp.g_colCtrBackColor, CMyApp.g_colFontBackColor, CMyApp.g_fntTextFont)
        myPaint.LoadStyleButtons(pnlTree, CMyApp.g_colfrmBackColor, CMyApp.g_colCtrBackColor, CMyApp.g_colFontBackColor, CMyApp.g_fntTextFont)
        Dim MyCtr As New Control
        ' A control in pnlBody that is not a panel throws on the cast, and the Catch skips it.
        For Each MyCtr In pnlBody.Controls
            Try
                Dim MyPanel As New Panel
                MyPanel = MyCtr
                myPaint.LoadStyleButtons(MyPanel, CMyApp.g_colfrmBackColor, CMyApp.g_colCtrBackColor, CMyApp.g_colFontBackColor, CMyApp.g_fntTextFont)

            Catch ex As Exception

            End Try

        Next MyCtr
    End Sub
    ''' <summary>
    ''' Startup order matters. The CurrentUser value is read first (created as "Default" on a first
    ''' run), and InitializeCurrentUser sets the registry paths before anything reads settings.
    ''' LoadARL then fixes the CSV path that FormClosing later saves to. m_blnIsStarting is cleared
    ''' only after LoadUser and LoadStylecbo have filled and preselected their combos, so the
    ''' combos' change handlers stay inert during startup.
    ''' </summary>
    Private Sub FormGetFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myPicViewForm As New FormPicView
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Dim p_i_objColor As Color = Nothing
        Dim p_l_blnButtonsAsImages As Boolean = False
        Dim myPaint As New CPaint


        LoadStyle()

        Me.Size = New Size(500, 500)
        Me.wbrMyINet.Url = New Uri(m_strUrlWebBrowser)
        Me.wbrMyINet.Refresh()
        FillTree()
        'make registry entries
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathCurrentUser, m_strKeyCurrentUser, "Default", CRegistry.eRegFolder.CurrentUser)
        ' On a first run this reads back "Default", so the first profile is named Default.
        m_strMyCurrentUser = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathCurrentUser, m_strKeyCurrentUser, CRegistry.eRegFolder.CurrentUser)
        InitializeCurrentUser(m_strMyCurrentUser)
        LoadUser()

        ' Publishes this form through CMyApp so that other code can reach it.
        CMyApp.g_frmGetFiles = Me
        Me.lblPath.Text = m_strPath
        ' These item texts must match the names that cmdOpen_Click and
        ' cboPicType_SelectedIndexChanged test for; both compare them literally.
        Me.cboPicType.Items.Add("Standard")
        Me.cboPicType.Items.Add("ByeBye")
        Me.cboPicType.Items.Add("Attention")
        Me.cboPicType.Items.Add("StandardBreak")
        Me.cboPicType.Items.Add("Alarm")
        Me.cboPicType.Items.Add("Moving")
        Me.cboPicType.Items.Add("GhostScreen")


        LoadARL()
        LoadUser()
        LoadStylecbo(Me.cboStyle)
        ' A second full read from the registry; InitializeCurrentUser has already done one, and
        ' this one runs after the style combo is filled.
        ReadRegistryEntries()
        m_blnIsStarting = False

        Dim MyPicBox As New PictureBox
        Dim blnPicLoaded As Boolean = False
        ' The Standard picture counts as loadable only if its path is set, the file exists and it
        ' decodes as an image. Dispose releases the file lock that Image.FromFile keeps. Any
        ' failure leaves blnPicLoaded False.
        Try
            Dim strFileName As String = CMyApp.g_insPicControl.StandardPic
            If strFileName Is Nothing = False Then
                If strFileName <> "" Then
                    If IO.File.Exists(strFileName) = True Then
                        Dim blnPic As Image = Image.FromFile(strFileName)
                        blnPic.Dispose()
                        blnPicLoaded = True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

        LoadSoundFileCbo(cboByeBye)

        LoadSoundFileCbo(cboWelcome)

        If p_l_blnButtonsAsImages = True Then
            If blnPicLoaded = True Then
                ' A 1 ms interval makes tmrPropHide fire as soon as the message loop runs, so
                ' OkSub opens the avatar right after startup. The tick handler then disables the
                ' timer again.
                Me.tmrPropHide.Interval = 1
                Me.tmrPropHide.Enabled = True

            End If

        End If


    End Sub
    ''' <summary>
    ''' Rebuilds cboUser from the profile names reported by the shared picture control, with
    ''' "&lt;Create New Profile&gt;" always at index 0, then reselects m_strMyCurrentUser. Once
    ''' m_blnIsStarting is False, a changed selection here raises cboUser_SelectedIndexChanged, so a
    ''' call made after startup can trigger a profile load.
    ''' </summary>
    Public Sub LoadUser()

        Dim frmEditField As New FormEditField
        Dim strFormerUser As String
        Dim arl As New ArrayList
        Dim idxUser As Integer
        Me.cboUser.Items.Clear()
        Me.cboUser.Items.Add("<Create New Profile>")
        arl = CMyApp.g_insPicControl.GetUserNames()
        For idxUser = 0 To arl.Count - 1
            strFormerUser = arl.Item(idxUser).ToString
            ' Empty names are skipped, so item positions in the combo need not match positions in
            ' arl.
            If strFormerUser <> "" Then
                Me.cboUser.Items.Add(strFormerUser)
            End If
        Next idxUser
        For idxUser = 0 To Me.cboUser.Items.Count - 1
            ' The match is against the trimmed item text, in any case, as registry key names are. If the
            ' stored user is not in the list, the selection is left unchanged.
            If String.Compare(Me.cboUser.Items(idxUser).ToString.Trim, m_strMyCurrentUser, True) = 0 Then
                Me.cboUser.SelectedIndex = idxUser
                Exit For
            End If
        Next idxUser

    End Sub
    ''' <summary>
    ''' Copies the seven picture paths from the shared picture control into the profile's Pics key.
    ''' It copies the options from the form's controls, and the two sound paths, into the Settings
    ''' key. ReadRegistryEntries reads the same value names, so a name changed here must change
    ''' there too. It runs on close, from OkSub, after cmdOpen_Click assigns a picture, and after a
    ''' style is loaded.
    ''' </summary>
    Public Sub WriteRegistryEntries()
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Dim strValue As String
        'write standard pic into registry
        strValue = CMyApp.g_insPicControl.StandardPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strStandard, strValue, CRegistry.eRegFolder.CurrentUser)

        strValue = CMyApp.g_insPicControl.ByeByePic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strByeBye, strValue, CRegistry.eRegFolder.CurrentUser)
        'writeAttention pic into registry
        strValue = CMyApp.g_insPicControl.AttentionPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strAttention, strValue, CRegistry.eRegFolder.CurrentUser)
        'write moving pic into registry
        strValue = CMyApp.g_insPicControl.MovingPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strMoving, strValue, CRegistry.eRegFolder.CurrentUser)
        'write StandardBreak pic into registry
        strValue = CMyApp.g_insPicControl.StandardBreakPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strStandardBreak, strValue, CRegistry.eRegFolder.CurrentUser)
        'write Alarm pic into registry
        strValue = CMyApp.g_insPicControl.AlarmPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strAlarm, strValue, CRegistry.eRegFolder.CurrentUser)
        'write GhostScreen pic into registry
        strValue = CMyApp.g_insPicControl.GhostScreenPic
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathPics, m_strGhostScreen, strValue, CRegistry.eRegFolder.CurrentUser)
        ' Rebuilt from the current profile name before the settings are written, so they go to the
        ' profile in m_strMyCurrentUser.
        m_strRegPathSettings = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\Settings"

        ' Right is also what is written when no location button is checked, matching the starting
        ' value that ReadRegistryEntries uses.
        If Me.rbtRight.Checked = True Then
            strValue = "Right"
        ElseIf Me.rbtBottom.Checked = True Then
            strValue = "Bottom"
        ElseIf Me.rbtLeft.Checked = True Then
            strValue = "Left"
        ElseIf Me.rbtTop.Checked = True Then
            strValue = "Top"
        Else
            strValue = "Right"
        End If
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "FavoritesLocation", strValue, CRegistry.eRegFolder.CurrentUser)
        strValue = Me.txtWelcome.Text
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "Welcome", strValue, CRegistry.eRegFolder.CurrentUser)
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "WelcomeSound", CMyApp.g_insPicControl.WelcomeSound, CRegistry.eRegFolder.CurrentUser)
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "ByeByeSound", CMyApp.g_insPicControl.ByeByeSound, CRegistry.eRegFolder.CurrentUser)

        If Me.rbtRotate.Checked = True Then
            strValue = "Rotate"
        ElseIf Me.rbtStandard.Checked = True Then
            strValue = "Standard"
        ElseIf Me.rbtMoving.Checked = True Then
            strValue = "Moving"
        ElseIf Me.rbtMovingRound.Checked = True Then
            strValue = "MovingRound"
        ElseIf Me.rbtHide.Checked = True Then
            strValue = "Hide"
        ElseIf Me.rbtImageRotation.Checked = True Then
            strValue = "ImageRotation"
        End If
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "ActionMode", strValue, CRegistry.eRegFolder.CurrentUser)

        ' Stored as "-1" when checked. ReadRegistryEntries and LoadStyle treat only "-1" as
        ' checked, so any other text reads back as unchecked.
        If Me.cbxImageRotation.Checked = True Then
            strValue = "-1"
        Else
            strValue = "-0"
        End If
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "ImageRotation", strValue, CRegistry.eRegFolder.CurrentUser)

        If Me.cbxGhostScreen.Checked = True Then
            strValue = "-1"
        Else
            strValue = "-0"
        End If
        myRegistry.SetKeyValue("Software", m_strRegPathSettings, "GhostScreen", strValue, CRegistry.eRegFolder.CurrentUser)
    End Sub
    ''' <summary>
    ''' Reloads the profile from the registry. The seven picture paths go into the shared picture
    ''' control; the options, welcome text, sounds, autostart flag and background colour go into the
    ''' controls. Each option read is preceded by AddNewKey carrying the value a new profile starts
    ''' with, such as Right for the favourites location and MovingRound for the action mode.
    ''' m_strRegPathPics and m_strRegPathSettings must already name a profile, as
    ''' InitializeCurrentUser arranges.
    ''' </summary>
    Public Sub ReadRegistryEntries()
        Dim strValue As String
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Dim strStandardValue, strByeByeValue, strMovingValue, strAttentionValue, strStandardBreakValue, strAlarmValue, strGhostScreenValue As String
        Dim strPreviewPic As String = ""
        'read favorites/standard
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strStandard, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        ' Read from the Pics key that WriteRegistryEntries writes, and assigned unchanged, whether
        ' empty or not.
        strStandardValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strStandard, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.StandardPic = strStandardValue

        strPreviewPic = ""
        'read favorites/byebye
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strByeBye, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strByeByeValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strByeBye, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.ByeByePic = strByeByeValue
        strPreviewPic = ""
        'read favorites/moving
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strMoving, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strMovingValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strMoving, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.MovingPic = strMovingValue

        'read favorites/Attention
        strPreviewPic = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strAttention, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strAttentionValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strAttention, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.AttentionPic = strAttentionValue

        'read favorites/StandardBreak
        strPreviewPic = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strStandardBreak, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strStandardBreakValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strStandardBreak, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.StandardBreakPic = strStandardBreakValue

        'read favorites/Alarm
        strPreviewPic = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strAlarm, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strAlarmValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strAlarm, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.AlarmPic = strAlarmValue

        'read favorites/GhostScreen
        strPreviewPic = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathFavorites, m_strGhostScreen, strPreviewPic, CRegistry.eRegFolder.CurrentUser)
        strGhostScreenValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathPics, m_strGhostScreen, CRegistry.eRegFolder.CurrentUser)
        CMyApp.g_insPicControl.GhostScreenPic = strGhostScreenValue
        'read settings
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "FavoritesLocation", "Right", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "FavoritesLocation", CRegistry.eRegFolder.CurrentUser)
        ' Any text other than the four known locations selects Right.
        Select Case strValue
            Case "Right"
                Me.rbtRight.Checked = True
            Case "Bottom"
                Me.rbtBottom.Checked = True

            Case "Left"
                Me.rbtLeft.Checked = True
            Case "Top"
                Me.rbtTop.Checked = True
            Case Else
                Me.rbtRight.Checked = True
        End Select
        strValue = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "Welcome", "Hey, nice to see you!", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Welcome", CRegistry.eRegFolder.CurrentUser)
        Me.txtWelcome.Text = strValue
        strValue = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "WelcomeSound", "", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "WelcomeSound", CRegistry.eRegFolder.CurrentUser)
        Me.txtWelcomeSound.Text = strValue
        CMyApp.g_insPicControl.WelcomeSound = strValue

        Dim ext, file, path As String
        ' Only the name part of the stored path goes into the combo text; the full path stays in
        ' txtWelcomeSound and WelcomeSound. If that name matches a listed item, the combo can
        ' select it and raise cboWelcome_SelectedIndexChanged. That handler has no startup guard
        ' and rewrites the text box with the Resources\Waves path for the name.
        myString.FileSplit(strValue, path, file, ext)
        Me.cboWelcome.Text = file

        strValue = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "ByeByeSound", "", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "ByeByeSound", CRegistry.eRegFolder.CurrentUser)
        Me.txtByeByeSound.Text = strValue
        CMyApp.g_insPicControl.ByeByeSound = strValue
        myString.FileSplit(strValue, path, file, ext)
        Me.cboByeBye.Text = file

        strValue = ""
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "Welcome", "Hey, nice to see you!", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Welcome", CRegistry.eRegFolder.CurrentUser)
        Me.txtWelcome.Text = strValue
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "ActionMode", "MovingRound", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "ActionMode", CRegistry.eRegFolder.CurrentUser)
        ' Unknown text matches no case and leaves the action buttons as they were.
        Select Case strValue
            Case "Rotate"
                Me.rbtRotate.Checked = True
            Case "Standard"
                Me.rbtStandard.Checked = True
            Case "Moving"
                Me.rbtMoving.Checked = True
            Case "MovingRound"
                Me.rbtMovingRound.Checked = True
            Case "Hide"
                Me.rbtHide.Checked = True
            Case "ImageRotation"
                Me.rbtImageRotation.Checked = True
        End Select
        ' The autostart flag lives in the machine-wide Windows Run key, not in the profile; any
        ' non-empty ActiveAvatar value checks the box. Checking the box raises
        ' cbxAutostart_CheckedChanged, which writes the Run value again with this program's
        ' current path.
        strValue = myRegistry.GetKeyValue("Software", "Microsoft\Windows\CurrentVersion\Run", "ActiveAvatar", CRegistry.eRegFolder.LocalMachine)
        If strValue <> "" Then
            Me.cbxAutostart.Checked = True
        End If
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "WithFrame", "-1", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "WithFrame", CRegistry.eRegFolder.CurrentUser)
        If strValue = "-1" Then
            Me.cbxWithFrame.Checked = True
        Else
            Me.cbxWithFrame.Checked = False
        End If

        ' A new profile starts at "0"; only "-1" checks the box.
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "ImageRotation", "0", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "ImageRotation", CRegistry.eRegFolder.CurrentUser)
        If strValue = "-1" Then
            Me.cbxImageRotation.Checked = True
        Else
            Me.cbxImageRotation.Checked = False
        End If

        ' A new profile starts with GhostScreen checked.
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "GhostScreen", "-1", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "GhostScreen", CRegistry.eRegFolder.CurrentUser)
        If strValue = "-1" Then
            Me.cbxGhostScreen.Checked = True
        Else
            Me.cbxGhostScreen.Checked = False
        End If


        Dim p_l_objColor As Color = Nothing
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "Backcolor", Color.Black.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", CRegistry.eRegFolder.CurrentUser)
        ' Unlike in InitializeCurrentUser, this conversion is not inside a Try, so a non-numeric
        ' Backcolor value raises an exception to the caller.
        p_l_objColor = Color.FromArgb(strValue)
        Me.picBackground.BackColor = p_l_objColor
    End Sub
    ''' <summary>
    ''' Points m_strMyFilePath at the CSV file inside the TorteTra folder that
    ''' CMyApp.SetFolderInApplicationData returns, then loads that file if it exists. Fields are
    ''' split on ';' with '"' as the quote character, in ANSI encoding. With no file, the list keeps
    ''' its empty starting value.
    ''' </summary>
    Public Sub LoadARL()
        Dim myString As New CString
        Dim p_i_strMessage As String = ""
        Dim myApp As New CMyApp
        Dim strAppDataPath As String = myApp.SetFolderInApplicationData("TorteTra", False)
        m_strMyFilePath = strAppDataPath + "\" + m_strMyFilePath

        If IO.File.Exists(m_strMyFilePath) = True Then
            m_arlAllFiles = myString.CSVToArraylist(m_strMyFilePath, ";"c, """"c, CString.eCharacterFormat.ANSI)
        End If

    End Sub
    ''' <summary>
    ''' Writes m_arlAllFiles back to the path fixed by LoadARL, using the same separator, quote and
    ''' encoding and replacing any existing file.
    ''' </summary>
    Public Sub SaveARL()
        Dim mystring As New CString
        Dim p_i_strMessage As String = ""
        Dim myApp As New CMyApp

        mystring.ArrayListToCSV(m_arlAllFiles, m_strMyFilePath, 2, ";"c, """"c, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
    End Sub
    ''' <summary>
    ''' Starts the avatar view. The optional shell open of m_strFileProcessStart runs first, and any
    ''' failure there is swallowed so that OkSub still runs.
    ''' </summary>
    Private Sub cmdPicView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPicView.Click
        Try
            If m_blnFileProcessStart = True Then
                System.Diagnostics.Process.Start(m_strFileProcessStart)
            End If
        Catch ex As Exception
        End Try
        OkSub()

    End Sub
    ''' <summary>
    ''' Builds a fresh FormPicView from the profile's registry colours and frame setting and from
    ''' the form's current controls. It shows the view topmost and borderless and hides this form.
    ''' Nothing is shown, and this form stays visible, when the Standard picture path is unset, when
    ''' its file does not exist, or when any step in the main Try throws.
    ''' </summary>
    Public Sub OkSub()
        Dim myPicViewForm As New FormPicView
        Dim myString As New CString
        Dim strValue As String
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim p_i_objColor As Color = Nothing
        ' Giving TransparencyKey and BackColor the same colour makes the view's background
        ' transparent, so only the picture box remains visible.
        Try
            myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, Color.Yellow.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)
            strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, CRegistry.eRegFolder.CurrentUser)
            p_i_objColor = Color.FromArgb(strValue)
            myPicViewForm.TransparencyKey = p_i_objColor
            myPicViewForm.BackColor = p_i_objColor
        Catch ex As Exception
        End Try
        Try
            myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "Backcolor", Color.Black.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)
            strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", CRegistry.eRegFolder.CurrentUser)
            p_i_objColor = Color.FromArgb(strValue)
            myPicViewForm.picMain.BackColor = p_i_objColor
        Catch ex As Exception
        End Try
        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "WithFrame", "-1", CRegistry.eRegFolder.CurrentUser)
        strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "WithFrame", CRegistry.eRegFolder.CurrentUser)
        If strValue = "-1" Then
            myPicViewForm.picMain.BorderStyle = BorderStyle.Fixed3D
        Else
            myPicViewForm.picMain.BorderStyle = BorderStyle.None
        End If


        ' rbtImageRotation has no branch here and falls to Standard; the image rotation option is
        ' taken from cbxImageRotation further down.
        Try
            If Me.rbtRotate.Checked = True Then
                myPicViewForm.ActionMode = FormPicView.eActionMode.Rotate
            ElseIf Me.rbtStandard.Checked = True Then
                myPicViewForm.ActionMode = FormPicView.eActionMode.Standard
            ElseIf Me.rbtMoving.Checked = True Then
                myPicViewForm.ActionMode = FormPicView.eActionMode.Moving
            ElseIf Me.rbtMovingRound.Checked = True Then
                myPicViewForm.ActionMode = FormPicView.eActionMode.MovingRound
            ElseIf Me.rbtHide.Checked = True Then
                myPicViewForm.ActionMode = FormPicView.eActionMode.Hide
            Else
                myPicViewForm.ActionMode = FormPicView.eActionMode.Standard
            End If

            ' With no location button checked, FavoritesLocation keeps whatever value FormPicView
            ' starts with.
            If Me.rbtRight.Checked = True Then
                myPicViewForm.FavoritesLocation = FormPicView.eFavoritesLocation.Right
            ElseIf Me.rbtBottom.Checked = True Then
                myPicViewForm.FavoritesLocation = FormPicView.eFavoritesLocation.Bottom
            ElseIf Me.rbtLeft.Checked = True Then
                myPicViewForm.FavoritesLocation = FormPicView.eFavoritesLocation.Left
            ElseIf Me.rbtTop.Checked = True Then
                myPicViewForm.FavoritesLocation = FormPicView.eFavoritesLocation.Top

            End If
            myPicViewForm.ImageRotation = Me.cbxImageRotation.Checked
            myPicViewForm.FormBorderStyle = FormBorderStyle.None
            myPicViewForm.WindowState = FormWindowState.Normal
            myPicViewForm.TopMost = True
            myPicViewForm.WelcomeText = Me.txtWelcome.Text
            ' A larger spinner value gives a shorter interval: speed 1 gives (11 - 1) * 10 = 100,
            ' and speed 10 gives 10. The rotation interval below works the same way in
            ' milliseconds times 1000: value 1 gives 10000 and value 10 gives 1000.
            myPicViewForm.MoveInterval = Convert.ToInt32(11 - nudMoveSpeed.Value) * 10
            myPicViewForm.tmrImageRotation.Interval = Convert.ToInt32(11 - nudImageRotation.Value) * 1000
            ' The width is scaled by the rotation spinner value, so a view 200 px wide at value 3
            ' becomes 600 px wide.
            myPicViewForm.Width = Convert.ToInt32(myPicViewForm.Width * nudImageRotation.Value)
            myPicViewForm.CurrentUser = m_strMyCurrentUser
            If CMyApp.g_insPicControl.StandardPic Is Nothing = False Then


                If IO.File.Exists(CMyApp.g_insPicControl.StandardPic) = True Then
                    ' The new view's picture box is handed to the shared picture control before
                    ' ShowPic is called, so the Standard picture is drawn into this view.
                    CMyApp.g_insPicControl.MyPicBox(myPicViewForm.picMain)


                    CMyApp.g_insPicControl.ShowPic(CPicControl.ePicType.Standard, CPicControl.eFlip.NONE)
                    myPicViewForm.Text = "Avatar"
                    ' The settings are written before the view is shown, which reads its own (the
                    ' GhostScreen option) as it becomes visible. Hide, unlike Close, does not raise
                    ' FormClosing, so this is the only save on this path.
                    WriteRegistryEntries()
                    myPicViewForm.Show()
                    Me.Hide()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdSendBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Lets the user pick the transparency colour, starting from the current swatch, and writes it
    ''' straight to the profile's Settings key as ARGB integer text; Yellow is stored as "-256".
    ''' OkSub and InitializeCurrentUser read it back from there. A cancelled dialog changes nothing.
    ''' </summary>
    Private Sub cmdTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransparent.Click
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Me.ColorDialog1.Color = Me.picTransparent.BackColor
        If Me.ColorDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Me.picTransparent.BackColor = Me.ColorDialog1.Color

                Dim strValue As String = Me.ColorDialog1.Color.ToArgb.ToString
                myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, strValue, CRegistry.eRegFolder.CurrentUser)
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Close raises FormClosing, which saves the settings and the file list.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Test stub with no Handles clause; Stop breaks only when a debugger is attached.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim blnTest As Boolean
        Dim dtmToday1, dtmToday2, dtmToday As Date
        dtmToday1 = Now
        dtmToday2 = #11:00:00 PM#
        If System.Diagnostics.Debugger.IsAttached Then Stop
    End Sub
    Private Sub cmdAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmAlrm As New FormAlarm
        frmAlrm.Show()
    End Sub
    Private Sub cboUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUser.Click
    End Sub
    Private Sub cboUser_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUser.Enter
    End Sub
    Private Sub cboUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUser.Leave
    End Sub
    ''' <summary>
    ''' After startup, index 0 asks for a new profile name and any other index switches to the
    ''' chosen profile; both paths end by reloading all settings from the registry. A new name is
    ''' accepted only if it is non-empty and not already among the names from GetUserNames. The
    ''' input is trimmed, but the comparison is case-sensitive.
    ''' </summary>
    Private Sub cboUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser.SelectedIndexChanged
        Dim myRegistry As New CRegistry
        Dim blnReadOldUserValues As Boolean = True
        If m_blnIsStarting = False Then
            If Me.cboUser.SelectedIndex = 0 Then
                Dim frmEditField As New FormEditField
                Dim idxUser As Integer
                Dim blnUserExits As Boolean
                Dim arl As New ArrayList
                frmEditField.Text = "Create New Profile"
                frmEditField.ShowFormat = FormEditField.eShowFormat.OnlyValue
                frmEditField.ShowDialog()
                ' An empty name, or one already in use, skips creation. The combo then stays on
                ' "<Create New Profile>", and the current profile's paths are read again below.
                If frmEditField.EditIDValue <> "" Then
                    arl = CMyApp.g_insPicControl.GetUserNames()
                    For idxUser = 0 To arl.Count - 1
                        If arl.Item(idxUser).ToString = frmEditField.EditIDValue.Trim.ToString Then
                            blnUserExits = True
                        End If
                    Next idxUser
                    If blnUserExits = False Then
                        m_strMyCurrentUser = frmEditField.EditIDValue.Trim
                        ' Same path layout as in InitializeCurrentUser, built from the trimmed new
                        ' name.
                        m_strRegPathFavorites = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\" + m_strFavorites
                        m_strRegPathPics = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\" + m_strPic
                        m_strRegPathSettings = m_strRegPathAllUser + "\" + m_strMyCurrentUser + "\Settings"
                        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, Color.Yellow.ToArgb.ToString, CRegistry.eRegFolder.CurrentUser)
                        'Set current user
                        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathCurrentUser, m_strKeyCurrentUser, m_strMyCurrentUser, CRegistry.eRegFolder.CurrentUser)

                        'Load pic-registry entries
                        Dim strWelcome As String = ""
                        myRegistry.AddNewKey(m_strSoftware, m_strRegPathSettings, "Welcome", "Hey, nice to see you!", CRegistry.eRegFolder.CurrentUser)
                        ' If GetUserNames now lists the new name, LoadUser selects it. That raises
                        ' this handler again, which takes the other branch and loads the profile
                        ' through InitializeCurrentUser.
                        LoadUser()
                        CMyApp.g_insPicControl.CurrentUser = m_strMyCurrentUser

                        Dim strValue As String
                        Dim objColor As Color = Nothing
                        Try
                            strValue = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, CRegistry.eRegFolder.CurrentUser)
                            objColor = Color.FromArgb(strValue)
                            Me.picTransparent.BackColor = objColor
                        Catch ex As Exception
                        End Try


                    End If
                End If


            Else

                ' InitializeCurrentUser already calls ReadRegistryEntries, so on this branch the
                ' registry is read twice.
                m_strMyCurrentUser = Me.cboUser.Items(Me.cboUser.SelectedIndex).ToString
                InitializeCurrentUser(m_strMyCurrentUser)
            End If
            ReadRegistryEntries()
        End If

    End Sub
    ''' <summary>
    ''' After a Yes/No question whose default is No, deletes the whole registry subtree of the
    ''' profile in m_strMyCurrentUser. It then rebuilds the list and selects the first remaining
    ''' profile. With no profile left, index 0 is selected, which opens the new-profile dialog
    ''' through cboUser_SelectedIndexChanged. Any failure is swallowed; with no selection, the item
    ''' lookup throws before anything is deleted.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Dim dresult As DialogResult = MessageBox.Show("Are you sure?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dresult = Windows.Forms.DialogResult.Yes Then
                Dim myRegistry As New CRegistry
                Dim strUserName As String = Me.cboUser.Items(Me.cboUser.SelectedIndex).ToString


                ' Removes the subtree named by m_strMyCurrentUser. That is the selected profile,
                ' because selecting a profile sets this field.
                myRegistry.DeleteSubKeyTree("Software", m_strRegPathAllUser + "\" + m_strMyCurrentUser, CRegistry.eRegFolder.CurrentUser)
                LoadUser()
                If Me.cboUser.Items.Count > 1 Then
                    Me.cboUser.SelectedIndex = 1
                Else
                    Me.cboUser.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cboUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser.TextChanged
    End Sub
    Private Sub rbtRotate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub rbtMoving_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub rbtStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Test stub with no Handles clause; it plays a fixed file in a loop and shows the text of any
    ''' exception.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim player As System.Media.SoundPlayer
        Try
            player = New System.Media.SoundPlayer()
            player.SoundLocation = "C:\Waves\Vader.wav"
            player.Load()
            player.PlayLooping()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the chosen wave file in both txtWelcomeSound and the shared WelcomeSound, which
    ''' WriteRegistryEntries saves to the registry.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With Me.OpenFileDialog1
                .FileName = m_strFullPath
                .Filter = "Wave files (*.wav)|*.wav"
                .FilterIndex = 1
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim strFullPath As String = .FileName
                    Me.txtWelcomeSound.Text = strFullPath
                    CMyApp.g_insPicControl.WelcomeSound = strFullPath
                End If
            End With
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' ByeBye counterpart of Button2_Click_1: it fills txtByeByeSound and the shared ByeByeSound.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With Me.OpenFileDialog1
                .FileName = m_strFullPath
                .Filter = "Wave files (*.wav)|*.wav"
                .FilterIndex = 1
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim strFullPath As String = .FileName
                    Me.txtByeByeSound.Text = strFullPath
                    CMyApp.g_insPicControl.ByeByeSound = strFullPath
                End If
            End With
        Catch ex As Exception

        End Try


    End Sub
    Private Sub rbtMoving_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtMoving.CheckedChanged
    End Sub

    Private Sub tbpAppearance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Writes the ActionAvatar-named Windows Run value under LocalMachine, which the system reads
    ''' at logon to start programs. When checked it stores this executable's full path, for example
    ''' C:\Prog\App.exe for folder C:\Prog and assembly App. When unchecked it stores an empty
    ''' string, which ReadRegistryEntries reads as off.
    ''' </summary>
    Private Sub cbxAutostart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxAutostart.CheckedChanged
        Dim myRegistry As New CRegistry
        If Me.cbxAutostart.Checked = True Then
            Dim strFullPath As String = My.Application.Info.DirectoryPath + "\" + My.Application.Info.AssemblyName + ".exe"
            myRegistry.SetKeyValue("Software", "Microsoft\Windows\CurrentVersion\Run", "ActiveAvatar", strFullPath, CRegistry.eRegFolder.LocalMachine)
        Else
            myRegistry.SetKeyValue("Software", "Microsoft\Windows\CurrentVersion\Run", "ActiveAvatar", "", CRegistry.eRegFolder.LocalMachine)
        End If

    End Sub
    ''' <summary>
    ''' One-shot: the timer is disabled after its first tick, so OkSub runs once.
    ''' </summary>
    Private Sub tmrPropHide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPropHide.Tick
        OkSub()
        Me.tmrPropHide.Enabled = False
    End Sub
    ''' <summary>
    ''' Turns a sound combo selection into a path in the paired text box. Index 0, the search entry
    ''' from LoadSoundFileCbo, opens a dialog for .wav or .mp3 files and leaves the text box
    ''' unchanged on cancel. A higher index maps the item text back to its file by appending ".wav"
    ''' under Resources\Waves. The callers then copy the trimmed text box into the shared picture
    ''' control.
    ''' </summary>
    Public Sub SelIndexCbo(ByRef Cbo As ComboBox, ByRef txt As TextBox)
        Dim idxUser As Integer
        Dim blnUserExits As Boolean
        Dim myRegistry As New CRegistry
        Dim strFullPath As String
        blnUserExits = True
        If Cbo.SelectedIndex = 0 Then
            Try
                With Me.OpenFileDialog1
                    .FileName = strFullPath
                    .Filter = "Music files (*.wav;*mp3)|*.wav;*.mp3"
                    .FilterIndex = 1
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        strFullPath = .FileName
                        txt.Text = strFullPath
                    End If
                End With
            Catch ex As Exception

            End Try
        ElseIf Cbo.SelectedIndex > 0 Then
            ' A text that is no item, such as a profile's own sound, leaves no selection (-1).
            Dim strResourcePath As String = My.Application.Info.DirectoryPath + "\\Resources\Waves"
            ' The item Hello becomes Hello.wav inside the Resources\Waves folder under the program
            ' folder.
            strFullPath = strResourcePath + "\" + Cbo.Items(Cbo.SelectedIndex).ToString + ".wav"
            txt.Text = strFullPath
        End If
    End Sub
    ''' <summary>
    ''' Works like cmdTransparent_Click, but for the Backcolor value, which OkSub applies to the
    ''' view's picture box; Black is stored as "-16777216".
    ''' </summary>
    Private Sub cmdBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackground.Click
        Dim myRegistry As New CRegistry
        Dim p_i_strMessage As String = ""
        Dim myString As New CString
        Me.ColorDialog1.Color = Me.picBackground.BackColor
        If Me.ColorDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Me.picBackground.BackColor = Me.ColorDialog1.Color

                Dim strValue As String = Me.ColorDialog1.Color.ToArgb.ToString
                myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", strValue, CRegistry.eRegFolder.CurrentUser)
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Writes the frame setting at once, so SaveStyle and OkSub, which read WithFrame from the
    ''' registry rather than from the checkbox, see the current state. It also runs when
    ''' ReadRegistryEntries, InitializeCurrentUser or LoadStyle change the box, writing back the
    ''' value just applied.
    ''' </summary>
    Private Sub cbxWithFrame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxWithFrame.CheckedChanged
        Dim myRegistry As New CRegistry
        Dim strCheckedChanged As String
        If Me.cbxWithFrame.Checked = True Then
            strCheckedChanged = "-1"
        Else
            strCheckedChanged = "0"
        End If
        myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "WithFrame", strCheckedChanged, CRegistry.eRegFolder.CurrentUser)
    End Sub
    ''' <summary>
    ''' Lets the user pick any file. If the file decodes as an image, it is assigned to the picture
    ''' slot named by cboPicType, all settings are saved, and the picture is previewed.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Try

            With Me.OpenFileDialog1
                .FileName = m_strFullPath
                .Filter = "All files (*.*)|*.*"
                .FilterIndex = 1
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim strFullPath As String = .FileName

                    Dim myPaint As New CPaint
                    Dim blnResult As Boolean = True
                    Dim MyPicBox As New PictureBox
                    Dim blnPicLoaded As Boolean = False
                    If strFullPath <> "" Then
                        Try
                            ' Decoding checks that the file is an image, and Dispose frees the
                            ' file lock that Image.FromFile holds. A failed decode leaves
                            ' blnPicLoaded False and the slot unchanged.
                            Dim blnPic As Image = Image.FromFile(strFullPath)
                            blnPic.Dispose()
                            blnPicLoaded = True
                        Catch ex As Exception

                        End Try
                    End If
                    If blnPicLoaded = True Then
                        ' The combo text must equal one of the item names added in Load. Any other
                        ' text matches no slot, though the settings are still saved and the
                        ' preview is still drawn.
                        Dim strName As String = Me.cboPicType.Text
                        If strName = "Standard" Then
                            CMyApp.g_insPicControl.StandardPic = strFullPath
                        ElseIf strName = "ByeBye" Then
                            CMyApp.g_insPicControl.ByeByePic = strFullPath
                        ElseIf strName = "Attention" Then
                            CMyApp.g_insPicControl.AttentionPic = strFullPath
                        ElseIf strName = "StandardBreak" Then
                            CMyApp.g_insPicControl.StandardBreakPic = strFullPath
                        ElseIf strName = "Alarm" Then
                            CMyApp.g_insPicControl.AlarmPic = strFullPath
                        ElseIf strName = "Moving" Then
                            CMyApp.g_insPicControl.MovingPic = strFullPath
                        ElseIf strName = "GhostScreen" Then
                            CMyApp.g_insPicControl.GhostScreenPic = strFullPath
                        End If

                        If blnResult = False Then
                            MessageBox.Show("Cannot load picture.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        WriteRegistryEntries()
                        myPaint.ShowPic(Me.picPreView, strFullPath)
                    End If

                    Me.txtFilePath.Text = strFullPath
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' There is no m_blnIsStarting guard, so this also runs when code changes the selection; each
    ''' run copies the trimmed text box into the shared WelcomeSound.
    ''' </summary>
    Private Sub cboWelcome_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWelcome.SelectedIndexChanged
        SelIndexCbo(cboWelcome, txtWelcomeSound)
        CMyApp.g_insPicControl.WelcomeSound = Me.txtWelcomeSound.Text.Trim
    End Sub
    Private Sub cboByeBye_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboByeBye.SelectedIndexChanged
        SelIndexCbo(cboByeBye, txtByeByeSound)
        CMyApp.g_insPicControl.ByeByeSound = Me.txtByeByeSound.Text.Trim
    End Sub
    Private Sub cmdClearByeBye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearByeBye.Click
        ' The text box and ByeByeSound on g_insPicControl are both cleared, so
        ' WriteRegistryEntries stores an empty value.
        Me.txtByeByeSound.Text = ""
        CMyApp.g_insPicControl.ByeByeSound = ""
    End Sub
    Private Sub cmdClearWelcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearWelcome.Click
        Me.txtWelcomeSound.Text = ""
    End Sub
    ''' <summary>
    ''' Passes the untrimmed path to CFile.OpenWithDesktop, but only when the trimmed text is
    ''' non-empty; any error is swallowed.
    ''' </summary>
    Private Sub cmdPlayWelcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlayWelcome.Click
        Try
            If Me.txtWelcomeSound.Text.Trim <> "" Then
                CFile.OpenWithDesktop(Me.txtWelcomeSound.Text)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub cmdPlayByeBye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlayByeBye.Click
        Try
            If Me.txtByeByeSound.Text.Trim <> "" Then
                CFile.OpenWithDesktop(Me.txtByeByeSound.Text)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Previews the picture stored for the chosen type and shows its path. When CPaint.ShowPic
    ''' returns False, a message appears and txtFilePath keeps its old text.
    ''' </summary>
    Private Sub cboPicType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPicType.SelectedIndexChanged
        Dim myPaint As New CPaint
        Dim blnResult As Boolean = True
        Dim strFilePath As String = ""
        Dim strValue As String = Me.cboPicType.Items.Item(Me.cboPicType.SelectedIndex).ToString
        If strValue = "Standard" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.StandardPic)
            strFilePath = CMyApp.g_insPicControl.StandardPic
        ElseIf strValue = "ByeBye" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.ByeByePic)
            strFilePath = CMyApp.g_insPicControl.ByeByePic
        ElseIf strValue = "Attention" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.AttentionPic)
            strFilePath = CMyApp.g_insPicControl.AttentionPic
        ElseIf strValue = "StandardBreak" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.StandardBreakPic)
            strFilePath = CMyApp.g_insPicControl.StandardBreakPic
        ElseIf strValue = "Alarm" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.AlarmPic)
            strFilePath = CMyApp.g_insPicControl.AlarmPic
        ElseIf strValue = "Moving" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.MovingPic)
            strFilePath = CMyApp.g_insPicControl.MovingPic

        ElseIf strValue = "GhostScreen" Then
            blnResult = myPaint.ShowPic(Me.picPreView, CMyApp.g_insPicControl.GhostScreenPic)
            strFilePath = CMyApp.g_insPicControl.GhostScreenPic
        End If

        If blnResult = False Then
            MessageBox.Show("Cannot load picture.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.txtFilePath.Text = strFilePath
        End If

    End Sub
    Private Sub rbtImageRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtImageRotation.CheckedChanged


    End Sub

    Private Sub nudImageRotation_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudImageRotation.ValueChanged

    End Sub

    Private Sub cbxImageRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxImageRotation.CheckedChanged

    End Sub

    ''' <summary>
    ''' Reloads the browser image each time the form becomes visible again, for instance after OkSub
    ''' has hidden it.
    ''' </summary>
    Private Sub FormAvatarProperties_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            wbrMyINet.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The node text General becomes the panel name pnlGeneral.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        HidePanels()
        ShowPanel("pnl" + e.Node.Text)
    End Sub
    ''' <summary>
    ''' Moves every open FormPicView 1 px per tick around the working area, in four phases: left,
    ''' up, right, down, then left again. The phase is kept in the Static idx, which survives
    ''' between ticks. Step1 is a margin of -110, so each phase ends once the form is more than 110
    ''' px beyond the edge it is heading for. Each phase change switches the shared picture control
    ''' to the Moving picture.
    ''' </summary>
    Private Sub tmrRound_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRound.Tick
        Static idx As Integer = 0
        Dim MyForm As Form
        Dim myPicForm As FormPicView
        Dim Step1 As Integer = -110
        Dim Step2 As Integer = 1
        ' A throwaway FormPicView is created on each pass only to read the Name that a new
        ' FormPicView carries; an open form matches when its Name is equal to it.
        For Each MyForm In My.Application.OpenForms
            myPicForm = New FormPicView
            If MyForm.Name = myPicForm.Name Then
                myPicForm = CType(MyForm, FormPicView)
                Select Case idx
                    Case 0
                        ' This places the avatar at its start point. With a 1920 px working area
                        ' and a 100 px wide avatar, X = 1920 - 100 + 110 = 1930, so it starts
                        ' 110 px past the right edge.
                        myPicForm.Location = New Point(My.Computer.Screen.WorkingArea.Width - myPicForm.Width - Step1, My.Computer.Screen.WorkingArea.Height - myPicForm.Height - Step1)
                        idx += 1
                    Case 1
                        ' X - (-110) < 0 means X < -110, so the form stops moving left once it is
                        ' more than 110 px past the left edge. The move below still happens on the
                        ' tick that switches phase.
                        If myPicForm.Location.X - Step1 < 0 Then
                            CMyApp.g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.NONE)
                            idx += 1
                        End If
                        myPicForm.Location = New System.Drawing.Point(myPicForm.Location.X - Step2, myPicForm.Location.Y)
                    Case 2
                        If myPicForm.Location.Y - Step1 < 0 Then
                            CMyApp.g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.NONE)
                            idx += 1
                        End If
                        myPicForm.Location = New System.Drawing.Point(myPicForm.Location.X, myPicForm.Location.Y - Step2)
                    Case 3
                        ' The test is X + Width - 110 > working width. On a 1920 px area with a
                        ' 100 px form, this phase ends when X > 1930.
                        If myPicForm.Location.X + myPicForm.Width + Step1 > My.Computer.Screen.WorkingArea.Width Then
                            CMyApp.g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.NONE)
                            idx += 1
                        End If
                        myPicForm.Location = New System.Drawing.Point(myPicForm.Location.X + Step2, myPicForm.Location.Y)
                    Case 4
                        If myPicForm.Location.Y + myPicForm.Height + Step1 > My.Computer.Screen.WorkingArea.Height Then
                            CMyApp.g_insPicControl.ShowPic(CPicControl.ePicType.Moving, CPicControl.eFlip.NONE)
                            ' Goes back to phase 1, not 0, so the start position is set only on
                            ' the first tick for this form instance.
                            idx = 1
                        End If
                        myPicForm.Location = New System.Drawing.Point(myPicForm.Location.X, myPicForm.Location.Y + Step2)

                End Select
                ' Refreshes this properties form, not the moved view.
                Me.Refresh()
            End If
        Next
    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmExplorer As New FormMyExplorer
        frmExplorer.Show()
    End Sub

    ''' <summary>
    ''' After startup, index 0 asks for a name and saves the current settings as a new style, and
    ''' any other index applies that style. Applying must be followed by WriteRegistryEntries before
    ''' ReadRegistryEntries runs. Otherwise ReadRegistryEntries would overwrite the shared picture
    ''' paths and the controls from the registry and undo the loaded style.
    ''' </summary>
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        Dim myRegistry As New CRegistry
        Dim blnReadOldUserValues As Boolean = True
        If m_blnIsStarting = False Then
            If Me.cboStyle.SelectedIndex = 0 Then
                Dim frmEditField As New FormEditField
                Dim idxUser As Integer
                Dim blnUserExits As Boolean
                Dim arl As New ArrayList
                frmEditField.Text = "Create New Style"
                frmEditField.ShowFormat = FormEditField.eShowFormat.OnlyValue
                frmEditField.ShowDialog()
                ' An empty name saves nothing.
                If frmEditField.EditIDValue <> "" Then
                    SaveStyle(frmEditField.EditIDValue.Trim)
                End If


            Else

                ' The item text has no extension; LoadStyle adds .stl. A missing or malformed file
                ' throws out of this handler, because LoadStyle catches nothing.
                LoadStyle(Me.cboStyle.Items(Me.cboStyle.SelectedIndex).ToString)
                WriteRegistryEntries()
            End If
            ReadRegistryEntries()
        End If
    End Sub

    Private Sub cmdSaveStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveStyle.Click

    End Sub
    ''' <summary>
    ''' Writes the current settings as a style file: a one-row DataTable named AvatarStyle with one
    ''' string column per setting, saved with its schema to Resources\Styles\&lt;name&gt;.stl.
    ''' Picture and sound paths come from the shared picture control, and the radio and checkbox
    ''' choices come from the form. GhostScreen, WithFrame and both colours are read from the
    ''' registry, so GhostScreen reflects its last save rather than the checkbox.
    ''' LoadStyle(FileName) reads a subset of these columns back.
    ''' </summary>
    Public Sub SaveStyle(ByVal FileName As String)
        Dim Dta As New DataTable
        Dim myRegistry As New CRegistry, xmlWriteMode As New Data.XmlWriteMode
        Dim myString As New CString
        Dim Dtr As DataRow
        Dim strPath As String = "c:\"
        ' Adding the row before the columns is allowed; each new column starts as DBNull in that
        ' row until it is assigned below.
        Dtr = Dta.NewRow
        Dta.Rows.Add(Dtr)
        strPath = My.Application.Info.DirectoryPath + "\Resources\Styles"
        xmlWriteMode = Data.XmlWriteMode.WriteSchema
        Dim strColumn, strValue As String
        strColumn = "StandardPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.StandardPic
        strColumn = "GhostScreenPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.GhostScreenPic
        strColumn = "MovingPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.MovingPic
        strColumn = "AlarmPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.AlarmPic
        strColumn = "AttentionPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.AttentionPic
        strColumn = "ByeByePic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.ByeByePic

        strColumn = "StandardBreakPic"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.StandardBreakPic

        strColumn = "WelcomeSound"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.WelcomeSound
        strColumn = "ByeByeSound"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = CMyApp.g_insPicControl.ByeByeSound
        strColumn = "FavoritesLocation"
        Dta.Columns.Add(strColumn)
        strValue = ""
        ' The value stays empty when no button is checked. LoadStyle skips empty values, so such a
        ' style leaves the location unchanged.
        If rbtRight.Checked = True Then
            strValue = "Right"
        ElseIf rbtBottom.Checked = True Then
            strValue = "Bottom"
        ElseIf rbtLeft.Checked = True Then
            strValue = "Left"
        ElseIf rbtTop.Checked = True Then
            strValue = "Top"
        End If

        Dtr(strColumn) = strValue
        strColumn = "ActionMode"
        Dta.Columns.Add(strColumn)

        strValue = ""
        If rbtRotate.Checked = True Then
            strValue = "Rotate"
        ElseIf rbtStandard.Checked = True Then
            strValue = "Standard"
        ElseIf rbtMoving.Checked = True Then
            strValue = "Moving"
        ElseIf rbtMovingRound.Checked = True Then
            strValue = "MovingRound"
        ElseIf rbtHide.Checked = True Then
            strValue = "Hide"
        End If
        Dtr(strColumn) = strValue
        strColumn = "cbxGhostScreen"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = myRegistry.GetKeyValue("Software", m_strRegPathSettings, "GhostScreen", CRegistry.eRegFolder.CurrentUser)
        strColumn = "cbxImageRotation"
        Dta.Columns.Add(strColumn)
        If cbxImageRotation.Checked = True Then
            strValue = "-1"
        Else
            strValue = "0"
        End If
        Dtr(strColumn) = strValue
        strColumn = "cbxWithFrame"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "WithFrame", CRegistry.eRegFolder.CurrentUser)
        ' The columns from cbxAutostart through ImageRotationInterval hold fixed values, and
        ' LoadStyle in this form reads none of them.
        strColumn = "cbxAutostart"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = ""
        strColumn = "txtWelcome"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = txtWelcome.Text
        strColumn = "wbrMyINet"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = ""
        strColumn = "FileProcessStart"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = "www.galmebex.net"
        strColumn = "blnFileProcessStart"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = "0"
        strColumn = "FormReflexOpacity"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = "0.3"
        strColumn = "FormReflexSizeMode"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = "CenterImage"
        strColumn = "MoveInterval"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = ""
        strColumn = "ImageRotationInterval"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = ""
        strColumn = "PicViewTransparencyKey"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, CRegistry.eRegFolder.CurrentUser)
        strColumn = "PicViewBackColor"
        Dta.Columns.Add(strColumn)
        Dtr(strColumn) = myRegistry.GetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", CRegistry.eRegFolder.CurrentUser)

        ' The extension test is case-sensitive: Night becomes Night.stl, Night.stl stays as it is,
        ' and Night.STL becomes Night.STL.stl.
        If FileName.EndsWith(".stl") = True Then
        Else
            FileName = FileName + ".stl"
        End If

        ' DataTable.WriteXml refuses a table without a name. WriteSchema embeds the column
        ' definitions that DataTable.ReadXml in LoadStyle needs to rebuild the table.
        Dta.TableName = "AvatarStyle"
        ' A new installation has no styles folder yet.
        System.IO.Directory.CreateDirectory(strPath)
        Dta.WriteXml(strPath + "\" + FileName, xmlWriteMode)

    End Sub
    ''' <summary>
    ''' Applies a .stl file written by SaveStyle. Picture and sound paths go to the shared picture
    ''' control, options go to the controls, and both colours go straight to the profile's Settings
    ''' key. Only row 0 is read: a non-empty cell replaces the current setting, while an empty or
    ''' DBNull cell keeps it, since DBNull.ToString is empty. A file with no rows, or without a
    ''' column read below, throws to the caller. Everything else reaches the registry only when the
    ''' caller saves.
    ''' </summary>
    Public Sub LoadStyle(ByVal FileName As String)
        Dim Dta As New DataTable
        Dim myRegistry As New CRegistry, xmlWriteMode As New Data.XmlWriteMode
        Dim myString As New CString
        Dim Dtr As DataRow
        Dim strPath As String = My.Application.Info.DirectoryPath + "\Resources\Styles"
        Dim xrsStyle As New System.Xml.XmlReaderSettings
        ' With DTD processing prohibited and no resolver, a file containing a DOCTYPE fails with
        ' an XmlException, and no external resource is fetched while reading.
        xrsStyle.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        xrsStyle.XmlResolver = Nothing
        If FileName.EndsWith(".stl") = True Then
        Else
            FileName = FileName + ".stl"
        End If
        Using xrdStyle As System.Xml.XmlReader = System.Xml.XmlReader.Create(strPath + "\" + FileName, xrsStyle)
            ' ReadXml builds the columns from the schema that SaveStyle embedded; without a
            ' schema, a DataTable cannot infer them and the read fails.
            Dta.ReadXml(xrdStyle)
        End Using
        Dtr = Dta.NewRow
        strPath = My.Application.Info.DirectoryPath + "\Resources\Styles"
        xmlWriteMode = Data.XmlWriteMode.WriteSchema
        Dim strColumn, strValue As String
        strColumn = "StandardPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.StandardPic = strValue
        End If
        strColumn = "GhostScreenPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.GhostScreenPic = strValue
        End If
        strColumn = "MovingPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.MovingPic = strValue
        End If
        strColumn = "AlarmPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.AlarmPic = strValue
        End If
        strColumn = "AttentionPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.AttentionPic = strValue
        End If
        strColumn = "ByeByePic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.ByeByePic = strValue
        End If

        strColumn = "StandardBreakPic"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.StandardBreakPic = strValue
        End If

        strColumn = "WelcomeSound"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.WelcomeSound = strValue
        End If

        strColumn = "ByeByeSound"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            CMyApp.g_insPicControl.ByeByeSound = strValue
        End If

        strColumn = "FavoritesLocation"
        strValue = Dta.Rows(0)(strColumn).ToString

        If strValue <> "" Then
            Select Case strValue
                Case "Right"
                    rbtRight.Checked = True
                Case "Bottom"
                    rbtBottom.Checked = True

                Case "Left"
                    rbtLeft.Checked = True
                Case "Top"
                    rbtTop.Checked = True

            End Select
        End If


        strColumn = "ActionMode"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            ' Unknown text matches no case and leaves the buttons unchanged; ImageRotation is not
            ' among the action modes that SaveStyle stores.
            Select Case strValue
                Case "Rotate"
                    rbtRotate.Checked = True
                Case "Standard"
                    rbtStandard.Checked = True
                Case "Moving"
                    rbtMoving.Checked = True
                Case "MovingRound"
                    rbtMovingRound.Checked = True
                Case "Hide"
                    rbtHide.Checked = True
            End Select
        End If

        strColumn = "cbxGhostScreen"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            ' Any text other than "-1", including "0" or "-0", clears the box.
            cbxGhostScreen.Checked = (strValue = "-1")
        End If

        strColumn = "cbxImageRotation"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            cbxImageRotation.Checked = (strValue = "-1")
        End If
        strColumn = "cbxWithFrame"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            cbxWithFrame.Checked = (strValue = "-1")
        End If

        strColumn = "txtWelcome"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            txtWelcome.Text = strValue
        End If

        strColumn = "PicViewTransparencyKey"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            ' The colours go to the registry, not to the swatches. ReadRegistryEntries, which
            ' cboStyle_SelectedIndexChanged runs next, updates picBackground from this value.
            myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, m_strTransparencyKey, strValue, CRegistry.eRegFolder.CurrentUser)
        End If

        strColumn = "PicViewBackColor"
        strValue = Dta.Rows(0)(strColumn).ToString
        If strValue <> "" Then
            myRegistry.SetKeyValue(m_strSoftware, m_strRegPathSettings, "Backcolor", strValue, CRegistry.eRegFolder.CurrentUser)
        End If

    End Sub

    Private Sub cbxGhostScreen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxGhostScreen.CheckedChanged

    End Sub
End Class
