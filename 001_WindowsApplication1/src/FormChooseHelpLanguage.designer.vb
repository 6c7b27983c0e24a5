<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChooseHelpLanguage
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChooseHelpLanguage))
        Me.lblChooseyourHelpLanguage = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.rbtGerman = New System.Windows.Forms.RadioButton
        Me.rbtEnglish = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblChooseyourHelpLanguage
        '
        Me.lblChooseyourHelpLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChooseyourHelpLanguage.Location = New System.Drawing.Point(38, 9)
        Me.lblChooseyourHelpLanguage.Name = "lblChooseyourHelpLanguage"
        Me.lblChooseyourHelpLanguage.Size = New System.Drawing.Size(183, 22)
        Me.lblChooseyourHelpLanguage.TabIndex = 0
        Me.lblChooseyourHelpLanguage.Text = "Choose your Help Language"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 146)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(54, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'rbtGerman
        '
        Me.rbtGerman.AutoSize = True
        Me.rbtGerman.Location = New System.Drawing.Point(6, 19)
        Me.rbtGerman.Name = "rbtGerman"
        Me.rbtGerman.Size = New System.Drawing.Size(62, 17)
        Me.rbtGerman.TabIndex = 4
        Me.rbtGerman.TabStop = True
        Me.rbtGerman.Text = "German"
        Me.rbtGerman.UseVisualStyleBackColor = True
        '
        'rbtEnglish
        '
        Me.rbtEnglish.AutoSize = True
        Me.rbtEnglish.Location = New System.Drawing.Point(6, 42)
        Me.rbtEnglish.Name = "rbtEnglish"
        Me.rbtEnglish.Size = New System.Drawing.Size(59, 17)
        Me.rbtEnglish.TabIndex = 5
        Me.rbtEnglish.TabStop = True
        Me.rbtEnglish.Text = "English"
        Me.rbtEnglish.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtEnglish)
        Me.GroupBox1.Controls.Add(Me.rbtGerman)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 106)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Language"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(72, 146)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(54, 24)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Enabled = False
        Me.cmdHelp.Location = New System.Drawing.Point(135, 146)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(54, 24)
        Me.cmdHelp.TabIndex = 8
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'FormChooseHelpLanguage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(248, 175)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblChooseyourHelpLanguage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(256, 209)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(256, 209)
        Me.Name = "FormChooseHelpLanguage"
        Me.Text = "Choose Help Language"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblChooseyourHelpLanguage As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents rbtGerman As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
End Class
