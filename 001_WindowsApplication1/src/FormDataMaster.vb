' Acts as the MDI main window of a media library. On load it opens a separate non-modal browser
' window that shows a progress bar and status text, then sets up the music chooser as a maximized
' MDI child. OpenForms attaches the chooser forms kept as shared fields on CMyApp (video, picture,
' RSS, web browser, music) to this window and updates the status label between steps. After load,
' one timer fills the browser window's progress bar and another opens an explorer window once. The
' toolstrip and menu handlers re-show those same shared forms, maximized.
Imports System.ComponentModel

Public Class FormDataMaster

    ''' <summary>
    ''' One splash/browser window is created with this form and reused by the load sequence,
    ''' OpenForms and the progress timer, which all write to its label and progress bar.
    ''' </summary>
    Private m_frmWB As New FormOnlyWebBrowser ' Form als NonModal öffnen

    Private Sub FormDataMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized
        Dim cIN As New CInternet
        Dim URL As String = "http://www.example-media.example/MediaBase_news_ad.html"
        Dim WebSiteNotAvailible As Boolean = False
        Dim oApp As New CMyApp
        ' When IsPageAvailable returns True the remote page is loaded, otherwise the local welcome
        ' page from the installation folder; despite its name, the flag holds that return value
        ' unchanged.
        WebSiteNotAvailible = cIN.IsPageAvailable(URL)

        If WebSiteNotAvailible = True Then
            ' Then show web page.
            m_frmWB.WebBrowser1.Url = New Uri(URL)
        Else
            ' Then show local page.
            m_frmWB.WebBrowser1.Url = New Uri(oApp.GetInstallationPath & "\" & "MediaBase_Welcome.html")
        End If

        ' Kein Toolstrip
        m_frmWB.ControlBox = False

        ' Browserfenster halb
        m_frmWB.Size = New System.Drawing.Size( _
            My.Computer.Screen.WorkingArea.Width - 200, _
            My.Computer.Screen.WorkingArea.Size.Height / 2)

        ' Fenstername
        m_frmWB.Text = CMyApp.g_MyApplicationName

        ' Browserfenster anzeigen

        m_frmWB.Show()
        m_frmWB.BringToFront()

        ' Displayed Label
        m_frmWB.lblStatusLabel.Text = "Start Initializing..."

        ' Timer to start progressbar because is is works on The UI thread
        tmrStartWebBrowser.Interval = 500
        ' Started before the slow OpenForms call so that ticks can be handled during its DoEvents
        ' calls and the bar keeps moving while forms load.
        tmrStartWebBrowser.Enabled = True

        ' Only Music

        ' Hier nur array init und die Musikdatenbank aufrufen.
        OpenForms(WithShow:=False, OnlyMusic:=True)

        ' Musicform anzeigen
        m_frmWB.lblStatusLabel.Text = "Initialize controls..."
        m_frmWB.BringToFront()
        CMyApp.g_frmDataChooserMusic.ControlsIni()
        ' OpenForms has usually set this parent already; the check avoids assigning it a second
        ' time.
        If CMyApp.g_frmDataChooserMusic.MdiParent IsNot Me Then CMyApp.g_frmDataChooserMusic.MdiParent = Me
        CMyApp.g_frmDataChooserMusic.ShowFormat = FormDataChooser.eShowFormat.Music
        CMyApp.g_frmDataChooserMusic.Show()
        CMyApp.g_frmDataChooserMusic.WindowState = FormWindowState.Maximized

        ' Search to Explorer
        tmrHideSearch.Interval = 2000
        tmrHideSearch.Enabled = True

    End Sub

    ' Alle anderen Forms laden
    Public Sub OpenForms(Optional ByVal WithShow As Boolean = True, Optional ByVal OnlyMusic As Boolean = False)
        ' OpenForms laden
        Try
            m_frmWB.lblStatusLabel.Text = "Load Movies..."
            ' Lets the label repaint while the load runs on the UI thread.
            My.Application.DoEvents()

            ' ***************************************************************************
            ' *** It is important to load the Movieform as first, so it has prority
            ' *** and can turn in Filename with "movietvshow".
            ' ***************************************************************************
            CMyApp.g_frmDataChooserVideo.MdiParent = Me
            CMyApp.g_frmDataChooserVideo.Text = "Movies"
            CMyApp.g_frmDataChooserVideo.ShowFormat = FormDataChooser.eShowFormat.Video
            If WithShow = True Then CMyApp.g_frmDataChooserVideo.Show()

            ' ControlBox is cleared after Show, so with WithShow False the form is only configured
            ' here and its title bar buttons are hidden before it is first shown.
            CMyApp.g_frmDataChooserVideo.ControlBox = False

            If OnlyMusic = False Then
                m_frmWB.lblStatusLabel.Text = "Load Pictures..."
                m_frmWB.BringToFront()
                m_frmWB.Refresh()

                ' #############################
                ' ### Picture
                ' #############################
                My.Application.DoEvents()
                With CMyApp.g_frmDataChooserPicture
                    .Text = "Picture"
                    .MdiParent = Me
                    .ShowFormat = FormDataChooser.eShowFormat.Picture
                    If WithShow = True Then .Show()
                    .ControlBox = False
                End With

                ' #############################
                ' ### Rss
                ' #############################
                m_frmWB.lblStatusLabel.Text = "Load Rss's..."
                m_frmWB.BringToFront()
                m_frmWB.Refresh()
                My.Application.DoEvents()
                With CMyApp.g_frmDataChooserRss
                    .Text = "Rss"
                    .MdiParent = Me
                    .ShowFormat = FormDataChooser.eShowFormat.Rss
                    If WithShow = True Then .Show()
                    .ControlBox = False
                End With
            End If

            ' #############################
            ' ### WebBrowser
            ' #############################
            m_frmWB.lblStatusLabel.Text = "Load WebBrowser..."
            m_frmWB.BringToFront()
            m_frmWB.Refresh()
            My.Application.DoEvents()
            With CMyApp.g_frmDataChooserWebBrowser
                .Text = "Browser"
                .MdiParent = Me
                .ShowFormat = FormDataChooser.eShowFormat.WebBrowser
                If WithShow = True Then .Show()
                .ControlBox = False
            End With

            ' #############################
            ' ### Music
            ' #############################

            m_frmWB.lblStatusLabel.Text = "Load Music..."
            m_frmWB.BringToFront()
            m_frmWB.Refresh()
            CMyApp.g_frmDataChooserMusic.Text = "Music"
            CMyApp.g_frmDataChooserMusic.MdiParent = Me
            CMyApp.g_frmDataChooserMusic.ShowFormat = FormDataChooser.eShowFormat.Music
            If WithShow = True Then CMyApp.g_frmDataChooserMusic.Show()

            CMyApp.g_frmDataChooserMusic.ControlBox = False
            m_frmWB.BringToFront()
            m_frmWB.Refresh()

        Catch ex As Exception
        End Try
    End Sub

#Region "Toolstrip"
    Private Sub cmdMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusic.Click
        CMyApp.g_frmDataChooserMusic.Show()
        CMyApp.g_frmDataChooserMusic.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cmdVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVideo.Click
        CMyApp.g_frmDataChooserVideo.Show()
        CMyApp.g_frmDataChooserVideo.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cmdPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPicture.Click
        CMyApp.g_frmDataChooserPicture.Show()
        CMyApp.g_frmDataChooserPicture.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cmdRss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRss.Click
        With CMyApp.g_frmDataChooserRss
            CMyApp.g_frmDataChooserRss.Show()
            CMyApp.g_frmDataChooserRss.WindowState = FormWindowState.Maximized
            ' Shows the library and tree panels and hides the selected-items panel on the RSS
            ' chooser.
            .dcwLibrary.Visible = True
            .dcwSelected.Visible = False
            .dcwTree.Visible = True
        End With

        Dim rss As New CRss
        Dim dt As New DataTable
        Dim oApp As New CMyApp
        ' The RSS source is a text file in the installation folder. Whatever CRss.ValueDT returns
        ' replaces the empty DataTable created above and becomes the grid's data source.
        Dim f As String = oApp.GetInstallationPath & "\" & "dradio.txt"

        rss.RssFile = f
        dt = rss.ValueDT
        CMyApp.g_frmDataChooserRss.dgvAll.DataSource = dt
    End Sub

    Private Sub cmdFreeDownloads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub tmrHideSearch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHideSearch.Tick

        ' Disabled first so the handler runs only once. A new explorer instance is created each
        ' time it runs.
        tmrHideSearch.Enabled = False

        ' Set a property on frmExplorer that will hide search controls 
        Dim explorer As New FormMyExplorer
        explorer.HideSearch = True
        explorer.Show()

    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tmrStartWebBrowser_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStartWebBrowser.Tick
        ' Each Tick the progressbar will be increased until max
        ' Get Static increase
        Static intIncrease As Integer = 0
        ' Static keeps the count across ticks. At 500 ms per tick, a bar with a Maximum of 20
        ' would fill in about 10 seconds.
        intIncrease += 1
        ' Assigning a value above Maximum throws, and that exception is caught and ignored here.
        Try
            m_frmWB.ToolStripProgressBar1.ProgressBar.Value = intIncrease
        Catch ex As Exception

        End Try
        m_frmWB.Refresh()
        ' When the count reaches Maximum the timer stops, the browser window gets its close box
        ' back, and the bar and label are cleared. The static count is not reset.
        If intIncrease >= m_frmWB.ToolStripProgressBar1.ProgressBar.Maximum Then
            ' Timer killen
            tmrStartWebBrowser.Enabled = False

            ' Let it running in the background.. 
            Me.Enabled = True

            m_frmWB.ControlBox = True

            m_frmWB.ToolStripProgressBar1.ProgressBar.Value = 0
            m_frmWB.lblStatusLabel.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Called with default arguments, so every chooser form, picture and RSS included, is
    ''' configured and shown.
    ''' </summary>
    Private Sub bgwStart_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStart.DoWork
        ' Alle anderen Forms aktivieren
        OpenForms()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Doubleclick on the Iconbar.
        Me.Visible = True
        ' Restores the main window and removes the tray icon, so only one of the two is visible at
        ' a time.
        NotifyIcon1.Visible = False
    End Sub
#End Region

    Private Sub cmdHideModus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FreeDownloadsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreeDownloadsToolStripMenuItem.Click
        Try
            Dim URL As String = "http://www.example-media.example/downloads.html"

            With CMyApp.g_frmDataChooserWebBrowser
                ' The address box and the browser control get the same URL. The top panel holding
                ' the address box is then hidden.
                .txtUrl.Text = URL
                .wbbMain.Url = New Uri(URL)
                .Show()
                .WindowState = FormWindowState.Maximized
                .pnlBrowserTop.Visible = False
            End With

        Catch ex As Exception
        End Try
    End Sub

    Private Sub NewsUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewsUpdatesToolStripMenuItem.Click
        Try
            ' Same steps as the downloads item, but for the news page that the load handler also
            ' checks.
            Dim URL As String = "http://www.example-media.example/MediaBase_news_ad.html"

            With CMyApp.g_frmDataChooserWebBrowser
                .txtUrl.Text = URL
                .wbbMain.Url = New Uri(URL)
                .Show()
                .WindowState = FormWindowState.Maximized
                .pnlBrowserTop.Visible = False
            End With

        Catch ex As Exception
        End Try
    End Sub
End Class
