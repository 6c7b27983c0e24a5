<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormOrganizeFavorites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOrganizeFavorites))
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdCreateFolder = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.trvFilesAndFolders = New System.Windows.Forms.TreeView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(15, 74)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 25)
        Me.cmdDelete.TabIndex = 0
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdCreateFolder
        '
        Me.cmdCreateFolder.Location = New System.Drawing.Point(15, 105)
        Me.cmdCreateFolder.Name = "cmdCreateFolder"
        Me.cmdCreateFolder.Size = New System.Drawing.Size(90, 25)
        Me.cmdCreateFolder.TabIndex = 1
        Me.cmdCreateFolder.Text = "Create Folder"
        Me.cmdCreateFolder.UseVisualStyleBackColor = True
        Me.cmdCreateFolder.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 53)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "To create a new folder, click on the Create Folder button. To delete an item, sel" & _
            "ect the item and click Delete."
        Me.Label1.Visible = False
        '
        'trvFilesAndFolders
        '
        Me.trvFilesAndFolders.Location = New System.Drawing.Point(238, 18)
        Me.trvFilesAndFolders.Name = "trvFilesAndFolders"
        Me.trvFilesAndFolders.Size = New System.Drawing.Size(199, 221)
        Me.trvFilesAndFolders.TabIndex = 3
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(347, 245)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 25)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 53)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "To delete an item, select the item and click Delete."
        '
        'FormOrganizeFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 282)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.trvFilesAndFolders)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCreateFolder)
        Me.Controls.Add(Me.cmdDelete)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOrganizeFavorites"
        Me.Text = "Organize Favorites"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdCreateFolder As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trvFilesAndFolders As System.Windows.Forms.TreeView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
