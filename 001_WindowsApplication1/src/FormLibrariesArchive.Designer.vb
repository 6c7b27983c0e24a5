<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLibrariesArchive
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
        Me.cmdArchivePCBSymbol = New System.Windows.Forms.Button
        Me.cmdArchiveSCMSymbol = New System.Windows.Forms.Button
        Me.txtPCBRefName = New System.Windows.Forms.TextBox
        Me.txtPCBAltName = New System.Windows.Forms.TextBox
        Me.txtSCMRefName = New System.Windows.Forms.TextBox
        Me.txtSCMAltName = New System.Windows.Forms.TextBox
        Me.lblPCBRefName = New System.Windows.Forms.Label
        Me.lblPCBAltName = New System.Windows.Forms.Label
        Me.lblSCMRefName = New System.Windows.Forms.Label
        Me.lblSCMAltName = New System.Windows.Forms.Label
        Me.lblDOCAltName = New System.Windows.Forms.Label
        Me.lblDOCRefName = New System.Windows.Forms.Label
        Me.txtDOCAltName = New System.Windows.Forms.TextBox
        Me.txtDOCRefName = New System.Windows.Forms.TextBox
        Me.cmdArchiveDOCSymbol = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblPCBSymbol = New System.Windows.Forms.Label
        Me.lblSCMSymbol = New System.Windows.Forms.Label
        Me.lblDOCSymbol = New System.Windows.Forms.Label
        Me.cmdClearAllTextBox = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdArchivePCBSymbol
        '
        Me.cmdArchivePCBSymbol.Location = New System.Drawing.Point(12, 61)
        Me.cmdArchivePCBSymbol.Name = "cmdArchivePCBSymbol"
        Me.cmdArchivePCBSymbol.Size = New System.Drawing.Size(110, 39)
        Me.cmdArchivePCBSymbol.TabIndex = 0
        Me.cmdArchivePCBSymbol.Text = "Archive PCB Symbol"
        Me.cmdArchivePCBSymbol.UseVisualStyleBackColor = True
        '
        'cmdArchiveSCMSymbol
        '
        Me.cmdArchiveSCMSymbol.Location = New System.Drawing.Point(12, 161)
        Me.cmdArchiveSCMSymbol.Name = "cmdArchiveSCMSymbol"
        Me.cmdArchiveSCMSymbol.Size = New System.Drawing.Size(110, 39)
        Me.cmdArchiveSCMSymbol.TabIndex = 1
        Me.cmdArchiveSCMSymbol.Text = "Archive SCM Symbol"
        Me.cmdArchiveSCMSymbol.UseVisualStyleBackColor = True
        '
        'txtPCBRefName
        '
        Me.txtPCBRefName.Location = New System.Drawing.Point(221, 61)
        Me.txtPCBRefName.Name = "txtPCBRefName"
        Me.txtPCBRefName.Size = New System.Drawing.Size(130, 20)
        Me.txtPCBRefName.TabIndex = 4
        '
        'txtPCBAltName
        '
        Me.txtPCBAltName.Location = New System.Drawing.Point(221, 87)
        Me.txtPCBAltName.Name = "txtPCBAltName"
        Me.txtPCBAltName.Size = New System.Drawing.Size(130, 20)
        Me.txtPCBAltName.TabIndex = 5
        '
        'txtSCMRefName
        '
        Me.txtSCMRefName.Location = New System.Drawing.Point(221, 161)
        Me.txtSCMRefName.Name = "txtSCMRefName"
        Me.txtSCMRefName.Size = New System.Drawing.Size(130, 20)
        Me.txtSCMRefName.TabIndex = 6
        '
        'txtSCMAltName
        '
        Me.txtSCMAltName.Location = New System.Drawing.Point(221, 187)
        Me.txtSCMAltName.Name = "txtSCMAltName"
        Me.txtSCMAltName.Size = New System.Drawing.Size(130, 20)
        Me.txtSCMAltName.TabIndex = 7
        '
        'lblPCBRefName
        '
        Me.lblPCBRefName.AutoSize = True
        Me.lblPCBRefName.Location = New System.Drawing.Point(142, 64)
        Me.lblPCBRefName.Name = "lblPCBRefName"
        Me.lblPCBRefName.Size = New System.Drawing.Size(61, 13)
        Me.lblPCBRefName.TabIndex = 8
        Me.lblPCBRefName.Text = "Ref Name :"
        '
        'lblPCBAltName
        '
        Me.lblPCBAltName.AutoSize = True
        Me.lblPCBAltName.Location = New System.Drawing.Point(142, 90)
        Me.lblPCBAltName.Name = "lblPCBAltName"
        Me.lblPCBAltName.Size = New System.Drawing.Size(56, 13)
        Me.lblPCBAltName.TabIndex = 9
        Me.lblPCBAltName.Text = "Alt Name :"
        '
        'lblSCMRefName
        '
        Me.lblSCMRefName.AutoSize = True
        Me.lblSCMRefName.Location = New System.Drawing.Point(142, 164)
        Me.lblSCMRefName.Name = "lblSCMRefName"
        Me.lblSCMRefName.Size = New System.Drawing.Size(61, 13)
        Me.lblSCMRefName.TabIndex = 10
        Me.lblSCMRefName.Text = "Ref Name :"
        '
        'lblSCMAltName
        '
        Me.lblSCMAltName.AutoSize = True
        Me.lblSCMAltName.Location = New System.Drawing.Point(142, 190)
        Me.lblSCMAltName.Name = "lblSCMAltName"
        Me.lblSCMAltName.Size = New System.Drawing.Size(56, 13)
        Me.lblSCMAltName.TabIndex = 11
        Me.lblSCMAltName.Text = "Alt Name :"
        '
        'lblDOCAltName
        '
        Me.lblDOCAltName.AutoSize = True
        Me.lblDOCAltName.Location = New System.Drawing.Point(142, 292)
        Me.lblDOCAltName.Name = "lblDOCAltName"
        Me.lblDOCAltName.Size = New System.Drawing.Size(56, 13)
        Me.lblDOCAltName.TabIndex = 16
        Me.lblDOCAltName.Text = "Alt Name :"
        '
        'lblDOCRefName
        '
        Me.lblDOCRefName.AutoSize = True
        Me.lblDOCRefName.Location = New System.Drawing.Point(142, 266)
        Me.lblDOCRefName.Name = "lblDOCRefName"
        Me.lblDOCRefName.Size = New System.Drawing.Size(61, 13)
        Me.lblDOCRefName.TabIndex = 15
        Me.lblDOCRefName.Text = "Ref Name :"
        '
        'txtDOCAltName
        '
        Me.txtDOCAltName.Location = New System.Drawing.Point(221, 289)
        Me.txtDOCAltName.Name = "txtDOCAltName"
        Me.txtDOCAltName.Size = New System.Drawing.Size(130, 20)
        Me.txtDOCAltName.TabIndex = 14
        '
        'txtDOCRefName
        '
        Me.txtDOCRefName.Location = New System.Drawing.Point(221, 263)
        Me.txtDOCRefName.Name = "txtDOCRefName"
        Me.txtDOCRefName.Size = New System.Drawing.Size(130, 20)
        Me.txtDOCRefName.TabIndex = 13
        '
        'cmdArchiveDOCSymbol
        '
        Me.cmdArchiveDOCSymbol.Location = New System.Drawing.Point(12, 263)
        Me.cmdArchiveDOCSymbol.Name = "cmdArchiveDOCSymbol"
        Me.cmdArchiveDOCSymbol.Size = New System.Drawing.Size(110, 39)
        Me.cmdArchiveDOCSymbol.TabIndex = 12
        Me.cmdArchiveDOCSymbol.Text = "Archive DOC Symbol"
        Me.cmdArchiveDOCSymbol.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(369, 238)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(105, 90)
        Me.PictureBox3.TabIndex = 19
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(369, 142)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(105, 90)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(369, 46)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(105, 90)
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'lblPCBSymbol
        '
        Me.lblPCBSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCBSymbol.Location = New System.Drawing.Point(496, 82)
        Me.lblPCBSymbol.Name = "lblPCBSymbol"
        Me.lblPCBSymbol.Size = New System.Drawing.Size(94, 21)
        Me.lblPCBSymbol.TabIndex = 22
        Me.lblPCBSymbol.Text = "PCB Symbol"
        '
        'lblSCMSymbol
        '
        Me.lblSCMSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCMSymbol.Location = New System.Drawing.Point(496, 172)
        Me.lblSCMSymbol.Name = "lblSCMSymbol"
        Me.lblSCMSymbol.Size = New System.Drawing.Size(103, 21)
        Me.lblSCMSymbol.TabIndex = 23
        Me.lblSCMSymbol.Text = "SCM Symbol"
        '
        'lblDOCSymbol
        '
        Me.lblDOCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOCSymbol.Location = New System.Drawing.Point(496, 266)
        Me.lblDOCSymbol.Name = "lblDOCSymbol"
        Me.lblDOCSymbol.Size = New System.Drawing.Size(103, 21)
        Me.lblDOCSymbol.TabIndex = 24
        Me.lblDOCSymbol.Text = "DOC Symbol"
        '
        'cmdClearAllTextBox
        '
        Me.cmdClearAllTextBox.Location = New System.Drawing.Point(499, 297)
        Me.cmdClearAllTextBox.Name = "cmdClearAllTextBox"
        Me.cmdClearAllTextBox.Size = New System.Drawing.Size(106, 31)
        Me.cmdClearAllTextBox.TabIndex = 25
        Me.cmdClearAllTextBox.Text = "Clear All TextBox"
        Me.cmdClearAllTextBox.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(221, 14)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(130, 20)
        Me.txtPath.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(142, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Save Path :"
        '
        'FormLibrariesArchive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(616, 341)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.cmdClearAllTextBox)
        Me.Controls.Add(Me.lblDOCSymbol)
        Me.Controls.Add(Me.lblSCMSymbol)
        Me.Controls.Add(Me.lblPCBSymbol)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblDOCAltName)
        Me.Controls.Add(Me.lblDOCRefName)
        Me.Controls.Add(Me.txtDOCAltName)
        Me.Controls.Add(Me.txtDOCRefName)
        Me.Controls.Add(Me.cmdArchiveDOCSymbol)
        Me.Controls.Add(Me.lblSCMAltName)
        Me.Controls.Add(Me.lblSCMRefName)
        Me.Controls.Add(Me.lblPCBAltName)
        Me.Controls.Add(Me.lblPCBRefName)
        Me.Controls.Add(Me.txtSCMAltName)
        Me.Controls.Add(Me.txtSCMRefName)
        Me.Controls.Add(Me.txtPCBAltName)
        Me.Controls.Add(Me.txtPCBRefName)
        Me.Controls.Add(Me.cmdArchiveSCMSymbol)
        Me.Controls.Add(Me.cmdArchivePCBSymbol)
        Me.Name = "FormLibrariesArchive"
        Me.Text = "FormLibrariesArchive"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdArchivePCBSymbol As System.Windows.Forms.Button
    Friend WithEvents cmdArchiveSCMSymbol As System.Windows.Forms.Button
    Friend WithEvents txtPCBRefName As System.Windows.Forms.TextBox
    Friend WithEvents txtPCBAltName As System.Windows.Forms.TextBox
    Friend WithEvents txtSCMRefName As System.Windows.Forms.TextBox
    Friend WithEvents txtSCMAltName As System.Windows.Forms.TextBox
    Friend WithEvents lblPCBRefName As System.Windows.Forms.Label
    Friend WithEvents lblPCBAltName As System.Windows.Forms.Label
    Friend WithEvents lblSCMRefName As System.Windows.Forms.Label
    Friend WithEvents lblSCMAltName As System.Windows.Forms.Label
    Friend WithEvents lblDOCAltName As System.Windows.Forms.Label
    Friend WithEvents lblDOCRefName As System.Windows.Forms.Label
    Friend WithEvents txtDOCAltName As System.Windows.Forms.TextBox
    Friend WithEvents txtDOCRefName As System.Windows.Forms.TextBox
    Friend WithEvents cmdArchiveDOCSymbol As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPCBSymbol As System.Windows.Forms.Label
    Friend WithEvents lblSCMSymbol As System.Windows.Forms.Label
    Friend WithEvents lblDOCSymbol As System.Windows.Forms.Label
    Friend WithEvents cmdClearAllTextBox As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
