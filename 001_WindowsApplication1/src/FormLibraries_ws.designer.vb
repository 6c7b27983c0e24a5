<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLibraries_ws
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
        Me.cmdAddFileToLib = New System.Windows.Forms.Button
        Me.cmdCreatePartsIndex = New System.Windows.Forms.Button
        Me.cmdEditComponent = New System.Windows.Forms.Button
        Me.cmdGetLibrary = New System.Windows.Forms.Button
        Me.cmdGetLibraryDisplayName = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdAddFileToLib
        '
        Me.cmdAddFileToLib.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddFileToLib.Location = New System.Drawing.Point(13, 12)
        Me.cmdAddFileToLib.Name = "cmdAddFileToLib"
        Me.cmdAddFileToLib.Size = New System.Drawing.Size(144, 37)
        Me.cmdAddFileToLib.TabIndex = 0
        Me.cmdAddFileToLib.Text = "AddFileToLib"
        Me.cmdAddFileToLib.UseVisualStyleBackColor = True
        '
        'cmdCreatePartsIndex
        '
        Me.cmdCreatePartsIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCreatePartsIndex.Location = New System.Drawing.Point(13, 55)
        Me.cmdCreatePartsIndex.Name = "cmdCreatePartsIndex"
        Me.cmdCreatePartsIndex.Size = New System.Drawing.Size(144, 37)
        Me.cmdCreatePartsIndex.TabIndex = 1
        Me.cmdCreatePartsIndex.Text = "CreatePartsIndex"
        Me.cmdCreatePartsIndex.UseVisualStyleBackColor = True
        '
        'cmdEditComponent
        '
        Me.cmdEditComponent.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEditComponent.Location = New System.Drawing.Point(13, 98)
        Me.cmdEditComponent.Name = "cmdEditComponent"
        Me.cmdEditComponent.Size = New System.Drawing.Size(144, 37)
        Me.cmdEditComponent.TabIndex = 2
        Me.cmdEditComponent.Text = "EditComponent"
        Me.cmdEditComponent.UseVisualStyleBackColor = True
        '
        'cmdGetLibrary
        '
        Me.cmdGetLibrary.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetLibrary.Location = New System.Drawing.Point(13, 141)
        Me.cmdGetLibrary.Name = "cmdGetLibrary"
        Me.cmdGetLibrary.Size = New System.Drawing.Size(144, 37)
        Me.cmdGetLibrary.TabIndex = 3
        Me.cmdGetLibrary.Text = "GetLibrary"
        Me.cmdGetLibrary.UseVisualStyleBackColor = True
        '
        'cmdGetLibraryDisplayName
        '
        Me.cmdGetLibraryDisplayName.Location = New System.Drawing.Point(12, 184)
        Me.cmdGetLibraryDisplayName.Name = "cmdGetLibraryDisplayName"
        Me.cmdGetLibraryDisplayName.Size = New System.Drawing.Size(144, 37)
        Me.cmdGetLibraryDisplayName.TabIndex = 4
        Me.cmdGetLibraryDisplayName.Text = "GetLibraryDisplayName"
        Me.cmdGetLibraryDisplayName.UseVisualStyleBackColor = True
        '
        'FormLibraries_ws
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(337, 234)
        Me.Controls.Add(Me.cmdGetLibraryDisplayName)
        Me.Controls.Add(Me.cmdGetLibrary)
        Me.Controls.Add(Me.cmdEditComponent)
        Me.Controls.Add(Me.cmdCreatePartsIndex)
        Me.Controls.Add(Me.cmdAddFileToLib)
        Me.Name = "FormLibraries_ws"
        Me.Text = "FormLibryries_ws"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAddFileToLib As System.Windows.Forms.Button
    Friend WithEvents cmdCreatePartsIndex As System.Windows.Forms.Button
    Friend WithEvents cmdEditComponent As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibrary As System.Windows.Forms.Button
    Friend WithEvents cmdGetLibraryDisplayName As System.Windows.Forms.Button
End Class
