<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCSV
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TreeView2
        '
        Me.TreeView2.Location = New System.Drawing.Point(30, 79)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.Size = New System.Drawing.Size(474, 210)
        Me.TreeView2.TabIndex = 6
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(30, 12)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(177, 61)
        Me.Button7.TabIndex = 10
        Me.Button7.Text = "CSV einlesen und Automatsiches Baumerstellen und Menueerstellen"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(259, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(177, 61)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "CSV einlesen und Automatsiches Baumerstellen und Menueerstellen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 323)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.TreeView2)
        Me.Name = "FormCSV"
        Me.Text = "FormCSV"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
