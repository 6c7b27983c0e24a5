<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetImageSymbole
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
        Me.cmdGetImageSymbole_SCM = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdGetImageSymbole_PCB = New System.Windows.Forms.Button
        Me.cmdGetImageSymbole_DOC = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdGetImageSymbole_SCM
        '
        Me.cmdGetImageSymbole_SCM.Location = New System.Drawing.Point(12, 21)
        Me.cmdGetImageSymbole_SCM.Name = "cmdGetImageSymbole_SCM"
        Me.cmdGetImageSymbole_SCM.Size = New System.Drawing.Size(137, 34)
        Me.cmdGetImageSymbole_SCM.TabIndex = 0
        Me.cmdGetImageSymbole_SCM.Text = "GetImageSymbole SCM"
        Me.cmdGetImageSymbole_SCM.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(28, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(358, 34)
        Me.Label1.TabIndex = 1
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(204, 29)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(182, 20)
        Me.TextBox1.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(459, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 59)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(616, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(204, 122)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Label2"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(459, 99)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(80, 53)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'cmdGetImageSymbole_PCB
        '
        Me.cmdGetImageSymbole_PCB.Location = New System.Drawing.Point(12, 118)
        Me.cmdGetImageSymbole_PCB.Name = "cmdGetImageSymbole_PCB"
        Me.cmdGetImageSymbole_PCB.Size = New System.Drawing.Size(137, 34)
        Me.cmdGetImageSymbole_PCB.TabIndex = 6
        Me.cmdGetImageSymbole_PCB.Text = "GetImageSymbole PCB"
        Me.cmdGetImageSymbole_PCB.UseVisualStyleBackColor = True
        '
        'cmdGetImageSymbole_DOC
        '
        Me.cmdGetImageSymbole_DOC.Location = New System.Drawing.Point(12, 214)
        Me.cmdGetImageSymbole_DOC.Name = "cmdGetImageSymbole_DOC"
        Me.cmdGetImageSymbole_DOC.Size = New System.Drawing.Size(137, 34)
        Me.cmdGetImageSymbole_DOC.TabIndex = 7
        Me.cmdGetImageSymbole_DOC.Text = "GetImageSymbole DOC"
        Me.cmdGetImageSymbole_DOC.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(459, 183)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(79, 74)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'FormGetImageSymbole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 287)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.cmdGetImageSymbole_DOC)
        Me.Controls.Add(Me.cmdGetImageSymbole_PCB)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdGetImageSymbole_SCM)
        Me.Name = "FormGetImageSymbole"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGetImageSymbole_SCM As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdGetImageSymbole_PCB As System.Windows.Forms.Button
    Friend WithEvents cmdGetImageSymbole_DOC As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
End Class
