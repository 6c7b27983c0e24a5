<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataMaster
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDataMaster))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdMusic = New System.Windows.Forms.ToolStripButton
        Me.cmdVideo = New System.Windows.Forms.ToolStripButton
        Me.cmdPicture = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdRss = New System.Windows.Forms.ToolStripButton
        Me.cmdMusicShop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.NewsUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FreeDownloadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrHideSearch = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStartWebBrowser = New System.Windows.Forms.Timer(Me.components)
        Me.bgwStart = New System.ComponentModel.BackgroundWorker
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(754, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMusic, Me.cmdVideo, Me.cmdPicture, Me.ToolStripSeparator1, Me.cmdRss, Me.cmdMusicShop, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(754, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdMusic
        '
        Me.cmdMusic.Image = My.Resources.Resources.cd02
        Me.cmdMusic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMusic.Name = "cmdMusic"
        Me.cmdMusic.Size = New System.Drawing.Size(53, 22)
        Me.cmdMusic.Text = "Music"
        '
        'cmdVideo
        '
        Me.cmdVideo.Image = CType(resources.GetObject("cmdVideo.Image"), System.Drawing.Image)
        Me.cmdVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdVideo.Name = "cmdVideo"
        Me.cmdVideo.Size = New System.Drawing.Size(60, 22)
        Me.cmdVideo.Text = "Movies"
        '
        'cmdPicture
        '
        Me.cmdPicture.Image = CType(resources.GetObject("cmdPicture.Image"), System.Drawing.Image)
        Me.cmdPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.Size = New System.Drawing.Size(65, 22)
        Me.cmdPicture.Text = "Pictures"
        Me.cmdPicture.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdRss
        '
        Me.cmdRss.Image = CType(resources.GetObject("cmdRss.Image"), System.Drawing.Image)
        Me.cmdRss.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdRss.Name = "cmdRss"
        Me.cmdRss.Size = New System.Drawing.Size(46, 22)
        Me.cmdRss.Text = "RSS"
        Me.cmdRss.Visible = False
        '
        'cmdMusicShop
        '
        Me.cmdMusicShop.Image = CType(resources.GetObject("cmdMusicShop.Image"), System.Drawing.Image)
        Me.cmdMusicShop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMusicShop.Name = "cmdMusicShop"
        Me.cmdMusicShop.Size = New System.Drawing.Size(81, 22)
        Me.cmdMusicShop.Text = "Music-Shop"
        Me.cmdMusicShop.Visible = False
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewsUpdatesToolStripMenuItem, Me.FreeDownloadsToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(109, 22)
        Me.ToolStripDropDownButton1.Text = "Online Services"
        '
        'NewsUpdatesToolStripMenuItem
        '
        Me.NewsUpdatesToolStripMenuItem.Image = CType(resources.GetObject("NewsUpdatesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewsUpdatesToolStripMenuItem.Name = "NewsUpdatesToolStripMenuItem"
        Me.NewsUpdatesToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.NewsUpdatesToolStripMenuItem.Text = "News/Updates"
        '
        'FreeDownloadsToolStripMenuItem
        '
        Me.FreeDownloadsToolStripMenuItem.Image = CType(resources.GetObject("FreeDownloadsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FreeDownloadsToolStripMenuItem.Name = "FreeDownloadsToolStripMenuItem"
        Me.FreeDownloadsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.FreeDownloadsToolStripMenuItem.Text = "Free Downloads"
        '
        'tmrHideSearch
        '
        '
        'tmrStartWebBrowser
        '
        '
        'bgwStart
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SE-MediaBase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click to open"
        '
        'FormDataMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 421)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormDataMaster"
        Me.Text = "SE-Playlist Manager"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdMusic As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdVideo As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRss As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrHideSearch As System.Windows.Forms.Timer
    Friend WithEvents cmdMusicShop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrStartWebBrowser As System.Windows.Forms.Timer
    Friend WithEvents bgwStart As System.ComponentModel.BackgroundWorker
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents FreeDownloadsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewsUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
