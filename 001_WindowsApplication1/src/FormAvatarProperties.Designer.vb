<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAvatarProperties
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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.lblPath = New System.Windows.Forms.Label
        Me.cmdPicView = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmdTransparent = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.picTransparent = New System.Windows.Forms.PictureBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.gbxFavoritesLocation = New System.Windows.Forms.GroupBox
        Me.rbtTop = New System.Windows.Forms.RadioButton
        Me.rbtLeft = New System.Windows.Forms.RadioButton
        Me.rbtBottom = New System.Windows.Forms.RadioButton
        Me.rbtRight = New System.Windows.Forms.RadioButton
        Me.wbrMyINet = New System.Windows.Forms.WebBrowser
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.lblUser = New System.Windows.Forms.Label
        Me.cboUser = New System.Windows.Forms.ComboBox
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.cmdClearByeBye = New System.Windows.Forms.Button
        Me.cmdClearWelcome = New System.Windows.Forms.Button
        Me.cmdPlayWelcome = New System.Windows.Forms.Button
        Me.cmdPlayByeBye = New System.Windows.Forms.Button
        Me.picPreView = New System.Windows.Forms.PictureBox
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cboByeBye = New System.Windows.Forms.ComboBox
        Me.cboPicType = New System.Windows.Forms.ComboBox
        Me.cboWelcome = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtByeByeSound = New System.Windows.Forms.TextBox
        Me.txtWelcomeSound = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtWelcome = New System.Windows.Forms.TextBox
        Me.cbxImageRotation = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudImageRotation = New System.Windows.Forms.NumericUpDown
        Me.nudMoveSpeed = New System.Windows.Forms.NumericUpDown
        Me.gbxActionMode = New System.Windows.Forms.GroupBox
        Me.rbtImageRotation = New System.Windows.Forms.RadioButton
        Me.rbtHide = New System.Windows.Forms.RadioButton
        Me.rbtMovingRound = New System.Windows.Forms.RadioButton
        Me.rbtMoving = New System.Windows.Forms.RadioButton
        Me.rbtRotate = New System.Windows.Forms.RadioButton
        Me.rbtStandard = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbxWithFrame = New System.Windows.Forms.CheckBox
        Me.cmdBackground = New System.Windows.Forms.Button
        Me.picBackground = New System.Windows.Forms.PictureBox
        Me.cbxAutostart = New System.Windows.Forms.CheckBox
        Me.tmrPropHide = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.pnlGeneral = New System.Windows.Forms.Panel
        Me.cmdSaveStyle = New System.Windows.Forms.Button
        Me.lblStyles = New System.Windows.Forms.Label
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.pnlMedia = New System.Windows.Forms.Panel
        Me.pnlAppearance = New System.Windows.Forms.Panel
        Me.cbxGhostScreen = New System.Windows.Forms.CheckBox
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.pnlTree = New System.Windows.Forms.Panel
        Me.tmrRound = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picTransparent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFavoritesLocation.SuspendLayout()
        CType(Me.picPreView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudImageRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMoveSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxActionMode.SuspendLayout()
        CType(Me.picBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlMedia.SuspendLayout()
        Me.pnlAppearance.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(114, 21)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(0, 13)
        Me.lblPath.TabIndex = 4
        '
        'cmdPicView
        '
        Me.cmdPicView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPicView.Location = New System.Drawing.Point(856, 6)
        Me.cmdPicView.Name = "cmdPicView"
        Me.cmdPicView.Size = New System.Drawing.Size(77, 24)
        Me.cmdPicView.TabIndex = 7
        Me.cmdPicView.Text = "OK"
        Me.cmdPicView.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cmdTransparent
        '
        Me.cmdTransparent.Location = New System.Drawing.Point(3, 6)
        Me.cmdTransparent.Name = "cmdTransparent"
        Me.cmdTransparent.Size = New System.Drawing.Size(96, 26)
        Me.cmdTransparent.TabIndex = 9
        Me.cmdTransparent.Text = "Transparent..."
        Me.cmdTransparent.UseVisualStyleBackColor = True
        '
        'picTransparent
        '
        Me.picTransparent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTransparent.Location = New System.Drawing.Point(105, 6)
        Me.picTransparent.Name = "picTransparent"
        Me.picTransparent.Size = New System.Drawing.Size(74, 24)
        Me.picTransparent.TabIndex = 10
        Me.picTransparent.TabStop = False
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(939, 6)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(77, 24)
        Me.cmdExit.TabIndex = 11
        Me.cmdExit.Text = "Close"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'gbxFavoritesLocation
        '
        Me.gbxFavoritesLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxFavoritesLocation.Controls.Add(Me.rbtTop)
        Me.gbxFavoritesLocation.Controls.Add(Me.rbtLeft)
        Me.gbxFavoritesLocation.Controls.Add(Me.rbtBottom)
        Me.gbxFavoritesLocation.Controls.Add(Me.rbtRight)
        Me.gbxFavoritesLocation.Location = New System.Drawing.Point(3, 4)
        Me.gbxFavoritesLocation.Name = "gbxFavoritesLocation"
        Me.gbxFavoritesLocation.Size = New System.Drawing.Size(241, 67)
        Me.gbxFavoritesLocation.TabIndex = 13
        Me.gbxFavoritesLocation.TabStop = False
        Me.gbxFavoritesLocation.Text = "Favorites- Location"
        '
        'rbtTop
        '
        Me.rbtTop.AutoSize = True
        Me.rbtTop.Location = New System.Drawing.Point(6, 19)
        Me.rbtTop.Name = "rbtTop"
        Me.rbtTop.Size = New System.Drawing.Size(44, 17)
        Me.rbtTop.TabIndex = 3
        Me.rbtTop.Text = "Top"
        Me.rbtTop.UseVisualStyleBackColor = True
        '
        'rbtLeft
        '
        Me.rbtLeft.AutoSize = True
        Me.rbtLeft.Location = New System.Drawing.Point(138, 42)
        Me.rbtLeft.Name = "rbtLeft"
        Me.rbtLeft.Size = New System.Drawing.Size(43, 17)
        Me.rbtLeft.TabIndex = 2
        Me.rbtLeft.Text = "Left"
        Me.rbtLeft.UseVisualStyleBackColor = True
        '
        'rbtBottom
        '
        Me.rbtBottom.AutoSize = True
        Me.rbtBottom.Location = New System.Drawing.Point(6, 42)
        Me.rbtBottom.Name = "rbtBottom"
        Me.rbtBottom.Size = New System.Drawing.Size(58, 17)
        Me.rbtBottom.TabIndex = 1
        Me.rbtBottom.Text = "Bottom"
        Me.rbtBottom.UseVisualStyleBackColor = True
        '
        'rbtRight
        '
        Me.rbtRight.AutoSize = True
        Me.rbtRight.Checked = True
        Me.rbtRight.Location = New System.Drawing.Point(138, 19)
        Me.rbtRight.Name = "rbtRight"
        Me.rbtRight.Size = New System.Drawing.Size(50, 17)
        Me.rbtRight.TabIndex = 0
        Me.rbtRight.TabStop = True
        Me.rbtRight.Text = "Right"
        Me.rbtRight.UseVisualStyleBackColor = True
        '
        'wbrMyINet
        '
        Me.wbrMyINet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wbrMyINet.Location = New System.Drawing.Point(0, 171)
        Me.wbrMyINet.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbrMyINet.Name = "wbrMyINet"
        Me.wbrMyINet.Size = New System.Drawing.Size(146, 232)
        Me.wbrMyINet.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Final Frontier", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 46)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Welcome to Active - Avatar"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Location = New System.Drawing.Point(79, 94)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 26)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(3, 70)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(32, 13)
        Me.lblUser.TabIndex = 1
        Me.lblUser.Text = "User:"
        '
        'cboUser
        '
        Me.cboUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUser.FormattingEnabled = True
        Me.cboUser.Location = New System.Drawing.Point(41, 67)
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(102, 21)
        Me.cboUser.TabIndex = 0
        '
        'txtFilePath
        '
        Me.txtFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilePath.Enabled = False
        Me.txtFilePath.Location = New System.Drawing.Point(105, 35)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(131, 20)
        Me.txtFilePath.TabIndex = 36
        '
        'cmdClearByeBye
        '
        Me.cmdClearByeBye.Location = New System.Drawing.Point(105, 213)
        Me.cmdClearByeBye.Name = "cmdClearByeBye"
        Me.cmdClearByeBye.Size = New System.Drawing.Size(64, 26)
        Me.cmdClearByeBye.TabIndex = 43
        Me.cmdClearByeBye.Text = "Clear"
        Me.cmdClearByeBye.UseVisualStyleBackColor = True
        '
        'cmdClearWelcome
        '
        Me.cmdClearWelcome.Location = New System.Drawing.Point(105, 143)
        Me.cmdClearWelcome.Name = "cmdClearWelcome"
        Me.cmdClearWelcome.Size = New System.Drawing.Size(64, 26)
        Me.cmdClearWelcome.TabIndex = 42
        Me.cmdClearWelcome.Text = "Clear"
        Me.cmdClearWelcome.UseVisualStyleBackColor = True
        '
        'cmdPlayWelcome
        '
        Me.cmdPlayWelcome.Location = New System.Drawing.Point(6, 171)
        Me.cmdPlayWelcome.Name = "cmdPlayWelcome"
        Me.cmdPlayWelcome.Size = New System.Drawing.Size(64, 26)
        Me.cmdPlayWelcome.TabIndex = 41
        Me.cmdPlayWelcome.Text = "Play"
        Me.cmdPlayWelcome.UseVisualStyleBackColor = True
        '
        'cmdPlayByeBye
        '
        Me.cmdPlayByeBye.Location = New System.Drawing.Point(6, 241)
        Me.cmdPlayByeBye.Name = "cmdPlayByeBye"
        Me.cmdPlayByeBye.Size = New System.Drawing.Size(64, 26)
        Me.cmdPlayByeBye.TabIndex = 40
        Me.cmdPlayByeBye.Text = "Play"
        Me.cmdPlayByeBye.UseVisualStyleBackColor = True
        '
        'picPreView
        '
        Me.picPreView.Location = New System.Drawing.Point(105, 61)
        Me.picPreView.Name = "picPreView"
        Me.picPreView.Size = New System.Drawing.Size(56, 50)
        Me.picPreView.TabIndex = 49
        Me.picPreView.TabStop = False
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(6, 6)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(64, 26)
        Me.cmdOpen.TabIndex = 47
        Me.cmdOpen.Text = "Open..."
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cboByeBye
        '
        Me.cboByeBye.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboByeBye.FormattingEnabled = True
        Me.cboByeBye.Location = New System.Drawing.Point(180, 216)
        Me.cboByeBye.Name = "cboByeBye"
        Me.cboByeBye.Size = New System.Drawing.Size(56, 21)
        Me.cboByeBye.TabIndex = 39
        '
        'cboPicType
        '
        Me.cboPicType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPicType.FormattingEnabled = True
        Me.cboPicType.Location = New System.Drawing.Point(105, 8)
        Me.cboPicType.Name = "cboPicType"
        Me.cboPicType.Size = New System.Drawing.Size(131, 21)
        Me.cboPicType.TabIndex = 48
        '
        'cboWelcome
        '
        Me.cboWelcome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWelcome.FormattingEnabled = True
        Me.cboWelcome.Location = New System.Drawing.Point(180, 147)
        Me.cboWelcome.Name = "cboWelcome"
        Me.cboWelcome.Size = New System.Drawing.Size(56, 21)
        Me.cboWelcome.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 220)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Bye Bye-Sound:"
        '
        'txtByeByeSound
        '
        Me.txtByeByeSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtByeByeSound.Enabled = False
        Me.txtByeByeSound.Location = New System.Drawing.Point(105, 245)
        Me.txtByeByeSound.Name = "txtByeByeSound"
        Me.txtByeByeSound.Size = New System.Drawing.Size(131, 20)
        Me.txtByeByeSound.TabIndex = 36
        '
        'txtWelcomeSound
        '
        Me.txtWelcomeSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWelcomeSound.Enabled = False
        Me.txtWelcomeSound.Location = New System.Drawing.Point(105, 175)
        Me.txtWelcomeSound.Name = "txtWelcomeSound"
        Me.txtWelcomeSound.Size = New System.Drawing.Size(131, 20)
        Me.txtWelcomeSound.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Welcome-Sound:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Welcome-Text:"
        '
        'txtWelcome
        '
        Me.txtWelcome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWelcome.Location = New System.Drawing.Point(105, 117)
        Me.txtWelcome.Name = "txtWelcome"
        Me.txtWelcome.Size = New System.Drawing.Size(131, 20)
        Me.txtWelcome.TabIndex = 32
        '
        'cbxImageRotation
        '
        Me.cbxImageRotation.AutoSize = True
        Me.cbxImageRotation.Location = New System.Drawing.Point(3, 212)
        Me.cbxImageRotation.Name = "cbxImageRotation"
        Me.cbxImageRotation.Size = New System.Drawing.Size(98, 17)
        Me.cbxImageRotation.TabIndex = 14
        Me.cbxImageRotation.Text = "Image-Rotation"
        Me.cbxImageRotation.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(138, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Moving-Speed:"
        '
        'nudImageRotation
        '
        Me.nudImageRotation.Location = New System.Drawing.Point(3, 248)
        Me.nudImageRotation.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudImageRotation.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudImageRotation.Name = "nudImageRotation"
        Me.nudImageRotation.Size = New System.Drawing.Size(60, 20)
        Me.nudImageRotation.TabIndex = 17
        Me.nudImageRotation.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMoveSpeed
        '
        Me.nudMoveSpeed.Location = New System.Drawing.Point(141, 248)
        Me.nudMoveSpeed.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMoveSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMoveSpeed.Name = "nudMoveSpeed"
        Me.nudMoveSpeed.Size = New System.Drawing.Size(60, 20)
        Me.nudMoveSpeed.TabIndex = 15
        Me.nudMoveSpeed.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'gbxActionMode
        '
        Me.gbxActionMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxActionMode.Controls.Add(Me.rbtImageRotation)
        Me.gbxActionMode.Controls.Add(Me.rbtHide)
        Me.gbxActionMode.Controls.Add(Me.rbtMovingRound)
        Me.gbxActionMode.Controls.Add(Me.rbtMoving)
        Me.gbxActionMode.Controls.Add(Me.rbtRotate)
        Me.gbxActionMode.Controls.Add(Me.rbtStandard)
        Me.gbxActionMode.Location = New System.Drawing.Point(3, 77)
        Me.gbxActionMode.Name = "gbxActionMode"
        Me.gbxActionMode.Size = New System.Drawing.Size(241, 106)
        Me.gbxActionMode.TabIndex = 13
        Me.gbxActionMode.TabStop = False
        Me.gbxActionMode.Text = "Action- Mode"
        '
        'rbtImageRotation
        '
        Me.rbtImageRotation.AutoSize = True
        Me.rbtImageRotation.Location = New System.Drawing.Point(159, 72)
        Me.rbtImageRotation.Name = "rbtImageRotation"
        Me.rbtImageRotation.Size = New System.Drawing.Size(97, 17)
        Me.rbtImageRotation.TabIndex = 5
        Me.rbtImageRotation.Text = "Image Rotation"
        Me.rbtImageRotation.UseVisualStyleBackColor = True
        Me.rbtImageRotation.Visible = False
        '
        'rbtHide
        '
        Me.rbtHide.AutoSize = True
        Me.rbtHide.Location = New System.Drawing.Point(7, 65)
        Me.rbtHide.Name = "rbtHide"
        Me.rbtHide.Size = New System.Drawing.Size(47, 17)
        Me.rbtHide.TabIndex = 4
        Me.rbtHide.Text = "Hide"
        Me.rbtHide.UseVisualStyleBackColor = True
        '
        'rbtMovingRound
        '
        Me.rbtMovingRound.AutoSize = True
        Me.rbtMovingRound.Location = New System.Drawing.Point(138, 42)
        Me.rbtMovingRound.Name = "rbtMovingRound"
        Me.rbtMovingRound.Size = New System.Drawing.Size(95, 17)
        Me.rbtMovingRound.TabIndex = 3
        Me.rbtMovingRound.Text = "Moving Round"
        Me.rbtMovingRound.UseVisualStyleBackColor = True
        '
        'rbtMoving
        '
        Me.rbtMoving.AutoSize = True
        Me.rbtMoving.Location = New System.Drawing.Point(138, 19)
        Me.rbtMoving.Name = "rbtMoving"
        Me.rbtMoving.Size = New System.Drawing.Size(60, 17)
        Me.rbtMoving.TabIndex = 2
        Me.rbtMoving.Text = "Moving"
        Me.rbtMoving.UseVisualStyleBackColor = True
        '
        'rbtRotate
        '
        Me.rbtRotate.AutoSize = True
        Me.rbtRotate.Location = New System.Drawing.Point(6, 42)
        Me.rbtRotate.Name = "rbtRotate"
        Me.rbtRotate.Size = New System.Drawing.Size(57, 17)
        Me.rbtRotate.TabIndex = 1
        Me.rbtRotate.Text = "Rotate"
        Me.rbtRotate.UseVisualStyleBackColor = True
        '
        'rbtStandard
        '
        Me.rbtStandard.AutoSize = True
        Me.rbtStandard.Checked = True
        Me.rbtStandard.Location = New System.Drawing.Point(6, 19)
        Me.rbtStandard.Name = "rbtStandard"
        Me.rbtStandard.Size = New System.Drawing.Size(68, 17)
        Me.rbtStandard.TabIndex = 0
        Me.rbtStandard.TabStop = True
        Me.rbtStandard.Text = "Standard"
        Me.rbtStandard.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 232)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Rotation-Speed:"
        '
        'cbxWithFrame
        '
        Me.cbxWithFrame.AutoSize = True
        Me.cbxWithFrame.Location = New System.Drawing.Point(3, 77)
        Me.cbxWithFrame.Name = "cbxWithFrame"
        Me.cbxWithFrame.Size = New System.Drawing.Size(113, 17)
        Me.cbxWithFrame.TabIndex = 52
        Me.cbxWithFrame.Text = "Picture with Frame"
        Me.cbxWithFrame.UseVisualStyleBackColor = True
        '
        'cmdBackground
        '
        Me.cmdBackground.Location = New System.Drawing.Point(3, 35)
        Me.cmdBackground.Name = "cmdBackground"
        Me.cmdBackground.Size = New System.Drawing.Size(96, 26)
        Me.cmdBackground.TabIndex = 50
        Me.cmdBackground.Text = "Background..."
        Me.cmdBackground.UseVisualStyleBackColor = True
        '
        'picBackground
        '
        Me.picBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBackground.Location = New System.Drawing.Point(105, 35)
        Me.picBackground.Name = "picBackground"
        Me.picBackground.Size = New System.Drawing.Size(74, 24)
        Me.picBackground.TabIndex = 51
        Me.picBackground.TabStop = False
        '
        'cbxAutostart
        '
        Me.cbxAutostart.AutoSize = True
        Me.cbxAutostart.Location = New System.Drawing.Point(3, 100)
        Me.cbxAutostart.Name = "cbxAutostart"
        Me.cbxAutostart.Size = New System.Drawing.Size(68, 17)
        Me.cbxAutostart.TabIndex = 25
        Me.cbxAutostart.Text = "Autostart"
        Me.cbxAutostart.UseVisualStyleBackColor = True
        '
        'tmrPropHide
        '
        Me.tmrPropHide.Interval = 1000
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(3, 287)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(241, 21)
        Me.ComboBox1.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 271)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Style:"
        '
        'trvMain
        '
        Me.trvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvMain.Location = New System.Drawing.Point(0, 0)
        Me.trvMain.Name = "trvMain"
        Me.trvMain.Size = New System.Drawing.Size(124, 431)
        Me.trvMain.TabIndex = 15
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.cmdSaveStyle)
        Me.pnlGeneral.Controls.Add(Me.lblStyles)
        Me.pnlGeneral.Controls.Add(Me.cboStyle)
        Me.pnlGeneral.Controls.Add(Me.Label2)
        Me.pnlGeneral.Controls.Add(Me.wbrMyINet)
        Me.pnlGeneral.Controls.Add(Me.cboUser)
        Me.pnlGeneral.Controls.Add(Me.cmdDelete)
        Me.pnlGeneral.Controls.Add(Me.lblUser)
        Me.pnlGeneral.Location = New System.Drawing.Point(111, 9)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(146, 403)
        Me.pnlGeneral.TabIndex = 16
        '
        'cmdSaveStyle
        '
        Me.cmdSaveStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveStyle.Location = New System.Drawing.Point(79, 35)
        Me.cmdSaveStyle.Name = "cmdSaveStyle"
        Me.cmdSaveStyle.Size = New System.Drawing.Size(64, 26)
        Me.cmdSaveStyle.TabIndex = 7
        Me.cmdSaveStyle.Text = "Save"
        Me.cmdSaveStyle.UseVisualStyleBackColor = True
        '
        'lblStyles
        '
        Me.lblStyles.AutoSize = True
        Me.lblStyles.Location = New System.Drawing.Point(3, 12)
        Me.lblStyles.Name = "lblStyles"
        Me.lblStyles.Size = New System.Drawing.Size(38, 13)
        Me.lblStyles.TabIndex = 6
        Me.lblStyles.Text = "Styles:"
        '
        'cboStyle
        '
        Me.cboStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.Location = New System.Drawing.Point(41, 8)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(102, 21)
        Me.cboStyle.TabIndex = 5
        '
        'pnlMedia
        '
        Me.pnlMedia.Controls.Add(Me.txtFilePath)
        Me.pnlMedia.Controls.Add(Me.cmdOpen)
        Me.pnlMedia.Controls.Add(Me.cmdClearByeBye)
        Me.pnlMedia.Controls.Add(Me.txtWelcome)
        Me.pnlMedia.Controls.Add(Me.cmdClearWelcome)
        Me.pnlMedia.Controls.Add(Me.Label3)
        Me.pnlMedia.Controls.Add(Me.cmdPlayWelcome)
        Me.pnlMedia.Controls.Add(Me.Label6)
        Me.pnlMedia.Controls.Add(Me.cmdPlayByeBye)
        Me.pnlMedia.Controls.Add(Me.txtWelcomeSound)
        Me.pnlMedia.Controls.Add(Me.picPreView)
        Me.pnlMedia.Controls.Add(Me.txtByeByeSound)
        Me.pnlMedia.Controls.Add(Me.Label7)
        Me.pnlMedia.Controls.Add(Me.cboByeBye)
        Me.pnlMedia.Controls.Add(Me.cboWelcome)
        Me.pnlMedia.Controls.Add(Me.cboPicType)
        Me.pnlMedia.Location = New System.Drawing.Point(263, 9)
        Me.pnlMedia.Name = "pnlMedia"
        Me.pnlMedia.Size = New System.Drawing.Size(241, 381)
        Me.pnlMedia.TabIndex = 17
        '
        'pnlAppearance
        '
        Me.pnlAppearance.Controls.Add(Me.cbxGhostScreen)
        Me.pnlAppearance.Controls.Add(Me.Label8)
        Me.pnlAppearance.Controls.Add(Me.gbxFavoritesLocation)
        Me.pnlAppearance.Controls.Add(Me.ComboBox1)
        Me.pnlAppearance.Controls.Add(Me.Label5)
        Me.pnlAppearance.Controls.Add(Me.cbxImageRotation)
        Me.pnlAppearance.Controls.Add(Me.gbxActionMode)
        Me.pnlAppearance.Controls.Add(Me.Label4)
        Me.pnlAppearance.Controls.Add(Me.nudMoveSpeed)
        Me.pnlAppearance.Controls.Add(Me.nudImageRotation)
        Me.pnlAppearance.Location = New System.Drawing.Point(530, 9)
        Me.pnlAppearance.Name = "pnlAppearance"
        Me.pnlAppearance.Size = New System.Drawing.Size(247, 362)
        Me.pnlAppearance.TabIndex = 18
        '
        'cbxGhostScreen
        '
        Me.cbxGhostScreen.AutoSize = True
        Me.cbxGhostScreen.Location = New System.Drawing.Point(3, 189)
        Me.cbxGhostScreen.Name = "cbxGhostScreen"
        Me.cbxGhostScreen.Size = New System.Drawing.Size(88, 17)
        Me.cbxGhostScreen.TabIndex = 21
        Me.cbxGhostScreen.Text = "GhostScreen"
        Me.cbxGhostScreen.UseVisualStyleBackColor = True
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.cbxWithFrame)
        Me.pnlSettings.Controls.Add(Me.cmdTransparent)
        Me.pnlSettings.Controls.Add(Me.cmdBackground)
        Me.pnlSettings.Controls.Add(Me.cbxAutostart)
        Me.pnlSettings.Controls.Add(Me.picTransparent)
        Me.pnlSettings.Controls.Add(Me.picBackground)
        Me.pnlSettings.Location = New System.Drawing.Point(783, 9)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(182, 281)
        Me.pnlSettings.TabIndex = 19
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Button1)
        Me.pnlBottom.Controls.Add(Me.cmdPicView)
        Me.pnlBottom.Controls.Add(Me.cmdExit)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 431)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1028, 40)
        Me.pnlBottom.TabIndex = 20
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(773, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(77, 24)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlGeneral)
        Me.pnlBody.Controls.Add(Me.pnlSettings)
        Me.pnlBody.Controls.Add(Me.pnlMedia)
        Me.pnlBody.Controls.Add(Me.pnlAppearance)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(124, 0)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(904, 431)
        Me.pnlBody.TabIndex = 21
        '
        'pnlTree
        '
        Me.pnlTree.Controls.Add(Me.trvMain)
        Me.pnlTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTree.Location = New System.Drawing.Point(0, 0)
        Me.pnlTree.Name = "pnlTree"
        Me.pnlTree.Size = New System.Drawing.Size(124, 431)
        Me.pnlTree.TabIndex = 20
        '
        'tmrRound
        '
        Me.tmrRound.Interval = 1000
        '
        'FormAvatarProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1028, 471)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlTree)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lblPath)
        Me.Name = "FormAvatarProperties"
        Me.ShowIcon = False
        Me.Text = "Properties"
        CType(Me.picTransparent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFavoritesLocation.ResumeLayout(False)
        Me.gbxFavoritesLocation.PerformLayout()
        CType(Me.picPreView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudImageRotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMoveSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxActionMode.ResumeLayout(False)
        Me.gbxActionMode.PerformLayout()
        CType(Me.picBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlMedia.ResumeLayout(False)
        Me.pnlMedia.PerformLayout()
        Me.pnlAppearance.ResumeLayout(False)
        Me.pnlAppearance.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlTree.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents cmdPicView As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdTransparent As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents picTransparent As System.Windows.Forms.PictureBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents gbxFavoritesLocation As System.Windows.Forms.GroupBox
    Friend WithEvents rbtBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rbtRight As System.Windows.Forms.RadioButton
    Friend WithEvents rbtTop As System.Windows.Forms.RadioButton
    Friend WithEvents rbtLeft As System.Windows.Forms.RadioButton
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudMoveSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudImageRotation As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbxActionMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbtMovingRound As System.Windows.Forms.RadioButton
    Friend WithEvents rbtMoving As System.Windows.Forms.RadioButton
    Friend WithEvents rbtRotate As System.Windows.Forms.RadioButton
    Friend WithEvents rbtStandard As System.Windows.Forms.RadioButton
    Friend WithEvents rbtHide As System.Windows.Forms.RadioButton
    Friend WithEvents cbxAutostart As System.Windows.Forms.CheckBox
    Friend WithEvents tmrPropHide As System.Windows.Forms.Timer
    Friend WithEvents cmdBackground As System.Windows.Forms.Button
    Friend WithEvents picBackground As System.Windows.Forms.PictureBox
    Friend WithEvents picPreView As System.Windows.Forms.PictureBox
    Friend WithEvents cboPicType As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdClearByeBye As System.Windows.Forms.Button
    Friend WithEvents cmdClearWelcome As System.Windows.Forms.Button
    Friend WithEvents cmdPlayWelcome As System.Windows.Forms.Button
    Friend WithEvents cmdPlayByeBye As System.Windows.Forms.Button
    Friend WithEvents cboByeBye As System.Windows.Forms.ComboBox
    Friend WithEvents cboWelcome As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtByeByeSound As System.Windows.Forms.TextBox
    Friend WithEvents txtWelcomeSound As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWelcome As System.Windows.Forms.TextBox
    Friend WithEvents cbxWithFrame As System.Windows.Forms.CheckBox
    Friend WithEvents rbtImageRotation As System.Windows.Forms.RadioButton
    Friend WithEvents cbxImageRotation As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents wbrMyINet As System.Windows.Forms.WebBrowser
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents pnlGeneral As System.Windows.Forms.Panel
    Friend WithEvents pnlMedia As System.Windows.Forms.Panel
    Friend WithEvents pnlAppearance As System.Windows.Forms.Panel
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlTree As System.Windows.Forms.Panel
    Friend WithEvents cbxGhostScreen As System.Windows.Forms.CheckBox
    Friend WithEvents tmrRound As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblStyles As System.Windows.Forms.Label
    Friend WithEvents cmdSaveStyle As System.Windows.Forms.Button
End Class
