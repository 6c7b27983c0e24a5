<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Datensaetze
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
        Me.ButAnfang = New System.Windows.Forms.Button
        Me.ButBack = New System.Windows.Forms.Button
        Me.ButEnde = New System.Windows.Forms.Button
        Me.ButVor = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ButNew = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ButAnfang
        '
        Me.ButAnfang.Location = New System.Drawing.Point(12, 44)
        Me.ButAnfang.Name = "ButAnfang"
        Me.ButAnfang.Size = New System.Drawing.Size(69, 29)
        Me.ButAnfang.TabIndex = 0
        Me.ButAnfang.Text = "|<"
        Me.ButAnfang.UseVisualStyleBackColor = True
        '
        'ButBack
        '
        Me.ButBack.Location = New System.Drawing.Point(87, 44)
        Me.ButBack.Name = "ButBack"
        Me.ButBack.Size = New System.Drawing.Size(69, 29)
        Me.ButBack.TabIndex = 1
        Me.ButBack.Text = "<"
        Me.ButBack.UseVisualStyleBackColor = True
        '
        'ButEnde
        '
        Me.ButEnde.Location = New System.Drawing.Point(237, 44)
        Me.ButEnde.Name = "ButEnde"
        Me.ButEnde.Size = New System.Drawing.Size(69, 29)
        Me.ButEnde.TabIndex = 3
        Me.ButEnde.Text = ">|"
        Me.ButEnde.UseVisualStyleBackColor = True
        '
        'ButVor
        '
        Me.ButVor.Location = New System.Drawing.Point(162, 44)
        Me.ButVor.Name = "ButVor"
        Me.ButVor.Size = New System.Drawing.Size(69, 29)
        Me.ButVor.TabIndex = 2
        Me.ButVor.Text = ">"
        Me.ButVor.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(237, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 29)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Button4"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(121, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 29)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButNew
        '
        Me.ButNew.Location = New System.Drawing.Point(12, 9)
        Me.ButNew.Name = "ButNew"
        Me.ButNew.Size = New System.Drawing.Size(69, 29)
        Me.ButNew.TabIndex = 4
        Me.ButNew.Text = "New"
        Me.ButNew.UseVisualStyleBackColor = True
        '
        'Datensaetze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 477)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButNew)
        Me.Controls.Add(Me.ButEnde)
        Me.Controls.Add(Me.ButVor)
        Me.Controls.Add(Me.ButBack)
        Me.Controls.Add(Me.ButAnfang)
        Me.Name = "Datensaetze"
        Me.Text = "Datensaetze"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButAnfang As System.Windows.Forms.Button
    Friend WithEvents ButBack As System.Windows.Forms.Button
    Friend WithEvents ButEnde As System.Windows.Forms.Button
    Friend WithEvents ButVor As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButNew As System.Windows.Forms.Button

End Class
