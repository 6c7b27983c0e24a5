<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReadPics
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReadPics))
        Me.cmdPicsImport = New System.Windows.Forms.Button
        Me.bgwImportPics = New System.ComponentModel.BackgroundWorker
        Me.cbxPcb = New System.Windows.Forms.CheckBox
        Me.cbxScm = New System.Windows.Forms.CheckBox
        Me.cbxDoc = New System.Windows.Forms.CheckBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.gbxLibraryType = New System.Windows.Forms.GroupBox
        Me.txtAltName = New System.Windows.Forms.TextBox
        Me.txtRefName = New System.Windows.Forms.TextBox
        Me.gbxStyle = New System.Windows.Forms.GroupBox
        Me.rbtLib = New System.Windows.Forms.RadioButton
        Me.rbtSingle = New System.Windows.Forms.RadioButton
        Me.gbxLib = New System.Windows.Forms.GroupBox
        Me.dgvLibs = New System.Windows.Forms.DataGridView
        Me.gbxSingle = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdDbFiles = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.gbxLibraryType.SuspendLayout()
        Me.gbxStyle.SuspendLayout()
        Me.gbxLib.SuspendLayout()
        CType(Me.dgvLibs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSingle.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPicsImport
        '
        Me.cmdPicsImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPicsImport.Location = New System.Drawing.Point(12, 428)
        Me.cmdPicsImport.Name = "cmdPicsImport"
        Me.cmdPicsImport.Size = New System.Drawing.Size(94, 28)
        Me.cmdPicsImport.TabIndex = 8
        Me.cmdPicsImport.Text = "OK"
        Me.cmdPicsImport.UseVisualStyleBackColor = True
        '
        'bgwImportPics
        '
        '
        'cbxPcb
        '
        Me.cbxPcb.AutoSize = True
        Me.cbxPcb.Location = New System.Drawing.Point(6, 24)
        Me.cbxPcb.Name = "cbxPcb"
        Me.cbxPcb.Size = New System.Drawing.Size(47, 17)
        Me.cbxPcb.TabIndex = 9
        Me.cbxPcb.Text = "PCB"
        Me.cbxPcb.UseVisualStyleBackColor = True
        '
        'cbxScm
        '
        Me.cbxScm.AutoSize = True
        Me.cbxScm.Location = New System.Drawing.Point(6, 47)
        Me.cbxScm.Name = "cbxScm"
        Me.cbxScm.Size = New System.Drawing.Size(49, 17)
        Me.cbxScm.TabIndex = 10
        Me.cbxScm.Text = "SCM"
        Me.cbxScm.UseVisualStyleBackColor = True
        '
        'cbxDoc
        '
        Me.cbxDoc.AutoSize = True
        Me.cbxDoc.Location = New System.Drawing.Point(6, 70)
        Me.cbxDoc.Name = "cbxDoc"
        Me.cbxDoc.Size = New System.Drawing.Size(91, 17)
        Me.cbxDoc.TabIndex = 11
        Me.cbxDoc.Text = "DOC-Symbols"
        Me.cbxDoc.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(112, 428)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(94, 28)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "Cancel"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'gbxLibraryType
        '
        Me.gbxLibraryType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxLibraryType.Controls.Add(Me.cbxPcb)
        Me.gbxLibraryType.Controls.Add(Me.cbxDoc)
        Me.gbxLibraryType.Controls.Add(Me.cbxScm)
        Me.gbxLibraryType.Location = New System.Drawing.Point(12, 12)
        Me.gbxLibraryType.Name = "gbxLibraryType"
        Me.gbxLibraryType.Size = New System.Drawing.Size(294, 99)
        Me.gbxLibraryType.TabIndex = 13
        Me.gbxLibraryType.TabStop = False
        Me.gbxLibraryType.Text = "Library Type"
        '
        'txtAltName
        '
        Me.txtAltName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAltName.Location = New System.Drawing.Point(108, 43)
        Me.txtAltName.Name = "txtAltName"
        Me.txtAltName.Size = New System.Drawing.Size(180, 20)
        Me.txtAltName.TabIndex = 14
        '
        'txtRefName
        '
        Me.txtRefName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefName.Location = New System.Drawing.Point(108, 17)
        Me.txtRefName.Name = "txtRefName"
        Me.txtRefName.Size = New System.Drawing.Size(180, 20)
        Me.txtRefName.TabIndex = 15
        '
        'gbxStyle
        '
        Me.gbxStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxStyle.Controls.Add(Me.rbtLib)
        Me.gbxStyle.Controls.Add(Me.rbtSingle)
        Me.gbxStyle.Location = New System.Drawing.Point(12, 117)
        Me.gbxStyle.Name = "gbxStyle"
        Me.gbxStyle.Size = New System.Drawing.Size(294, 63)
        Me.gbxStyle.TabIndex = 17
        Me.gbxStyle.TabStop = False
        Me.gbxStyle.Text = "Style"
        '
        'rbtLib
        '
        Me.rbtLib.AutoSize = True
        Me.rbtLib.Location = New System.Drawing.Point(6, 19)
        Me.rbtLib.Name = "rbtLib"
        Me.rbtLib.Size = New System.Drawing.Size(56, 17)
        Me.rbtLib.TabIndex = 1
        Me.rbtLib.Text = "Library"
        Me.rbtLib.UseVisualStyleBackColor = True
        '
        'rbtSingle
        '
        Me.rbtSingle.AutoSize = True
        Me.rbtSingle.Location = New System.Drawing.Point(6, 40)
        Me.rbtSingle.Name = "rbtSingle"
        Me.rbtSingle.Size = New System.Drawing.Size(54, 17)
        Me.rbtSingle.TabIndex = 0
        Me.rbtSingle.Text = "Single"
        Me.rbtSingle.UseVisualStyleBackColor = True
        '
        'gbxLib
        '
        Me.gbxLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxLib.Controls.Add(Me.dgvLibs)
        Me.gbxLib.Location = New System.Drawing.Point(12, 186)
        Me.gbxLib.Name = "gbxLib"
        Me.gbxLib.Size = New System.Drawing.Size(294, 139)
        Me.gbxLib.TabIndex = 18
        Me.gbxLib.TabStop = False
        Me.gbxLib.Text = "Library"
        '
        'dgvLibs
        '
        Me.dgvLibs.AllowUserToAddRows = False
        Me.dgvLibs.AllowUserToDeleteRows = False
        Me.dgvLibs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLibs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLibs.Location = New System.Drawing.Point(6, 19)
        Me.dgvLibs.Name = "dgvLibs"
        Me.dgvLibs.Size = New System.Drawing.Size(282, 114)
        Me.dgvLibs.TabIndex = 0
        '
        'gbxSingle
        '
        Me.gbxSingle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxSingle.Controls.Add(Me.Label2)
        Me.gbxSingle.Controls.Add(Me.Label1)
        Me.gbxSingle.Controls.Add(Me.txtRefName)
        Me.gbxSingle.Controls.Add(Me.txtAltName)
        Me.gbxSingle.Location = New System.Drawing.Point(12, 331)
        Me.gbxSingle.Name = "gbxSingle"
        Me.gbxSingle.Size = New System.Drawing.Size(294, 75)
        Me.gbxSingle.TabIndex = 19
        Me.gbxSingle.TabStop = False
        Me.gbxSingle.Text = "Single"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "AltName:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "RefName:"
        '
        'cmdDbFiles
        '
        Me.cmdDbFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDbFiles.Location = New System.Drawing.Point(212, 394)
        Me.cmdDbFiles.Name = "cmdDbFiles"
        Me.cmdDbFiles.Size = New System.Drawing.Size(94, 28)
        Me.cmdDbFiles.TabIndex = 20
        Me.cmdDbFiles.Text = "Available-Files..."
        Me.cmdDbFiles.UseVisualStyleBackColor = True
        Me.cmdDbFiles.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(212, 428)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 28)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Help"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormReadPics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 468)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdDbFiles)
        Me.Controls.Add(Me.gbxSingle)
        Me.Controls.Add(Me.gbxLib)
        Me.Controls.Add(Me.gbxStyle)
        Me.Controls.Add(Me.gbxLibraryType)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPicsImport)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormReadPics"
        Me.Text = "Import Symbols and Components"
        Me.gbxLibraryType.ResumeLayout(False)
        Me.gbxLibraryType.PerformLayout()
        Me.gbxStyle.ResumeLayout(False)
        Me.gbxStyle.PerformLayout()
        Me.gbxLib.ResumeLayout(False)
        CType(Me.dgvLibs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSingle.ResumeLayout(False)
        Me.gbxSingle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPicsImport As System.Windows.Forms.Button
    Friend WithEvents bgwImportPics As System.ComponentModel.BackgroundWorker
    Friend WithEvents cbxPcb As System.Windows.Forms.CheckBox
    Friend WithEvents cbxScm As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDoc As System.Windows.Forms.CheckBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents gbxLibraryType As System.Windows.Forms.GroupBox
    Friend WithEvents txtAltName As System.Windows.Forms.TextBox
    Friend WithEvents txtRefName As System.Windows.Forms.TextBox
    Friend WithEvents gbxStyle As System.Windows.Forms.GroupBox
    Friend WithEvents rbtLib As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSingle As System.Windows.Forms.RadioButton
    Friend WithEvents gbxLib As System.Windows.Forms.GroupBox
    Friend WithEvents gbxSingle As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvLibs As System.Windows.Forms.DataGridView
    Friend WithEvents cmdDbFiles As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
