<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFavorites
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
        Me.lbxFavorites = New System.Windows.Forms.ListBox
        Me.tspFavorites = New System.Windows.Forms.ToolStrip
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton
        Me.tsbRemove = New System.Windows.Forms.ToolStripButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'lbxFavorites
        '
        Me.lbxFavorites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbxFavorites.Location = New System.Drawing.Point(0, 0)
        Me.lbxFavorites.Size = New System.Drawing.Size(200, 127)
        Me.lbxFavorites.TabIndex = 0
        Me.lbxFavorites.Name = "lbxFavorites"
        '
        'tspFavorites
        '
        Me.tspFavorites.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbRemove})
        Me.tspFavorites.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tspFavorites.Location = New System.Drawing.Point(0, 127)
        Me.tspFavorites.Size = New System.Drawing.Size(200, 23)
        Me.tspFavorites.TabIndex = 1
        Me.tspFavorites.Name = "tspFavorites"
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbAdd.Text = "Add..."
        Me.tsbAdd.Name = "tsbAdd"
        '
        'tsbRemove
        '
        Me.tsbRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbRemove.Text = "Remove"
        Me.tsbRemove.Name = "tsbRemove"
        '
        'OpenFileDialog1
        '
        '
        'FormFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 150)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.Add(Me.tspFavorites)
        Me.Controls.Add(Me.lbxFavorites)
        Me.Name = "FormFavorites"
        Me.Text = "Favorites"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbxFavorites As System.Windows.Forms.ListBox
    Friend WithEvents tspFavorites As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
