<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConnect_to_Server
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConnect_to_Server))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboDatabaseSystem = New System.Windows.Forms.ComboBox()
        Me.cboServerName = New System.Windows.Forms.ComboBox()
        Me.cboDatabase = New System.Windows.Forms.ComboBox()
        Me.txtLoginName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp_About = New System.Windows.Forms.Button()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.cmdServerLogon = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkRememberMe = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkSendLogontoCADSTAR = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Database System :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Server Name :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 243)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Database :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(120, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 22)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Login Name :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(120, 186)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 22)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Password :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDatabaseSystem
        '
        Me.cboDatabaseSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatabaseSystem.FormattingEnabled = True
        Me.cboDatabaseSystem.Location = New System.Drawing.Point(171, 108)
        Me.cboDatabaseSystem.Name = "cboDatabaseSystem"
        Me.cboDatabaseSystem.Size = New System.Drawing.Size(291, 21)
        Me.cboDatabaseSystem.TabIndex = 5
        '
        'cboServerName
        '
        Me.cboServerName.FormattingEnabled = True
        Me.cboServerName.Location = New System.Drawing.Point(171, 135)
        Me.cboServerName.Name = "cboServerName"
        Me.cboServerName.Size = New System.Drawing.Size(291, 21)
        Me.cboServerName.TabIndex = 6
        '
        'cboDatabase
        '
        Me.cboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatabase.FormattingEnabled = True
        Me.cboDatabase.Location = New System.Drawing.Point(171, 245)
        Me.cboDatabase.Name = "cboDatabase"
        Me.cboDatabase.Size = New System.Drawing.Size(291, 21)
        Me.cboDatabase.TabIndex = 7
        '
        'txtLoginName
        '
        Me.txtLoginName.Location = New System.Drawing.Point(252, 162)
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.Size = New System.Drawing.Size(210, 20)
        Me.txtLoginName.TabIndex = 8
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(252, 188)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(210, 20)
        Me.txtPassword.TabIndex = 9
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(12, 294)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(105, 25)
        Me.cmdConnect.TabIndex = 10
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(123, 294)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp_About
        '
        Me.cmdHelp_About.Location = New System.Drawing.Point(234, 294)
        Me.cmdHelp_About.Name = "cmdHelp_About"
        Me.cmdHelp_About.Size = New System.Drawing.Size(105, 25)
        Me.cmdHelp_About.TabIndex = 12
        Me.cmdHelp_About.Text = "Help"
        Me.cmdHelp_About.UseVisualStyleBackColor = True
        '
        'cmdOptions
        '
        Me.cmdOptions.Location = New System.Drawing.Point(347, 294)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(105, 25)
        Me.cmdOptions.TabIndex = 13
        Me.cmdOptions.Text = "Options >>"
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'cmdServerLogon
        '
        Me.cmdServerLogon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmdServerLogon.Location = New System.Drawing.Point(357, 214)
        Me.cmdServerLogon.Name = "cmdServerLogon"
        Me.cmdServerLogon.Size = New System.Drawing.Size(105, 25)
        Me.cmdServerLogon.TabIndex = 14
        Me.cmdServerLogon.Text = "Server Log-on"
        Me.cmdServerLogon.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(194, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem1.Text = "Contents and Index..."
        '
        'chkRememberMe
        '
        Me.chkRememberMe.AutoSize = True
        Me.chkRememberMe.Location = New System.Drawing.Point(12, 272)
        Me.chkRememberMe.Name = "chkRememberMe"
        Me.chkRememberMe.Size = New System.Drawing.Size(98, 17)
        Me.chkRememberMe.TabIndex = 17
        Me.chkRememberMe.Text = "Remember Me "
        Me.chkRememberMe.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Location = New System.Drawing.Point(-4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(478, 93)
        Me.Panel2.TabIndex = 18
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Location = New System.Drawing.Point(132, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(228, 79)
        Me.Panel1.TabIndex = 16
        '
        'chkSendLogontoCADSTAR
        '
        Me.chkSendLogontoCADSTAR.AutoSize = True
        Me.chkSendLogontoCADSTAR.Location = New System.Drawing.Point(123, 271)
        Me.chkSendLogontoCADSTAR.Name = "chkSendLogontoCADSTAR"
        Me.chkSendLogontoCADSTAR.Size = New System.Drawing.Size(150, 17)
        Me.chkSendLogontoCADSTAR.TabIndex = 20
        Me.chkSendLogontoCADSTAR.Text = "Send Logon to CADSTAR"
        Me.chkSendLogontoCADSTAR.UseVisualStyleBackColor = True
        '
        'FormConnect_to_Server
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(470, 326)
        Me.Controls.Add(Me.cmdServerLogon)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.chkRememberMe)
        Me.Controls.Add(Me.txtLoginName)
        Me.Controls.Add(Me.chkSendLogontoCADSTAR)
        Me.Controls.Add(Me.cmdOptions)
        Me.Controls.Add(Me.cmdHelp_About)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.cboDatabase)
        Me.Controls.Add(Me.cboServerName)
        Me.Controls.Add(Me.cboDatabaseSystem)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(476, 383)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(476, 358)
        Me.Name = "FormConnect_to_Server"
        Me.ShowIcon = False
        Me.Text = "Connect to Server"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDatabaseSystem As System.Windows.Forms.ComboBox
    Friend WithEvents cboServerName As System.Windows.Forms.ComboBox
    Friend WithEvents cboDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp_About As System.Windows.Forms.Button
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents cmdServerLogon As System.Windows.Forms.Button
    Friend WithEvents chkRememberMe As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkSendLogontoCADSTAR As System.Windows.Forms.CheckBox
End Class
