<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVerwaltungstabellen_Tes
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdErstellen = New System.Windows.Forms.Button
        Me.cmdAnzeigen = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdGroupAdmin = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdErstellen
        '
        Me.cmdErstellen.Location = New System.Drawing.Point(12, 12)
        Me.cmdErstellen.Name = "cmdErstellen"
        Me.cmdErstellen.Size = New System.Drawing.Size(168, 42)
        Me.cmdErstellen.TabIndex = 0
        Me.cmdErstellen.Text = "Erstellen"
        Me.cmdErstellen.UseVisualStyleBackColor = True
        '
        'cmdAnzeigen
        '
        Me.cmdAnzeigen.Location = New System.Drawing.Point(12, 60)
        Me.cmdAnzeigen.Name = "cmdAnzeigen"
        Me.cmdAnzeigen.Size = New System.Drawing.Size(168, 42)
        Me.cmdAnzeigen.TabIndex = 1
        Me.cmdAnzeigen.Text = "Anzeigen"
        Me.cmdAnzeigen.UseVisualStyleBackColor = True
        Me.cmdAnzeigen.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 19)
        Me.Label1.TabIndex = 2
        '
        'cmdGroupAdmin
        '
        Me.cmdGroupAdmin.Location = New System.Drawing.Point(12, 108)
        Me.cmdGroupAdmin.Name = "cmdGroupAdmin"
        Me.cmdGroupAdmin.Size = New System.Drawing.Size(168, 42)
        Me.cmdGroupAdmin.TabIndex = 3
        Me.cmdGroupAdmin.Text = "Add Group"
        Me.cmdGroupAdmin.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(271, 108)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(168, 42)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "User Group"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormVerwaltungstabellen_Tes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 197)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdGroupAdmin)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAnzeigen)
        Me.Controls.Add(Me.cmdErstellen)
        Me.Name = "FormVerwaltungstabellen_Tes"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdErstellen As System.Windows.Forms.Button
    Friend WithEvents cmdAnzeigen As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdGroupAdmin As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
