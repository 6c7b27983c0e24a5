<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetLibraryPath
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
        Me.cmdGetLibraryPath = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdGetLibraryPath
        '
        Me.cmdGetLibraryPath.Location = New System.Drawing.Point(13, 32)
        Me.cmdGetLibraryPath.Name = "cmdGetLibraryPath"
        Me.cmdGetLibraryPath.Size = New System.Drawing.Size(184, 31)
        Me.cmdGetLibraryPath.TabIndex = 0
        Me.cmdGetLibraryPath.Text = "GetLibraryPath"
        Me.cmdGetLibraryPath.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(212, 38)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(412, 20)
        Me.TextBox1.TabIndex = 1
        '
        'FormGetLibraryPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 102)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdGetLibraryPath)
        Me.Name = "FormGetLibraryPath"
        Me.Text = "FormGetLibraryPath"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGetLibraryPath As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
