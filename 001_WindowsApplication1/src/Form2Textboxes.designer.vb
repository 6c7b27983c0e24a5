<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2Textboxes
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
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.gbxOptions = New System.Windows.Forms.GroupBox()
        Me.rbtFilename = New System.Windows.Forms.RadioButton()
        Me.rbtFullPath = New System.Windows.Forms.RadioButton()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.gbxOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt1
        '
        Me.txt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt1.Location = New System.Drawing.Point(12, 44)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(252, 20)
        Me.txt1.TabIndex = 0
        '
        'txt2
        '
        Me.txt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt2.Location = New System.Drawing.Point(12, 90)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(252, 20)
        Me.txt2.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Location = New System.Drawing.Point(9, 28)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(39, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Label1"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Location = New System.Drawing.Point(9, 74)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(39, 13)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "Label2"
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Location = New System.Drawing.Point(9, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(39, 13)
        Me.lblHeader.TabIndex = 4
        Me.lblHeader.Text = "Label3"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(97, 223)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Location = New System.Drawing.Point(182, 223)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(82, 23)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(12, 223)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'gbxOptions
        '
        Me.gbxOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxOptions.Controls.Add(Me.rbtFilename)
        Me.gbxOptions.Controls.Add(Me.rbtFullPath)
        Me.gbxOptions.Location = New System.Drawing.Point(12, 128)
        Me.gbxOptions.Name = "gbxOptions"
        Me.gbxOptions.Size = New System.Drawing.Size(252, 78)
        Me.gbxOptions.TabIndex = 15
        Me.gbxOptions.TabStop = False
        '
        'rbtFilename
        '
        Me.rbtFilename.AutoSize = True
        Me.rbtFilename.Location = New System.Drawing.Point(20, 47)
        Me.rbtFilename.Name = "rbtFilename"
        Me.rbtFilename.Size = New System.Drawing.Size(119, 17)
        Me.rbtFilename.TabIndex = 1
        Me.rbtFilename.TabStop = True
        Me.rbtFilename.Text = "Search for file name"
        Me.rbtFilename.UseVisualStyleBackColor = True
        '
        'rbtFullPath
        '
        Me.rbtFullPath.AutoSize = True
        Me.rbtFullPath.Location = New System.Drawing.Point(20, 24)
        Me.rbtFullPath.Name = "rbtFullPath"
        Me.rbtFullPath.Size = New System.Drawing.Size(111, 17)
        Me.rbtFullPath.TabIndex = 0
        Me.rbtFullPath.TabStop = True
        Me.rbtFullPath.Text = "Search for fullpath"
        Me.rbtFullPath.UseVisualStyleBackColor = True
        '
        'cmdOptions
        '
        Me.cmdOptions.Location = New System.Drawing.Point(12, 122)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(24, 24)
        Me.cmdOptions.TabIndex = 2
        Me.cmdOptions.Text = "+"
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'lblOptions
        '
        Me.lblOptions.AutoSize = True
        Me.lblOptions.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptions.Location = New System.Drawing.Point(42, 122)
        Me.lblOptions.Name = "lblOptions"
        Me.lblOptions.Size = New System.Drawing.Size(84, 13)
        Me.lblOptions.TabIndex = 3
        Me.lblOptions.Text = "Replace options"
        '
        'Form2Textboxes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(278, 258)
        Me.Controls.Add(Me.lblOptions)
        Me.Controls.Add(Me.cmdOptions)
        Me.Controls.Add(Me.gbxOptions)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Form2Textboxes"
        Me.Text = "Form2Textboxes"
        Me.gbxOptions.ResumeLayout(False)
        Me.gbxOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents gbxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rbtFilename As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFullPath As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents lblOptions As System.Windows.Forms.Label
End Class
