<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDockShow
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
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdFill = New System.Windows.Forms.Button
        Me.cmdBottom = New System.Windows.Forms.Button
        Me.cmdTop = New System.Windows.Forms.Button
        Me.cmdRight = New System.Windows.Forms.Button
        Me.cmdLeft = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdFill
        '
        Me.cmdFill.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdFill.Location = New System.Drawing.Point(68, 68)
        Me.cmdFill.Name = "cmdFill"
        Me.cmdFill.Size = New System.Drawing.Size(50, 50)
        Me.cmdFill.TabIndex = 4
        Me.cmdFill.Text = "Fill"
        Me.cmdFill.UseVisualStyleBackColor = False
        '
        'cmdBottom
        '
        Me.cmdBottom.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdBottom.BackgroundImage = Global.WindowControls.My.Resources.Resources.pfeile_runter
        Me.cmdBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBottom.Location = New System.Drawing.Point(68, 124)
        Me.cmdBottom.Name = "cmdBottom"
        Me.cmdBottom.Size = New System.Drawing.Size(50, 50)
        Me.cmdBottom.TabIndex = 3
        Me.cmdBottom.UseVisualStyleBackColor = False
        '
        'cmdTop
        '
        Me.cmdTop.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdTop.BackgroundImage = Global.WindowControls.My.Resources.Resources.pfeile_Hoch
        Me.cmdTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdTop.Location = New System.Drawing.Point(68, 12)
        Me.cmdTop.Name = "cmdTop"
        Me.cmdTop.Size = New System.Drawing.Size(50, 50)
        Me.cmdTop.TabIndex = 2
        Me.cmdTop.UseVisualStyleBackColor = False
        '
        'cmdRight
        '
        Me.cmdRight.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdRight.BackgroundImage = Global.WindowControls.My.Resources.Resources.pfeile_rechts
        Me.cmdRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRight.Location = New System.Drawing.Point(124, 68)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(50, 50)
        Me.cmdRight.TabIndex = 1
        Me.cmdRight.UseVisualStyleBackColor = False
        '
        'cmdLeft
        '
        Me.cmdLeft.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdLeft.BackgroundImage = Global.WindowControls.My.Resources.Resources.pfeile_links
        Me.cmdLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLeft.Location = New System.Drawing.Point(12, 68)
        Me.cmdLeft.Name = "cmdLeft"
        Me.cmdLeft.Size = New System.Drawing.Size(50, 50)
        Me.cmdLeft.TabIndex = 0
        Me.cmdLeft.UseVisualStyleBackColor = False
        '
        'FormDockShow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(188, 181)
        Me.Controls.Add(Me.cmdFill)
        Me.Controls.Add(Me.cmdBottom)
        Me.Controls.Add(Me.cmdTop)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.cmdLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormDockShow"
        Me.Text = "FormDocking"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdLeft As System.Windows.Forms.Button
    Friend WithEvents cmdRight As System.Windows.Forms.Button
    Friend WithEvents cmdTop As System.Windows.Forms.Button
    Friend WithEvents cmdBottom As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdFill As System.Windows.Forms.Button
End Class
