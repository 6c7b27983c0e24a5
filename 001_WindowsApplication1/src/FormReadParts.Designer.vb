<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReadParts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.trvLibTree = New System.Windows.Forms.TreeView
        Me.cmsLibTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportPicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportPicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsLibTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvLibTree
        '
        Me.trvLibTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvLibTree.Location = New System.Drawing.Point(0, 0)
        Me.trvLibTree.Size = New System.Drawing.Size(600, 450)
        Me.trvLibTree.TabIndex = 0
        Me.trvLibTree.Name = "trvLibTree"
        Me.trvLibTree.ContextMenuStrip = Me.cmsLibTree
        '
        'cmsLibTree
        '
        Me.cmsLibTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.RemoveToolStripMenuItem, Me.ImportPicsToolStripMenuItem, Me.ExportPicsToolStripMenuItem})
        Me.cmsLibTree.Name = "cmsLibTree"
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Text = "Import libraries"
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Text = "Export library"
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Text = "Remove library"
        Me.ImportPicsToolStripMenuItem.Name = "ImportPicsToolStripMenuItem"
        Me.ImportPicsToolStripMenuItem.Text = "Import symbols and components"
        Me.ExportPicsToolStripMenuItem.Name = "ExportPicsToolStripMenuItem"
        Me.ExportPicsToolStripMenuItem.Text = "Export symbols and components"
        '
        'FormReadParts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 450)
        Me.Controls.Add(Me.trvLibTree)
        Me.Name = "FormReadParts"
        Me.Text = "Parts"
        Me.cmsLibTree.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvLibTree As System.Windows.Forms.TreeView
    Friend WithEvents cmsLibTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportPicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
