<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOption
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

    'Hinweis: Die folgende Prozedur wird vom Windows Form-Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOption))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tapDatabase = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdDeleteDB = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstDatabase = New System.Windows.Forms.ListBox()
        Me.cmdCreateNewDB = New System.Windows.Forms.Button()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tapGeneral = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdResetUserSettings = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tapDatabase.SuspendLayout()
        Me.tapGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tapDatabase)
        Me.TabControl1.Controls.Add(Me.tapGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(4, 31)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(556, 325)
        Me.TabControl1.TabIndex = 0
        '
        'tapDatabase
        '
        Me.tapDatabase.Controls.Add(Me.Label7)
        Me.tapDatabase.Controls.Add(Me.Label6)
        Me.tapDatabase.Controls.Add(Me.Label5)
        Me.tapDatabase.Controls.Add(Me.Label4)
        Me.tapDatabase.Controls.Add(Me.Label3)
        Me.tapDatabase.Controls.Add(Me.cmdDeleteDB)
        Me.tapDatabase.Controls.Add(Me.Label2)
        Me.tapDatabase.Controls.Add(Me.lstDatabase)
        Me.tapDatabase.Controls.Add(Me.cmdCreateNewDB)
        Me.tapDatabase.Controls.Add(Me.txtDatabaseName)
        Me.tapDatabase.Controls.Add(Me.Label1)
        Me.tapDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tapDatabase.Name = "tapDatabase"
        Me.tapDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tapDatabase.Size = New System.Drawing.Size(548, 299)
        Me.tapDatabase.TabIndex = 1
        Me.tapDatabase.Text = "Database Properties"
        Me.tapDatabase.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(297, 241)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(273, 22)
        Me.Label7.TabIndex = 10
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(297, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(273, 22)
        Me.Label6.TabIndex = 9
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(297, 178)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(273, 22)
        Me.Label5.TabIndex = 8
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(297, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 22)
        Me.Label4.TabIndex = 7
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(297, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(273, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDeleteDB
        '
        Me.HelpProvider1.SetHelpKeyword(Me.cmdDeleteDB, "Page Delete Database")
        Me.HelpProvider1.SetHelpNavigator(Me.cmdDeleteDB, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.cmdDeleteDB.Location = New System.Drawing.Point(398, 58)
        Me.cmdDeleteDB.Name = "cmdDeleteDB"
        Me.HelpProvider1.SetShowHelp(Me.cmdDeleteDB, True)
        Me.cmdDeleteDB.Size = New System.Drawing.Size(141, 25)
        Me.cmdDeleteDB.TabIndex = 5
        Me.cmdDeleteDB.Text = "Delete Selected Database"
        Me.cmdDeleteDB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Choose Database :"
        '
        'lstDatabase
        '
        Me.lstDatabase.FormattingEnabled = True
        Me.lstDatabase.Location = New System.Drawing.Point(14, 86)
        Me.lstDatabase.Name = "lstDatabase"
        Me.lstDatabase.Size = New System.Drawing.Size(252, 199)
        Me.lstDatabase.TabIndex = 3
        '
        'cmdCreateNewDB
        '
        Me.HelpProvider1.SetHelpKeyword(Me.cmdCreateNewDB, "Page Create New Database")
        Me.HelpProvider1.SetHelpNavigator(Me.cmdCreateNewDB, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.cmdCreateNewDB.Location = New System.Drawing.Point(398, 20)
        Me.cmdCreateNewDB.Name = "cmdCreateNewDB"
        Me.HelpProvider1.SetShowHelp(Me.cmdCreateNewDB, True)
        Me.cmdCreateNewDB.Size = New System.Drawing.Size(141, 25)
        Me.cmdCreateNewDB.TabIndex = 2
        Me.cmdCreateNewDB.Text = "Create New Database"
        Me.cmdCreateNewDB.UseVisualStyleBackColor = True
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Location = New System.Drawing.Point(143, 23)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(226, 20)
        Me.txtDatabaseName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Your Database Name :"
        '
        'tapGeneral
        '
        Me.tapGeneral.Controls.Add(Me.Label11)
        Me.tapGeneral.Controls.Add(Me.cmdResetUserSettings)
        Me.tapGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tapGeneral.Name = "tapGeneral"
        Me.tapGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tapGeneral.Size = New System.Drawing.Size(548, 299)
        Me.tapGeneral.TabIndex = 0
        Me.tapGeneral.Text = "General Properties"
        Me.tapGeneral.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 19)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Reset user-settings:"
        '
        'cmdResetUserSettings
        '
        Me.cmdResetUserSettings.Location = New System.Drawing.Point(127, 11)
        Me.cmdResetUserSettings.Name = "cmdResetUserSettings"
        Me.cmdResetUserSettings.Size = New System.Drawing.Size(75, 22)
        Me.cmdResetUserSettings.TabIndex = 11
        Me.cmdResetUserSettings.Text = "Reset all"
        Me.cmdResetUserSettings.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(4, 363)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(97, 28)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Project HTML Help\CADSTAR MRPLINK 10 Help.chm"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(127, 363)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(97, 28)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Location = New System.Drawing.Point(249, 363)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(97, 28)
        Me.cmdHelp.TabIndex = 3
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'FormOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 403)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(580, 437)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 437)
        Me.Name = "FormOption"
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.tapDatabase.ResumeLayout(False)
        Me.tapDatabase.PerformLayout()
        Me.tapGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tapGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tapDatabase As System.Windows.Forms.TabPage
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCreateNewDB As System.Windows.Forms.Button
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstDatabase As System.Windows.Forms.ListBox
    Friend WithEvents cmdDeleteDB As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdResetUserSettings As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button

End Class
