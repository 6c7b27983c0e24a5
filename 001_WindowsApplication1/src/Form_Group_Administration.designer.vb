<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Group_Administration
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
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.dgvAnzeige = New System.Windows.Forms.DataGridView()
        Me.txtBox1 = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.dgvAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(552, 331)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(101, 40)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'dgvAnzeige
        '
        Me.dgvAnzeige.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnzeige.Location = New System.Drawing.Point(12, 12)
        Me.dgvAnzeige.MultiSelect = False
        Me.dgvAnzeige.Name = "dgvAnzeige"
        Me.dgvAnzeige.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvAnzeige.Size = New System.Drawing.Size(641, 263)
        Me.dgvAnzeige.TabIndex = 1
        '
        'txtBox1
        '
        Me.txtBox1.Location = New System.Drawing.Point(12, 296)
        Me.txtBox1.Name = "txtBox1"
        Me.txtBox1.Size = New System.Drawing.Size(180, 20)
        Me.txtBox1.TabIndex = 2
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(341, 329)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(180, 24)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add Group "
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(206, 296)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 19)
        Me.Label1.TabIndex = 4
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(12, 330)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(150, 39)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "Delete Group"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(168, 330)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 39)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Synchronize"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form_Group_Administration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 383)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtBox1)
        Me.Controls.Add(Me.dgvAnzeige)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "Form_Group_Administration"
        Me.Text = "Form_Group_Administration"
        CType(Me.dgvAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents dgvAnzeige As System.Windows.Forms.DataGridView
    Friend WithEvents txtBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
