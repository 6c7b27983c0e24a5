<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataReportDialog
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
        Me.cmdColumns = New System.Windows.Forms.Button
        Me.cmdPic = New System.Windows.Forms.Button
        Me.gbxPicPosition = New System.Windows.Forms.GroupBox
        Me.rbtPicNone = New System.Windows.Forms.RadioButton
        Me.rbtPicBack = New System.Windows.Forms.RadioButton
        Me.rbtPicTop = New System.Windows.Forms.RadioButton
        Me.cmdSendToBrowser = New System.Windows.Forms.Button
        Me.txtPic = New System.Windows.Forms.TextBox
        Me.chkTableBorder = New System.Windows.Forms.CheckBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbxCols = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.nudTableWidth = New System.Windows.Forms.NumericUpDown
        Me.gbxTable = New System.Windows.Forms.GroupBox
        Me.gbxPicPosition.SuspendLayout()
        CType(Me.nudTableWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdColumns
        '
        Me.cmdColumns.Location = New System.Drawing.Point(165, 70)
        Me.cmdColumns.Name = "cmdColumns"
        Me.cmdColumns.Size = New System.Drawing.Size(56, 32)
        Me.cmdColumns.TabIndex = 0
        Me.cmdColumns.Text = "Change"
        Me.cmdColumns.UseVisualStyleBackColor = True
        '
        'cmdPic
        '
        Me.cmdPic.Location = New System.Drawing.Point(165, 150)
        Me.cmdPic.Name = "cmdPic"
        Me.cmdPic.Size = New System.Drawing.Size(56, 20)
        Me.cmdPic.TabIndex = 1
        Me.cmdPic.Text = ".."
        Me.cmdPic.UseVisualStyleBackColor = True
        '
        'gbxPicPosition
        '
        Me.gbxPicPosition.Controls.Add(Me.rbtPicNone)
        Me.gbxPicPosition.Controls.Add(Me.rbtPicBack)
        Me.gbxPicPosition.Controls.Add(Me.rbtPicTop)
        Me.gbxPicPosition.Location = New System.Drawing.Point(12, 176)
        Me.gbxPicPosition.Name = "gbxPicPosition"
        Me.gbxPicPosition.Size = New System.Drawing.Size(209, 78)
        Me.gbxPicPosition.TabIndex = 2
        Me.gbxPicPosition.TabStop = False
        Me.gbxPicPosition.Text = "Picture mode"
        '
        'rbtPicNone
        '
        Me.rbtPicNone.AutoSize = True
        Me.rbtPicNone.Location = New System.Drawing.Point(113, 19)
        Me.rbtPicNone.Name = "rbtPicNone"
        Me.rbtPicNone.Size = New System.Drawing.Size(56, 17)
        Me.rbtPicNone.TabIndex = 5
        Me.rbtPicNone.Text = "No pic"
        Me.rbtPicNone.UseVisualStyleBackColor = True
        '
        'rbtPicBack
        '
        Me.rbtPicBack.AutoSize = True
        Me.rbtPicBack.Checked = True
        Me.rbtPicBack.Location = New System.Drawing.Point(6, 42)
        Me.rbtPicBack.Name = "rbtPicBack"
        Me.rbtPicBack.Size = New System.Drawing.Size(83, 17)
        Me.rbtPicBack.TabIndex = 4
        Me.rbtPicBack.TabStop = True
        Me.rbtPicBack.Text = "Background"
        Me.rbtPicBack.UseVisualStyleBackColor = True
        '
        'rbtPicTop
        '
        Me.rbtPicTop.AutoSize = True
        Me.rbtPicTop.Location = New System.Drawing.Point(6, 19)
        Me.rbtPicTop.Name = "rbtPicTop"
        Me.rbtPicTop.Size = New System.Drawing.Size(61, 17)
        Me.rbtPicTop.TabIndex = 3
        Me.rbtPicTop.Text = "On Top"
        Me.rbtPicTop.UseVisualStyleBackColor = True
        '
        'cmdSendToBrowser
        '
        Me.cmdSendToBrowser.Location = New System.Drawing.Point(165, 352)
        Me.cmdSendToBrowser.Name = "cmdSendToBrowser"
        Me.cmdSendToBrowser.Size = New System.Drawing.Size(56, 32)
        Me.cmdSendToBrowser.TabIndex = 3
        Me.cmdSendToBrowser.Text = "Refresh"
        Me.cmdSendToBrowser.UseVisualStyleBackColor = True
        '
        'txtPic
        '
        Me.txtPic.Location = New System.Drawing.Point(12, 150)
        Me.txtPic.Name = "txtPic"
        Me.txtPic.Size = New System.Drawing.Size(147, 20)
        Me.txtPic.TabIndex = 4
        '
        'chkTableBorder
        '
        Me.chkTableBorder.AutoSize = True
        Me.chkTableBorder.Location = New System.Drawing.Point(6, 45)
        Me.chkTableBorder.Name = "chkTableBorder"
        Me.chkTableBorder.Size = New System.Drawing.Size(91, 17)
        Me.chkTableBorder.TabIndex = 5
        Me.chkTableBorder.Text = "with table box"
        Me.chkTableBorder.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(12, 25)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(209, 20)
        Me.txtTitle.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Title:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 134)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Picture:"
        '
        'lbxCols
        '
        Me.lbxCols.FormattingEnabled = True
        Me.lbxCols.Location = New System.Drawing.Point(12, 70)
        Me.lbxCols.Name = "lbxCols"
        Me.lbxCols.Size = New System.Drawing.Size(147, 56)
        Me.lbxCols.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Columns:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 352)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 32)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'nudTableWidth
        '
        Me.nudTableWidth.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudTableWidth.Location = New System.Drawing.Point(6, 19)
        Me.nudTableWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudTableWidth.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudTableWidth.Name = "nudTableWidth"
        Me.nudTableWidth.Size = New System.Drawing.Size(141, 20)
        Me.nudTableWidth.TabIndex = 12
        Me.nudTableWidth.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'gbxTable
        '
        Me.gbxTable.Controls.Add(Me.nudTableWidth)
        Me.gbxTable.Controls.Add(Me.chkTableBorder)
        Me.gbxTable.Location = New System.Drawing.Point(12, 260)
        Me.gbxTable.Name = "gbxTable"
        Me.gbxTable.Size = New System.Drawing.Size(209, 86)
        Me.gbxTable.TabIndex = 13
        Me.gbxTable.TabStop = False
        Me.gbxTable.Text = "Table"
        '
        'FormDataReportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(237, 396)
        Me.Controls.Add(Me.gbxTable)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbxCols)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.txtPic)
        Me.Controls.Add(Me.cmdSendToBrowser)
        Me.Controls.Add(Me.gbxPicPosition)
        Me.Controls.Add(Me.cmdPic)
        Me.Controls.Add(Me.cmdColumns)
        Me.Name = "FormDataReportDialog"
        Me.Text = "FormDataReportDialog"
        Me.gbxPicPosition.ResumeLayout(False)
        Me.gbxPicPosition.PerformLayout()
        CType(Me.nudTableWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTable.ResumeLayout(False)
        Me.gbxTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdColumns As System.Windows.Forms.Button
    Friend WithEvents cmdPic As System.Windows.Forms.Button
    Friend WithEvents gbxPicPosition As System.Windows.Forms.GroupBox
    Friend WithEvents rbtPicNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPicBack As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPicTop As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSendToBrowser As System.Windows.Forms.Button
    Friend WithEvents txtPic As System.Windows.Forms.TextBox
    Friend WithEvents chkTableBorder As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbxCols As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents nudTableWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbxTable As System.Windows.Forms.GroupBox
End Class
