<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTree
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTree))
        Me.trvLibTree = New System.Windows.Forms.TreeView()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.cbxSelectSubfolders = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.pnlAllDetails = New System.Windows.Forms.Panel()
        Me.pnlPics = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.picSCM = New System.Windows.Forms.PictureBox()
        Me.picPCB = New System.Windows.Forms.PictureBox()
        Me.pnlPartDetails = New System.Windows.Forms.Panel()
        Me.lblLibraryPath = New System.Windows.Forms.Label()
        Me.txtLibraryPath = New System.Windows.Forms.TextBox()
        Me.lblLibraryAlias = New System.Windows.Forms.Label()
        Me.txtLibraryAlias = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblComponent = New System.Windows.Forms.Label()
        Me.txtComponent = New System.Windows.Forms.TextBox()
        Me.lblSymbol = New System.Windows.Forms.Label()
        Me.txtSymbol = New System.Windows.Forms.TextBox()
        Me.lblPartNumber = New System.Windows.Forms.Label()
        Me.txtPartNumber = New System.Windows.Forms.TextBox()
        Me.lblPartName = New System.Windows.Forms.Label()
        Me.txtPartName = New System.Windows.Forms.TextBox()
        Me.pnlTree = New System.Windows.Forms.Panel()
        Me.pnlBottom.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlAllDetails.SuspendLayout()
        Me.pnlPics.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picSCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPCB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPartDetails.SuspendLayout()
        Me.pnlTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvLibTree
        '
        Me.trvLibTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvLibTree.Location = New System.Drawing.Point(0, 0)
        Me.trvLibTree.Name = "trvLibTree"
        Me.trvLibTree.Size = New System.Drawing.Size(377, 78)
        Me.trvLibTree.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cbxSelectSubfolders)
        Me.pnlBottom.Controls.Add(Me.ToolStrip1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 397)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(377, 31)
        Me.pnlBottom.TabIndex = 1
        '
        'cbxSelectSubfolders
        '
        Me.cbxSelectSubfolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxSelectSubfolders.AutoSize = True
        Me.cbxSelectSubfolders.Location = New System.Drawing.Point(258, 11)
        Me.cbxSelectSubfolders.Name = "cbxSelectSubfolders"
        Me.cbxSelectSubfolders.Size = New System.Drawing.Size(107, 17)
        Me.cbxSelectSubfolders.TabIndex = 1
        Me.cbxSelectSubfolders.Text = "Select subfolders"
        Me.cbxSelectSubfolders.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 6)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(377, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Check"
        '
        'pnlAllDetails
        '
        Me.pnlAllDetails.Controls.Add(Me.pnlPics)
        Me.pnlAllDetails.Controls.Add(Me.pnlPartDetails)
        Me.pnlAllDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAllDetails.Location = New System.Drawing.Point(0, 77)
        Me.pnlAllDetails.Name = "pnlAllDetails"
        Me.pnlAllDetails.Size = New System.Drawing.Size(377, 320)
        Me.pnlAllDetails.TabIndex = 2
        '
        'pnlPics
        '
        Me.pnlPics.Controls.Add(Me.SplitContainer1)
        Me.pnlPics.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPics.Location = New System.Drawing.Point(0, 7)
        Me.pnlPics.Name = "pnlPics"
        Me.pnlPics.Size = New System.Drawing.Size(377, 104)
        Me.pnlPics.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.picSCM)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.picPCB)
        Me.SplitContainer1.Size = New System.Drawing.Size(377, 104)
        Me.SplitContainer1.SplitterDistance = 190
        Me.SplitContainer1.TabIndex = 0
        '
        'picSCM
        '
        Me.picSCM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSCM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSCM.Location = New System.Drawing.Point(0, 0)
        Me.picSCM.Name = "picSCM"
        Me.picSCM.Size = New System.Drawing.Size(190, 104)
        Me.picSCM.TabIndex = 1
        Me.picSCM.TabStop = False
        '
        'picPCB
        '
        Me.picPCB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picPCB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPCB.Location = New System.Drawing.Point(0, 0)
        Me.picPCB.Name = "picPCB"
        Me.picPCB.Size = New System.Drawing.Size(183, 104)
        Me.picPCB.TabIndex = 0
        Me.picPCB.TabStop = False
        '
        'pnlPartDetails
        '
        Me.pnlPartDetails.Controls.Add(Me.lblLibraryPath)
        Me.pnlPartDetails.Controls.Add(Me.txtLibraryPath)
        Me.pnlPartDetails.Controls.Add(Me.lblLibraryAlias)
        Me.pnlPartDetails.Controls.Add(Me.txtLibraryAlias)
        Me.pnlPartDetails.Controls.Add(Me.lblDescription)
        Me.pnlPartDetails.Controls.Add(Me.txtDescription)
        Me.pnlPartDetails.Controls.Add(Me.lblComponent)
        Me.pnlPartDetails.Controls.Add(Me.txtComponent)
        Me.pnlPartDetails.Controls.Add(Me.lblSymbol)
        Me.pnlPartDetails.Controls.Add(Me.txtSymbol)
        Me.pnlPartDetails.Controls.Add(Me.lblPartNumber)
        Me.pnlPartDetails.Controls.Add(Me.txtPartNumber)
        Me.pnlPartDetails.Controls.Add(Me.lblPartName)
        Me.pnlPartDetails.Controls.Add(Me.txtPartName)
        Me.pnlPartDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPartDetails.Location = New System.Drawing.Point(0, 111)
        Me.pnlPartDetails.Name = "pnlPartDetails"
        Me.pnlPartDetails.Size = New System.Drawing.Size(377, 209)
        Me.pnlPartDetails.TabIndex = 1
        '
        'lblLibraryPath
        '
        Me.lblLibraryPath.AutoSize = True
        Me.lblLibraryPath.Location = New System.Drawing.Point(12, 171)
        Me.lblLibraryPath.Name = "lblLibraryPath"
        Me.lblLibraryPath.Size = New System.Drawing.Size(63, 13)
        Me.lblLibraryPath.TabIndex = 13
        Me.lblLibraryPath.Text = "Library-Path"
        '
        'txtLibraryPath
        '
        Me.txtLibraryPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibraryPath.Location = New System.Drawing.Point(80, 168)
        Me.txtLibraryPath.Name = "txtLibraryPath"
        Me.txtLibraryPath.Size = New System.Drawing.Size(294, 20)
        Me.txtLibraryPath.TabIndex = 12
        '
        'lblLibraryAlias
        '
        Me.lblLibraryAlias.AutoSize = True
        Me.lblLibraryAlias.Location = New System.Drawing.Point(12, 145)
        Me.lblLibraryAlias.Name = "lblLibraryAlias"
        Me.lblLibraryAlias.Size = New System.Drawing.Size(63, 13)
        Me.lblLibraryAlias.TabIndex = 11
        Me.lblLibraryAlias.Text = "Library-Alias"
        '
        'txtLibraryAlias
        '
        Me.txtLibraryAlias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibraryAlias.Location = New System.Drawing.Point(80, 142)
        Me.txtLibraryAlias.Name = "txtLibraryAlias"
        Me.txtLibraryAlias.Size = New System.Drawing.Size(294, 20)
        Me.txtLibraryAlias.TabIndex = 10
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(12, 119)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(60, 13)
        Me.lblDescription.TabIndex = 9
        Me.lblDescription.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(80, 116)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(294, 20)
        Me.txtDescription.TabIndex = 8
        '
        'lblComponent
        '
        Me.lblComponent.AutoSize = True
        Me.lblComponent.Location = New System.Drawing.Point(12, 93)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(61, 13)
        Me.lblComponent.TabIndex = 7
        Me.lblComponent.Text = "Component"
        '
        'txtComponent
        '
        Me.txtComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComponent.Location = New System.Drawing.Point(80, 90)
        Me.txtComponent.Name = "txtComponent"
        Me.txtComponent.Size = New System.Drawing.Size(294, 20)
        Me.txtComponent.TabIndex = 6
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Location = New System.Drawing.Point(12, 67)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.TabIndex = 5
        Me.lblSymbol.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSymbol.Location = New System.Drawing.Point(80, 64)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(294, 20)
        Me.txtSymbol.TabIndex = 4
        '
        'lblPartNumber
        '
        Me.lblPartNumber.AutoSize = True
        Me.lblPartNumber.Location = New System.Drawing.Point(12, 41)
        Me.lblPartNumber.Name = "lblPartNumber"
        Me.lblPartNumber.Size = New System.Drawing.Size(61, 13)
        Me.lblPartNumber.TabIndex = 3
        Me.lblPartNumber.Text = "Partnumber"
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartNumber.Location = New System.Drawing.Point(80, 38)
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.Size = New System.Drawing.Size(294, 20)
        Me.txtPartNumber.TabIndex = 2
        '
        'lblPartName
        '
        Me.lblPartName.AutoSize = True
        Me.lblPartName.Location = New System.Drawing.Point(12, 15)
        Me.lblPartName.Name = "lblPartName"
        Me.lblPartName.Size = New System.Drawing.Size(52, 13)
        Me.lblPartName.TabIndex = 1
        Me.lblPartName.Text = "Partname"
        '
        'txtPartName
        '
        Me.txtPartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartName.Location = New System.Drawing.Point(80, 12)
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.Size = New System.Drawing.Size(294, 20)
        Me.txtPartName.TabIndex = 0
        '
        'pnlTree
        '
        Me.pnlTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTree.Controls.Add(Me.trvLibTree)
        Me.pnlTree.Location = New System.Drawing.Point(0, 0)
        Me.pnlTree.Name = "pnlTree"
        Me.pnlTree.Size = New System.Drawing.Size(377, 78)
        Me.pnlTree.TabIndex = 3
        '
        'FormTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 428)
        Me.Controls.Add(Me.pnlAllDetails)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTree)
        Me.Name = "FormTree"
        Me.Text = "FormTree"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlAllDetails.ResumeLayout(False)
        Me.pnlPics.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picSCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPCB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPartDetails.ResumeLayout(False)
        Me.pnlPartDetails.PerformLayout()
        Me.pnlTree.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvLibTree As System.Windows.Forms.TreeView
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlAllDetails As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbxSelectSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPics As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlPartDetails As System.Windows.Forms.Panel
    Friend WithEvents lblLibraryPath As System.Windows.Forms.Label
    Friend WithEvents txtLibraryPath As System.Windows.Forms.TextBox
    Friend WithEvents lblLibraryAlias As System.Windows.Forms.Label
    Friend WithEvents txtLibraryAlias As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblComponent As System.Windows.Forms.Label
    Friend WithEvents txtComponent As System.Windows.Forms.TextBox
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents txtPartNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblPartName As System.Windows.Forms.Label
    Friend WithEvents txtPartName As System.Windows.Forms.TextBox
    Friend WithEvents picSCM As System.Windows.Forms.PictureBox
    Friend WithEvents picPCB As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTree As System.Windows.Forms.Panel
End Class
