<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataImageViewer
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
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.lbxFiles = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'picImage
        '
        Me.picImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImage.Location = New System.Drawing.Point(200, 0)
        Me.picImage.Size = New System.Drawing.Size(600, 500)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 1
        Me.picImage.TabStop = False
        Me.picImage.Name = "picImage"
        '
        'lbxFiles
        '
        Me.lbxFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbxFiles.Location = New System.Drawing.Point(0, 0)
        Me.lbxFiles.Size = New System.Drawing.Size(200, 500)
        Me.lbxFiles.TabIndex = 0
        Me.lbxFiles.Name = "lbxFiles"
        '
        'FormDataImageViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.lbxFiles)
        Me.Controls.Add(Me.picImage)
        Me.Name = "FormDataImageViewer"
        Me.Text = "Image-Viewer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents lbxFiles As System.Windows.Forms.ListBox
End Class
