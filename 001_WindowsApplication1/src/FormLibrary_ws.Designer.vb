Imports System
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLibrary_ws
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
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdlternateName = New System.Windows.Forms.Button
        Me.cmdGetFirstReferenceName = New System.Windows.Forms.Button
        Me.cmdGetNextAlternateName = New System.Windows.Forms.Button
        Me.cmdGetNextReferenceName = New System.Windows.Forms.Button
        Me.cmdGetPinCount = New System.Windows.Forms.Button
        Me.cmdIsUnique = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClose.Location = New System.Drawing.Point(18, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(152, 34)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdlternateName
        '
        Me.cmdlternateName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdlternateName.Location = New System.Drawing.Point(18, 56)
        Me.cmdlternateName.Name = "cmdlternateName"
        Me.cmdlternateName.Size = New System.Drawing.Size(152, 34)
        Me.cmdlternateName.TabIndex = 1
        Me.cmdlternateName.Text = "lternateName"
        Me.cmdlternateName.UseVisualStyleBackColor = True
        '
        'cmdGetFirstReferenceName
        '
        Me.cmdGetFirstReferenceName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetFirstReferenceName.Location = New System.Drawing.Point(18, 96)
        Me.cmdGetFirstReferenceName.Name = "cmdGetFirstReferenceName"
        Me.cmdGetFirstReferenceName.Size = New System.Drawing.Size(152, 34)
        Me.cmdGetFirstReferenceName.TabIndex = 2
        Me.cmdGetFirstReferenceName.Text = "GetFirstReferenceName"
        Me.cmdGetFirstReferenceName.UseVisualStyleBackColor = True
        '
        'cmdGetNextAlternateName
        '
        Me.cmdGetNextAlternateName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetNextAlternateName.Location = New System.Drawing.Point(18, 136)
        Me.cmdGetNextAlternateName.Name = "cmdGetNextAlternateName"
        Me.cmdGetNextAlternateName.Size = New System.Drawing.Size(152, 34)
        Me.cmdGetNextAlternateName.TabIndex = 3
        Me.cmdGetNextAlternateName.Text = "GetNextAlternateName"
        Me.cmdGetNextAlternateName.UseVisualStyleBackColor = True
        '
        'cmdGetNextReferenceName
        '
        Me.cmdGetNextReferenceName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetNextReferenceName.Location = New System.Drawing.Point(18, 176)
        Me.cmdGetNextReferenceName.Name = "cmdGetNextReferenceName"
        Me.cmdGetNextReferenceName.Size = New System.Drawing.Size(152, 34)
        Me.cmdGetNextReferenceName.TabIndex = 4
        Me.cmdGetNextReferenceName.Text = "GetNextReferenceName"
        Me.cmdGetNextReferenceName.UseVisualStyleBackColor = True
        '
        'cmdGetPinCount
        '
        Me.cmdGetPinCount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetPinCount.Location = New System.Drawing.Point(18, 216)
        Me.cmdGetPinCount.Name = "cmdGetPinCount"
        Me.cmdGetPinCount.Size = New System.Drawing.Size(152, 34)
        Me.cmdGetPinCount.TabIndex = 5
        Me.cmdGetPinCount.Text = "GetPinCount"
        Me.cmdGetPinCount.UseVisualStyleBackColor = True
        '
        'cmdIsUnique
        '
        Me.cmdIsUnique.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdIsUnique.Location = New System.Drawing.Point(18, 256)
        Me.cmdIsUnique.Name = "cmdIsUnique"
        Me.cmdIsUnique.Size = New System.Drawing.Size(152, 34)
        Me.cmdIsUnique.TabIndex = 6
        Me.cmdIsUnique.Text = "IsUnique"
        Me.cmdIsUnique.UseVisualStyleBackColor = True
        '
        'cmdOpen
        '
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpen.Location = New System.Drawing.Point(18, 296)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(152, 34)
        Me.cmdOpen.TabIndex = 7
        Me.cmdOpen.Text = "Open"
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'FormLibrary_ws
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(333, 353)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdIsUnique)
        Me.Controls.Add(Me.cmdGetPinCount)
        Me.Controls.Add(Me.cmdGetNextReferenceName)
        Me.Controls.Add(Me.cmdGetNextAlternateName)
        Me.Controls.Add(Me.cmdGetFirstReferenceName)
        Me.Controls.Add(Me.cmdlternateName)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "FormLibrary_ws"
        Me.Text = "FormLibrary_ws"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdlternateName As System.Windows.Forms.Button
    Friend WithEvents cmdGetFirstReferenceName As System.Windows.Forms.Button
    Friend WithEvents cmdGetNextAlternateName As System.Windows.Forms.Button
    Friend WithEvents cmdGetNextReferenceName As System.Windows.Forms.Button
    Friend WithEvents cmdGetPinCount As System.Windows.Forms.Button
    Friend WithEvents cmdIsUnique As System.Windows.Forms.Button
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
End Class
