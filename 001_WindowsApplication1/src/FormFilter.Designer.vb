<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFilter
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
        Me.dgvFilter = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbxSearchAll = New System.Windows.Forms.CheckBox()
        Me.tsDown = New System.Windows.Forms.ToolStrip()
        Me.tslRecCount = New System.Windows.Forms.ToolStripLabel()
        Me.tslTime = New System.Windows.Forms.ToolStripLabel()
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.bgwRowCounter = New System.ComponentModel.BackgroundWorker()
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tsDown.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvFilter
        '
        Me.dgvFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFilter.Location = New System.Drawing.Point(0, 0)
        Me.dgvFilter.Name = "dgvFilter"
        Me.dgvFilter.Size = New System.Drawing.Size(453, 234)
        Me.dgvFilter.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbxSearchAll)
        Me.Panel1.Controls.Add(Me.tsDown)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 234)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(453, 38)
        Me.Panel1.TabIndex = 1
        '
        'cbxSearchAll
        '
        Me.cbxSearchAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxSearchAll.AutoSize = True
        Me.cbxSearchAll.Location = New System.Drawing.Point(332, 18)
        Me.cbxSearchAll.Name = "cbxSearchAll"
        Me.cbxSearchAll.Size = New System.Drawing.Size(118, 17)
        Me.cbxSearchAll.TabIndex = 2
        Me.cbxSearchAll.Text = "Search in all folders"
        Me.cbxSearchAll.UseVisualStyleBackColor = True
        '
        'tsDown
        '
        Me.tsDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsDown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslRecCount, Me.tslTime, Me.tsbSearch})
        Me.tsDown.Location = New System.Drawing.Point(0, 13)
        Me.tsDown.Name = "tsDown"
        Me.tsDown.Size = New System.Drawing.Size(453, 25)
        Me.tsDown.TabIndex = 1
        Me.tsDown.Text = "ToolStrip1"
        '
        'tslRecCount
        '
        Me.tslRecCount.Name = "tslRecCount"
        Me.tslRecCount.Size = New System.Drawing.Size(13, 22)
        Me.tslRecCount.Text = "0"
        '
        'tslTime
        '
        Me.tslTime.Name = "tslTime"
        Me.tslTime.Size = New System.Drawing.Size(79, 22)
        Me.tslTime.Text = "0000.0000sec."
        '
        'tsbSearch
        '
        Me.tsbSearch.AutoSize = False
        Me.tsbSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSearch.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Size = New System.Drawing.Size(230, 22)
        Me.tsbSearch.Text = "Search"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvFilter)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(453, 234)
        Me.Panel2.TabIndex = 2
        '
        'FormFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 272)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FormFilter"
        Me.Text = "FormFilter"
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsDown.ResumeLayout(False)
        Me.tsDown.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvFilter As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tsDown As System.Windows.Forms.ToolStrip
    Friend WithEvents tslRecCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslTime As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cbxSearchAll As System.Windows.Forms.CheckBox
    Friend WithEvents bgwRowCounter As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
End Class
