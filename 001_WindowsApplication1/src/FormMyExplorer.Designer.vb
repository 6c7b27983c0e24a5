<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMyExplorer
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
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.chkSearchInSubfolders = New System.Windows.Forms.CheckBox
        Me.chkImportAllFiles = New System.Windows.Forms.CheckBox
        Me.bgwFileSearch = New System.ComponentModel.BackgroundWorker
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.clbExtList = New System.Windows.Forms.CheckedListBox
        Me.nudMinFileSize = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.nudMinFileSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trvMain
        '
        Me.trvMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.trvMain.Location = New System.Drawing.Point(12, 12)
        Me.trvMain.Name = "trvMain"
        Me.trvMain.Size = New System.Drawing.Size(236, 246)
        Me.trvMain.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(100, 266)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(82, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Enabled = False
        Me.cmdHelp.Location = New System.Drawing.Point(188, 266)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(82, 23)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Location = New System.Drawing.Point(12, 266)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(82, 23)
        Me.cmdSearch.TabIndex = 4
        Me.cmdSearch.Text = "Apply"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'chkSearchInSubfolders
        '
        Me.chkSearchInSubfolders.AutoSize = True
        Me.chkSearchInSubfolders.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchInSubfolders.Location = New System.Drawing.Point(254, 12)
        Me.chkSearchInSubfolders.Name = "chkSearchInSubfolders"
        Me.chkSearchInSubfolders.Size = New System.Drawing.Size(124, 17)
        Me.chkSearchInSubfolders.TabIndex = 5
        Me.chkSearchInSubfolders.Text = "Search in Subfolders"
        Me.chkSearchInSubfolders.UseVisualStyleBackColor = False
        '
        'chkImportAllFiles
        '
        Me.chkImportAllFiles.AutoSize = True
        Me.chkImportAllFiles.BackColor = System.Drawing.Color.Transparent
        Me.chkImportAllFiles.Location = New System.Drawing.Point(254, 35)
        Me.chkImportAllFiles.Name = "chkImportAllFiles"
        Me.chkImportAllFiles.Size = New System.Drawing.Size(92, 17)
        Me.chkImportAllFiles.TabIndex = 9
        Me.chkImportAllFiles.Text = "Import all Files"
        Me.chkImportAllFiles.UseVisualStyleBackColor = False
        Me.chkImportAllFiles.Visible = False
        '
        'bgwFileSearch
        '
        '
        'SaveFileDialog1
        '
        '
        'clbExtList
        '
        Me.clbExtList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbExtList.FormattingEnabled = True
        Me.clbExtList.Location = New System.Drawing.Point(254, 104)
        Me.clbExtList.Name = "clbExtList"
        Me.clbExtList.Size = New System.Drawing.Size(115, 154)
        Me.clbExtList.TabIndex = 13
        '
        'nudMinFileSize
        '
        Me.nudMinFileSize.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMinFileSize.Location = New System.Drawing.Point(254, 79)
        Me.nudMinFileSize.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudMinFileSize.Name = "nudMinFileSize"
        Me.nudMinFileSize.Size = New System.Drawing.Size(85, 20)
        Me.nudMinFileSize.TabIndex = 14
        Me.nudMinFileSize.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(251, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Minimum file-size:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(345, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "KB"
        '
        'FormMyExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 301)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudMinFileSize)
        Me.Controls.Add(Me.clbExtList)
        Me.Controls.Add(Me.chkImportAllFiles)
        Me.Controls.Add(Me.chkSearchInSubfolders)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.trvMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMyExplorer"
        Me.Text = "File Searcher"
        CType(Me.nudMinFileSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents chkSearchInSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportAllFiles As System.Windows.Forms.CheckBox
    Friend WithEvents bgwFileSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents clbExtList As System.Windows.Forms.CheckedListBox
    Friend WithEvents nudMinFileSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
