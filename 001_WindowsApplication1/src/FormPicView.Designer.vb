<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPicView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPicView))
        Me.cmsPicMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlarmControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalenderDatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.PicToBackgroundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.picMain = New System.Windows.Forms.PictureBox
        Me.tmrMainClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmrHello = New System.Windows.Forms.Timer(Me.components)
        Me.cmdQuitAlarm = New System.Windows.Forms.Button
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.tmrByeBye = New System.Windows.Forms.Timer(Me.components)
        Me.myNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrMoveBreak = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.tmrBackgroundPic = New System.Windows.Forms.Timer(Me.components)
        Me.tmrImageRotation = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMoving = New System.Windows.Forms.Timer(Me.components)
        Me.cmsPicMain.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsPicMain
        '
        Me.cmsPicMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FavoritesToolStripMenuItem, Me.AlarmControlToolStripMenuItem, Me.CalenderDatesToolStripMenuItem, Me.ToolStripMenuItem2, Me.PicToBackgroundToolStripMenuItem, Me.HideToolStripMenuItem, Me.ToolStripMenuItem1, Me.PropertiesToolStripMenuItem, Me.FilterToolStripMenuItem})
        Me.cmsPicMain.Name = "cmsPicMain"
        Me.cmsPicMain.Size = New System.Drawing.Size(161, 170)
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.FavoritesToolStripMenuItem.Text = "Favorites"
        '
        'AlarmControlToolStripMenuItem
        '
        Me.AlarmControlToolStripMenuItem.Name = "AlarmControlToolStripMenuItem"
        Me.AlarmControlToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AlarmControlToolStripMenuItem.Text = "Alarm-Clock"
        '
        'CalenderDatesToolStripMenuItem
        '
        Me.CalenderDatesToolStripMenuItem.Name = "CalenderDatesToolStripMenuItem"
        Me.CalenderDatesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CalenderDatesToolStripMenuItem.Text = "Calender-Dates"
        Me.CalenderDatesToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        '
        'PicToBackgroundToolStripMenuItem
        '
        Me.PicToBackgroundToolStripMenuItem.Name = "PicToBackgroundToolStripMenuItem"
        Me.PicToBackgroundToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PicToBackgroundToolStripMenuItem.Text = "GhostScreen"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.HideToolStripMenuItem.Text = "Hide Avatar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(157, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PropertiesToolStripMenuItem.Text = "Options"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.FilterToolStripMenuItem.Text = "filter"
        Me.FilterToolStripMenuItem.Visible = False
        '
        'picMain
        '
        Me.picMain.Location = New System.Drawing.Point(127, 136)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(120, 120)
        Me.picMain.TabIndex = 0
        Me.picMain.TabStop = False
        '
        'tmrMainClock
        '
        Me.tmrMainClock.Interval = 3000
        '
        'tmrHello
        '
        Me.tmrHello.Interval = 3000
        '
        'cmdQuitAlarm
        '
        Me.cmdQuitAlarm.BackColor = System.Drawing.Color.Red
        Me.cmdQuitAlarm.Location = New System.Drawing.Point(127, 262)
        Me.cmdQuitAlarm.Name = "cmdQuitAlarm"
        Me.cmdQuitAlarm.Size = New System.Drawing.Size(120, 26)
        Me.cmdQuitAlarm.TabIndex = 2
        Me.cmdQuitAlarm.Text = "Quit alarm"
        Me.cmdQuitAlarm.UseVisualStyleBackColor = False
        Me.cmdQuitAlarm.Visible = False
        '
        'lblInfoText
        '
        Me.lblInfoText.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblInfoText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoText.Location = New System.Drawing.Point(33, 9)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(308, 124)
        Me.lblInfoText.TabIndex = 3
        Me.lblInfoText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoText.Visible = False
        '
        'tmrByeBye
        '
        Me.tmrByeBye.Interval = 1
        '
        'myNotifyIcon
        '
        Me.myNotifyIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.myNotifyIcon.Icon = CType(resources.GetObject("myNotifyIcon.Icon"), System.Drawing.Icon)
        Me.myNotifyIcon.Text = "MyNotifyIcon"
        '
        'tmrMoveBreak
        '
        Me.tmrMoveBreak.Interval = 10000
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Button1.Location = New System.Drawing.Point(304, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 36)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'tmrBackgroundPic
        '
        Me.tmrBackgroundPic.Interval = 4000
        '
        'tmrImageRotation
        '
        Me.tmrImageRotation.Interval = 5000
        '
        'tmrMoving
        '
        Me.tmrMoving.Interval = 1
        '
        'FormPicView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 353)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.cmdQuitAlarm)
        Me.Controls.Add(Me.picMain)
        Me.Name = "FormPicView"
        Me.Text = "FormPicView"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.cmsPicMain.ResumeLayout(False)
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
    Friend WithEvents cmsPicMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrMainClock As System.Windows.Forms.Timer
    Friend WithEvents tmrHello As System.Windows.Forms.Timer
    Friend WithEvents AlarmControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdQuitAlarm As System.Windows.Forms.Button
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents CalenderDatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrByeBye As System.Windows.Forms.Timer
    Friend WithEvents myNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrMoveBreak As System.Windows.Forms.Timer
    Friend WithEvents PicToBackgroundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tmrBackgroundPic As System.Windows.Forms.Timer
    Friend WithEvents tmrImageRotation As System.Windows.Forms.Timer
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrMoving As System.Windows.Forms.Timer

End Class
