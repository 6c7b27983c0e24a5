<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_UserGroup_Administration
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_UserGroup_Administration))
        Me.dgvUser = New System.Windows.Forms.DataGridView
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.dgvMyGroups = New System.Windows.Forms.DataGridView
        Me.dgvAllGroups = New System.Windows.Forms.DataGridView
        Me.dgvAllRepresentatives = New System.Windows.Forms.DataGridView
        Me.dgvMyRepresentatives = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdDeleteUser = New System.Windows.Forms.Button
        Me.cmsDgvUser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdRemoveRepresentative = New System.Windows.Forms.Button
        Me.cmdRemoveGroup = New System.Windows.Forms.Button
        Me.cmdAddRepresentative = New System.Windows.Forms.Button
        Me.cmdAddGroup = New System.Windows.Forms.Button
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMyGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAllGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAllRepresentatives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMyRepresentatives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDgvUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvUser
        '
        Me.dgvUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUser.Location = New System.Drawing.Point(17, 38)
        Me.dgvUser.Name = "dgvUser"
        Me.dgvUser.Size = New System.Drawing.Size(156, 446)
        Me.dgvUser.TabIndex = 0
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(17, 555)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(156, 44)
        Me.cmdRefresh.TabIndex = 1
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(389, 574)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(156, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'dgvMyGroups
        '
        Me.dgvMyGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMyGroups.Location = New System.Drawing.Point(389, 38)
        Me.dgvMyGroups.Name = "dgvMyGroups"
        Me.dgvMyGroups.Size = New System.Drawing.Size(156, 196)
        Me.dgvMyGroups.TabIndex = 3
        '
        'dgvAllGroups
        '
        Me.dgvAllGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAllGroups.Location = New System.Drawing.Point(195, 38)
        Me.dgvAllGroups.Name = "dgvAllGroups"
        Me.dgvAllGroups.Size = New System.Drawing.Size(156, 196)
        Me.dgvAllGroups.TabIndex = 4
        '
        'dgvAllRepresentatives
        '
        Me.dgvAllRepresentatives.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAllRepresentatives.Location = New System.Drawing.Point(195, 288)
        Me.dgvAllRepresentatives.Name = "dgvAllRepresentatives"
        Me.dgvAllRepresentatives.Size = New System.Drawing.Size(156, 196)
        Me.dgvAllRepresentatives.TabIndex = 6
        '
        'dgvMyRepresentatives
        '
        Me.dgvMyRepresentatives.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMyRepresentatives.Location = New System.Drawing.Point(389, 288)
        Me.dgvMyRepresentatives.Name = "dgvMyRepresentatives"
        Me.dgvMyRepresentatives.Size = New System.Drawing.Size(156, 196)
        Me.dgvMyRepresentatives.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(386, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "My Groups"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(386, 272)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "My Representativs"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "User"
        '
        'cmdDeleteUser
        '
        Me.cmdDeleteUser.Location = New System.Drawing.Point(17, 514)
        Me.cmdDeleteUser.Name = "cmdDeleteUser"
        Me.cmdDeleteUser.Size = New System.Drawing.Size(156, 24)
        Me.cmdDeleteUser.TabIndex = 14
        Me.cmdDeleteUser.Text = "Delete User"
        Me.cmdDeleteUser.UseVisualStyleBackColor = True
        '
        'cmsDgvUser
        '
        Me.cmsDgvUser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.cmsDgvUser.Name = "cmsDgvUser"
        Me.cmsDgvUser.Size = New System.Drawing.Size(117, 26)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'cmdRemoveRepresentative
        '
        Me.cmdRemoveRepresentative.BackgroundImage = My.Resources.Resources.pfeile_links_small
        Me.cmdRemoveRepresentative.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRemoveRepresentative.Location = New System.Drawing.Point(357, 385)
        Me.cmdRemoveRepresentative.Name = "cmdRemoveRepresentative"
        Me.cmdRemoveRepresentative.Size = New System.Drawing.Size(26, 25)
        Me.cmdRemoveRepresentative.TabIndex = 13
        Me.cmdRemoveRepresentative.UseVisualStyleBackColor = True
        '
        'cmdRemoveGroup
        '
        Me.cmdRemoveGroup.BackgroundImage = My.Resources.Resources.pfeile_links_small
        Me.cmdRemoveGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRemoveGroup.Location = New System.Drawing.Point(357, 134)
        Me.cmdRemoveGroup.Name = "cmdRemoveGroup"
        Me.cmdRemoveGroup.Size = New System.Drawing.Size(26, 25)
        Me.cmdRemoveGroup.TabIndex = 12
        Me.cmdRemoveGroup.UseVisualStyleBackColor = True
        '
        'cmdAddRepresentative
        '
        Me.cmdAddRepresentative.BackgroundImage = My.Resources.Resources.pfeile_rechts_small
        Me.cmdAddRepresentative.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdAddRepresentative.Location = New System.Drawing.Point(357, 354)
        Me.cmdAddRepresentative.Name = "cmdAddRepresentative"
        Me.cmdAddRepresentative.Size = New System.Drawing.Size(26, 25)
        Me.cmdAddRepresentative.TabIndex = 8
        Me.cmdAddRepresentative.UseVisualStyleBackColor = True
        '
        'cmdAddGroup
        '
        Me.cmdAddGroup.BackgroundImage = My.Resources.Resources.pfeile_rechts_small
        Me.cmdAddGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdAddGroup.Location = New System.Drawing.Point(357, 103)
        Me.cmdAddGroup.Name = "cmdAddGroup"
        Me.cmdAddGroup.Size = New System.Drawing.Size(26, 25)
        Me.cmdAddGroup.TabIndex = 7
        Me.cmdAddGroup.UseVisualStyleBackColor = True
        '
        'Form_UserGroup_Administration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 614)
        Me.Controls.Add(Me.cmdDeleteUser)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dgvAllRepresentatives)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdRemoveRepresentative)
        Me.Controls.Add(Me.dgvAllGroups)
        Me.Controls.Add(Me.cmdRemoveGroup)
        Me.Controls.Add(Me.cmdAddRepresentative)
        Me.Controls.Add(Me.dgvMyRepresentatives)
        Me.Controls.Add(Me.cmdAddGroup)
        Me.Controls.Add(Me.dgvMyGroups)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.dgvUser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_UserGroup_Administration"
        Me.Text = "Form_UserGroup_Administration"
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMyGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAllGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAllRepresentatives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMyRepresentatives, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDgvUser.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvUser As System.Windows.Forms.DataGridView
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dgvMyGroups As System.Windows.Forms.DataGridView
    Friend WithEvents dgvAllGroups As System.Windows.Forms.DataGridView
    Friend WithEvents dgvAllRepresentatives As System.Windows.Forms.DataGridView
    Friend WithEvents dgvMyRepresentatives As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAddGroup As System.Windows.Forms.Button
    Friend WithEvents cmdAddRepresentative As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveGroup As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveRepresentative As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteUser As System.Windows.Forms.Button
    Friend WithEvents cmsDgvUser As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
