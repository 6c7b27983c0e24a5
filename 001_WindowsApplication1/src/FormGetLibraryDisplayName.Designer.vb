<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetLibraryDisplayName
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdGetLibraryDisplayName = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdGetLibraryDisplayName
        '
        Me.cmdGetLibraryDisplayName.Location = New System.Drawing.Point(12, 12)
        Me.cmdGetLibraryDisplayName.Name = "cmdGetLibraryDisplayName"
        Me.cmdGetLibraryDisplayName.Size = New System.Drawing.Size(200, 36)
        Me.cmdGetLibraryDisplayName.TabIndex = 0
        Me.cmdGetLibraryDisplayName.Text = "GetLibraryDisplayName"
        Me.cmdGetLibraryDisplayName.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(239, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(248, 20)
        Me.TextBox1.TabIndex = 1
        '
        'FormGetLibraryDisplayName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 69)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdGetLibraryDisplayName)
        Me.Name = "FormGetLibraryDisplayName"
        Me.Text = "FormGetLibraryDisplayName"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGetLibraryDisplayName As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
