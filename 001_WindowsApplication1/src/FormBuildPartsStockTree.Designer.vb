<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBuildPartsStockTree
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBuildPartsStockTree))
        Me.cbxCols = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCsvFullPath = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rbtUseExistingCsv = New System.Windows.Forms.RadioButton()
        Me.rbtBuildCsv = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxCols
        '
        Me.cbxCols.FormattingEnabled = True
        Me.cbxCols.Location = New System.Drawing.Point(12, 28)
        Me.cbxCols.Name = "cbxCols"
        Me.cbxCols.Size = New System.Drawing.Size(252, 21)
        Me.cbxCols.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(235, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Choose your reference-column for your filter-tree:"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(97, 154)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Location = New System.Drawing.Point(182, 154)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(82, 23)
        Me.cmdHelp.TabIndex = 16
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(12, 154)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCsvFullPath)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.rbtUseExistingCsv)
        Me.GroupBox1.Controls.Add(Me.rbtBuildCsv)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 93)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tree source"
        '
        'txtCsvFullPath
        '
        Me.txtCsvFullPath.Location = New System.Drawing.Point(6, 65)
        Me.txtCsvFullPath.Name = "txtCsvFullPath"
        Me.txtCsvFullPath.ReadOnly = True
        Me.txtCsvFullPath.Size = New System.Drawing.Size(240, 20)
        Me.txtCsvFullPath.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(165, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Choose file..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rbtUseExistingCsv
        '
        Me.rbtUseExistingCsv.AutoSize = True
        Me.rbtUseExistingCsv.Location = New System.Drawing.Point(6, 42)
        Me.rbtUseExistingCsv.Name = "rbtUseExistingCsv"
        Me.rbtUseExistingCsv.Size = New System.Drawing.Size(127, 17)
        Me.rbtUseExistingCsv.TabIndex = 1
        Me.rbtUseExistingCsv.Text = "Use existing Tree-csv"
        Me.rbtUseExistingCsv.UseVisualStyleBackColor = True
        '
        'rbtBuildCsv
        '
        Me.rbtBuildCsv.AutoSize = True
        Me.rbtBuildCsv.Checked = True
        Me.rbtBuildCsv.Location = New System.Drawing.Point(6, 19)
        Me.rbtBuildCsv.Name = "rbtBuildCsv"
        Me.rbtBuildCsv.Size = New System.Drawing.Size(92, 17)
        Me.rbtBuildCsv.TabIndex = 0
        Me.rbtBuildCsv.TabStop = True
        Me.rbtBuildCsv.Text = "Build new tree"
        Me.rbtBuildCsv.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FormBuildPartsStockTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(277, 189)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxCols)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormBuildPartsStockTree"
        Me.Text = "Manage Tree"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxCols As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtUseExistingCsv As System.Windows.Forms.RadioButton
    Friend WithEvents rbtBuildCsv As System.Windows.Forms.RadioButton
    Friend WithEvents txtCsvFullPath As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
