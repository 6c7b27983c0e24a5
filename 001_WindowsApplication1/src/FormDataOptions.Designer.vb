<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataOptions
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDataOptions))
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.pnlTree = New System.Windows.Forms.Panel
        Me.Button7 = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.pnllblInitialize = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdResetUserSettings = New System.Windows.Forms.Button
        Me.cmdReloadButtonControll = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialogDgvDefaultColor = New System.Windows.Forms.ColorDialog
        Me.gbxExternalTools = New System.Windows.Forms.GroupBox
        Me.cmdOpenExternalTools = New System.Windows.Forms.Button
        Me.lblUnLockAll = New System.Windows.Forms.Label
        Me.pnlExternalTools = New System.Windows.Forms.Panel
        Me.pnlApplication = New System.Windows.Forms.Panel
        Me.gbxApplication = New System.Windows.Forms.GroupBox
        Me.picAppColor = New System.Windows.Forms.PictureBox
        Me.cmdColor = New System.Windows.Forms.Button
        Me.lblAppColor = New System.Windows.Forms.Label
        Me.lblFileNameExample = New System.Windows.Forms.Label
        Me.cmdLibrary = New System.Windows.Forms.Button
        Me.lblLibraryDirectories = New System.Windows.Forms.Label
        Me.cmdFileName = New System.Windows.Forms.Button
        Me.lblFilenameTemplates = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.pnlTree.SuspendLayout()
        Me.pnllblInitialize.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbxExternalTools.SuspendLayout()
        Me.pnlExternalTools.SuspendLayout()
        Me.pnlApplication.SuspendLayout()
        Me.gbxApplication.SuspendLayout()
        CType(Me.picAppColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvMain
        '
        Me.trvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvMain.Location = New System.Drawing.Point(0, 0)
        Me.trvMain.Name = "trvMain"
        Me.trvMain.Size = New System.Drawing.Size(243, 691)
        Me.trvMain.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(645, 13)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 22)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "Close"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pnlTree
        '
        Me.pnlTree.BackColor = System.Drawing.Color.Transparent
        Me.pnlTree.Controls.Add(Me.Button7)
        Me.pnlTree.Controls.Add(Me.trvMain)
        Me.pnlTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTree.Location = New System.Drawing.Point(0, 0)
        Me.pnlTree.Name = "pnlTree"
        Me.pnlTree.Size = New System.Drawing.Size(243, 691)
        Me.pnlTree.TabIndex = 7
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(174, 833)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(55, 22)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = "Cancel"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(564, 12)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'pnllblInitialize
        '
        Me.pnllblInitialize.BackColor = System.Drawing.Color.Transparent
        Me.pnllblInitialize.Controls.Add(Me.GroupBox2)
        Me.pnllblInitialize.Location = New System.Drawing.Point(601, 29)
        Me.pnllblInitialize.Name = "pnllblInitialize"
        Me.pnllblInitialize.Size = New System.Drawing.Size(353, 123)
        Me.pnllblInitialize.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cmdResetUserSettings)
        Me.GroupBox2.Controls.Add(Me.cmdReloadButtonControll)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(347, 117)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Initialize"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 19)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Reset user-settings:"
        '
        'cmdResetUserSettings
        '
        Me.cmdResetUserSettings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetUserSettings.Location = New System.Drawing.Point(129, 48)
        Me.cmdResetUserSettings.Name = "cmdResetUserSettings"
        Me.cmdResetUserSettings.Size = New System.Drawing.Size(75, 22)
        Me.cmdResetUserSettings.TabIndex = 7
        Me.cmdResetUserSettings.Text = "Reset"
        Me.cmdResetUserSettings.UseVisualStyleBackColor = False
        '
        'cmdReloadButtonControll
        '
        Me.cmdReloadButtonControll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReloadButtonControll.Location = New System.Drawing.Point(129, 21)
        Me.cmdReloadButtonControll.Name = "cmdReloadButtonControll"
        Me.cmdReloadButtonControll.Size = New System.Drawing.Size(75, 22)
        Me.cmdReloadButtonControll.TabIndex = 8
        Me.cmdReloadButtonControll.Text = "Reload "
        Me.cmdReloadButtonControll.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 19)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Reload menu"
        '
        'gbxExternalTools
        '
        Me.gbxExternalTools.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxExternalTools.Controls.Add(Me.cmdOpenExternalTools)
        Me.gbxExternalTools.Controls.Add(Me.lblUnLockAll)
        Me.gbxExternalTools.Location = New System.Drawing.Point(6, 3)
        Me.gbxExternalTools.Name = "gbxExternalTools"
        Me.gbxExternalTools.Size = New System.Drawing.Size(328, 137)
        Me.gbxExternalTools.TabIndex = 11
        Me.gbxExternalTools.TabStop = False
        Me.gbxExternalTools.Text = "My Tools"
        '
        'cmdOpenExternalTools
        '
        Me.cmdOpenExternalTools.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenExternalTools.ForeColor = System.Drawing.Color.Black
        Me.cmdOpenExternalTools.Location = New System.Drawing.Point(9, 66)
        Me.cmdOpenExternalTools.Name = "cmdOpenExternalTools"
        Me.cmdOpenExternalTools.Size = New System.Drawing.Size(75, 22)
        Me.cmdOpenExternalTools.TabIndex = 8
        Me.cmdOpenExternalTools.Text = "Open"
        Me.cmdOpenExternalTools.UseVisualStyleBackColor = False
        '
        'lblUnLockAll
        '
        Me.lblUnLockAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnLockAll.Location = New System.Drawing.Point(6, 16)
        Me.lblUnLockAll.Name = "lblUnLockAll"
        Me.lblUnLockAll.Size = New System.Drawing.Size(316, 47)
        Me.lblUnLockAll.TabIndex = 9
        Me.lblUnLockAll.Text = "You can start applications directly from this software. In addition to this you a" & _
            "re able to customize your right hand mouse-button and your top-menu."
        '
        'pnlExternalTools
        '
        Me.pnlExternalTools.BackColor = System.Drawing.Color.Transparent
        Me.pnlExternalTools.Controls.Add(Me.gbxExternalTools)
        Me.pnlExternalTools.Location = New System.Drawing.Point(249, 12)
        Me.pnlExternalTools.Name = "pnlExternalTools"
        Me.pnlExternalTools.Size = New System.Drawing.Size(337, 143)
        Me.pnlExternalTools.TabIndex = 12
        Me.pnlExternalTools.Visible = False
        '
        'pnlApplication
        '
        Me.pnlApplication.BackColor = System.Drawing.Color.Transparent
        Me.pnlApplication.Controls.Add(Me.gbxApplication)
        Me.pnlApplication.Location = New System.Drawing.Point(249, 161)
        Me.pnlApplication.Name = "pnlApplication"
        Me.pnlApplication.Size = New System.Drawing.Size(337, 248)
        Me.pnlApplication.TabIndex = 13
        Me.pnlApplication.Visible = False
        '
        'gbxApplication
        '
        Me.gbxApplication.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxApplication.Controls.Add(Me.picAppColor)
        Me.gbxApplication.Controls.Add(Me.cmdColor)
        Me.gbxApplication.Controls.Add(Me.lblAppColor)
        Me.gbxApplication.Controls.Add(Me.lblFileNameExample)
        Me.gbxApplication.Controls.Add(Me.cmdLibrary)
        Me.gbxApplication.Controls.Add(Me.lblLibraryDirectories)
        Me.gbxApplication.Controls.Add(Me.cmdFileName)
        Me.gbxApplication.Controls.Add(Me.lblFilenameTemplates)
        Me.gbxApplication.Location = New System.Drawing.Point(6, 3)
        Me.gbxApplication.Name = "gbxApplication"
        Me.gbxApplication.Size = New System.Drawing.Size(328, 242)
        Me.gbxApplication.TabIndex = 11
        Me.gbxApplication.TabStop = False
        Me.gbxApplication.Text = "Application"
        '
        'picAppColor
        '
        Me.picAppColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAppColor.Location = New System.Drawing.Point(111, 146)
        Me.picAppColor.Name = "picAppColor"
        Me.picAppColor.Size = New System.Drawing.Size(59, 44)
        Me.picAppColor.TabIndex = 15
        Me.picAppColor.TabStop = False
        '
        'cmdColor
        '
        Me.cmdColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColor.ForeColor = System.Drawing.Color.Black
        Me.cmdColor.Location = New System.Drawing.Point(9, 158)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.Size = New System.Drawing.Size(75, 22)
        Me.cmdColor.TabIndex = 14
        Me.cmdColor.Text = "Change"
        Me.cmdColor.UseVisualStyleBackColor = False
        '
        'lblAppColor
        '
        Me.lblAppColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppColor.Location = New System.Drawing.Point(6, 136)
        Me.lblAppColor.Name = "lblAppColor"
        Me.lblAppColor.Size = New System.Drawing.Size(117, 19)
        Me.lblAppColor.TabIndex = 13
        Me.lblAppColor.Text = "Application-Color:"
        '
        'lblFileNameExample
        '
        Me.lblFileNameExample.AutoSize = True
        Me.lblFileNameExample.Location = New System.Drawing.Point(108, 76)
        Me.lblFileNameExample.Name = "lblFileNameExample"
        Me.lblFileNameExample.Size = New System.Drawing.Size(47, 13)
        Me.lblFileNameExample.TabIndex = 12
        Me.lblFileNameExample.Text = "Example"
        '
        'cmdLibrary
        '
        Me.cmdLibrary.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLibrary.ForeColor = System.Drawing.Color.Black
        Me.cmdLibrary.Location = New System.Drawing.Point(9, 42)
        Me.cmdLibrary.Name = "cmdLibrary"
        Me.cmdLibrary.Size = New System.Drawing.Size(75, 22)
        Me.cmdLibrary.TabIndex = 11
        Me.cmdLibrary.Text = "Change"
        Me.cmdLibrary.UseVisualStyleBackColor = False
        '
        'lblLibraryDirectories
        '
        Me.lblLibraryDirectories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLibraryDirectories.Location = New System.Drawing.Point(6, 20)
        Me.lblLibraryDirectories.Name = "lblLibraryDirectories"
        Me.lblLibraryDirectories.Size = New System.Drawing.Size(117, 19)
        Me.lblLibraryDirectories.TabIndex = 10
        Me.lblLibraryDirectories.Text = "Library-Directories:"
        '
        'cmdFileName
        '
        Me.cmdFileName.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileName.ForeColor = System.Drawing.Color.Black
        Me.cmdFileName.Location = New System.Drawing.Point(9, 98)
        Me.cmdFileName.Name = "cmdFileName"
        Me.cmdFileName.Size = New System.Drawing.Size(75, 22)
        Me.cmdFileName.TabIndex = 8
        Me.cmdFileName.Text = "Change"
        Me.cmdFileName.UseVisualStyleBackColor = False
        '
        'lblFilenameTemplates
        '
        Me.lblFilenameTemplates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilenameTemplates.Location = New System.Drawing.Point(6, 76)
        Me.lblFilenameTemplates.Name = "lblFilenameTemplates"
        Me.lblFilenameTemplates.Size = New System.Drawing.Size(117, 19)
        Me.lblFilenameTemplates.TabIndex = 9
        Me.lblFilenameTemplates.Text = "Filename template:"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdHelp)
        Me.pnlBottom.Controls.Add(Me.cmdOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 691)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(732, 47)
        Me.pnlBottom.TabIndex = 14
        '
        'FormDataOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(732, 738)
        Me.Controls.Add(Me.pnlApplication)
        Me.Controls.Add(Me.pnlExternalTools)
        Me.Controls.Add(Me.pnllblInitialize)
        Me.Controls.Add(Me.pnlTree)
        Me.Controls.Add(Me.pnlBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "FormDataOptions"
        Me.Text = "Settings"
        Me.pnlTree.ResumeLayout(False)
        Me.pnllblInitialize.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gbxExternalTools.ResumeLayout(False)
        Me.pnlExternalTools.ResumeLayout(False)
        Me.pnlApplication.ResumeLayout(False)
        Me.gbxApplication.ResumeLayout(False)
        Me.gbxApplication.PerformLayout()
        CType(Me.picAppColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlTree As System.Windows.Forms.Panel
    Friend WithEvents pnllblInitialize As System.Windows.Forms.Panel
    Friend WithEvents cmdResetUserSettings As System.Windows.Forms.Button
    Friend WithEvents cmdReloadButtonControll As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ColorDialogDgvDefaultColor As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents gbxExternalTools As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOpenExternalTools As System.Windows.Forms.Button
    Friend WithEvents lblUnLockAll As System.Windows.Forms.Label
    Friend WithEvents pnlExternalTools As System.Windows.Forms.Panel
    Friend WithEvents pnlApplication As System.Windows.Forms.Panel
    Friend WithEvents gbxApplication As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFileName As System.Windows.Forms.Button
    Friend WithEvents lblFilenameTemplates As System.Windows.Forms.Label
    Friend WithEvents cmdLibrary As System.Windows.Forms.Button
    Friend WithEvents lblLibraryDirectories As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblFileNameExample As System.Windows.Forms.Label
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents lblAppColor As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents picAppColor As System.Windows.Forms.PictureBox
End Class
