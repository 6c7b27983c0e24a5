<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormInfo))
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.cbxDontShowAgain = New System.Windows.Forms.CheckBox
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblInfoText
        '
        Me.lblInfoText.Location = New System.Drawing.Point(12, 9)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(311, 66)
        Me.lblInfoText.TabIndex = 0
        Me.lblInfoText.Text = "Label1"
        Me.lblInfoText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxDontShowAgain
        '
        Me.cbxDontShowAgain.AutoSize = True
        Me.cbxDontShowAgain.Location = New System.Drawing.Point(6, 73)
        Me.cbxDontShowAgain.Name = "cbxDontShowAgain"
        Me.cbxDontShowAgain.Size = New System.Drawing.Size(170, 17)
        Me.cbxDontShowAgain.TabIndex = 1
        Me.cbxDontShowAgain.Text = "Dont show this message again"
        Me.cbxDontShowAgain.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(85, 96)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(83, 23)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "cmd1"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(174, 96)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(83, 23)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "cmd2"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'FormInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 131)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cbxDontShowAgain)
        Me.Controls.Add(Me.lblInfoText)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormInfo"
        Me.Text = "FormInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents cbxDontShowAgain As System.Windows.Forms.CheckBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button

End Class
