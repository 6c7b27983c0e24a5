Partial Class FormDataChooser
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDataChooser))
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        Me.dgvAll = New System.Windows.Forms.DataGridView
        Me.dgvSelected = New System.Windows.Forms.DataGridView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadFormulaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalPlayerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator
        Me.OtherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuickReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportDesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripSeparator
        Me.ManageColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.FileSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalToolsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NoItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetWindowLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomerFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TechnicalSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutSEMediaBaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmsAll = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FilterTitleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStriptxtFilter = New System.Windows.Forms.ToolStripTextBox
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.SearchSameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenWithToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripSeparator
        Me.ExternalToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripSeparator
        Me.ColumnsChooserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripSeparator
        Me.TagEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DelteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenFileFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.dcwLibrary = New WindowControls.DockingWindow
        Me.bngAll = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.txtPagin = New System.Windows.Forms.ToolStripTextBox
        Me.lblPaging = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.lblFileCount = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.dcwSelected = New WindowControls.DockingWindow
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.bgwCopyFiles = New System.ComponentModel.BackgroundWorker
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WinampToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveAsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MediaPlayerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RealPlayerToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.WinampToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ColumnChooserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MoveFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NoMdiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.cmsSelected = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripSeparator
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.PlayAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MediaPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WinampToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DefaultM3UPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.dcwTree = New WindowControls.DockingWindow
        Me.sctTreeMain = New System.Windows.Forms.SplitContainer
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.sctTreeDetails = New System.Windows.Forms.SplitContainer
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.cmsTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripSeparator
        Me.SearchInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TreeSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.YearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TracknrToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimerShowPicDetail = New System.Windows.Forms.Timer(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.dcwWebBrowser = New WindowControls.DockingWindow
        Me.wbbMain = New System.Windows.Forms.WebBrowser
        Me.pnlBrowserTop = New System.Windows.Forms.Panel
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.bgwRename = New System.ComponentModel.BackgroundWorker
        Me.bgwFillDgvAll = New System.ComponentModel.BackgroundWorker
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.bscAll = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingSource3 = New System.Windows.Forms.BindingSource(Me.components)
        Me.PlayAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.dgvAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsAll.SuspendLayout()
        Me.dcwLibrary.ContainerPanel.SuspendLayout()
        CType(Me.bngAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bngAll.SuspendLayout()
        Me.dcwSelected.ContainerPanel.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.cmsSelected.SuspendLayout()
        Me.dcwTree.ContainerPanel.SuspendLayout()
        Me.sctTreeMain.Panel1.SuspendLayout()
        Me.sctTreeMain.Panel2.SuspendLayout()
        Me.sctTreeMain.SuspendLayout()
        Me.sctTreeDetails.Panel1.SuspendLayout()
        Me.sctTreeDetails.Panel2.SuspendLayout()
        Me.sctTreeDetails.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTree.SuspendLayout()
        Me.dcwWebBrowser.ContainerPanel.SuspendLayout()
        Me.pnlBrowserTop.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bscAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvAll
        '
        Me.dgvAll.AllowDrop = True
        Me.dgvAll.AllowUserToAddRows = False
        Me.dgvAll.AllowUserToDeleteRows = False
        Me.dgvAll.AllowUserToOrderColumns = True
        Me.dgvAll.AllowUserToResizeRows = False
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAll.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvAll.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAll.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAll.Location = New System.Drawing.Point(0, 0)
        Me.dgvAll.Name = "dgvAll"
        Me.dgvAll.ReadOnly = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAll.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvAll.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAll.Size = New System.Drawing.Size(469, 109)
        Me.dgvAll.TabIndex = 0
        '
        'dgvSelected
        '
        Me.dgvSelected.AllowDrop = True
        Me.dgvSelected.AllowUserToAddRows = False
        Me.dgvSelected.AllowUserToOrderColumns = True
        Me.dgvSelected.AllowUserToResizeRows = False
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelected.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvSelected.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelected.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSelected.Location = New System.Drawing.Point(0, 0)
        Me.dgvSelected.Name = "dgvSelected"
        Me.dgvSelected.ReadOnly = True
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelected.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvSelected.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelected.Size = New System.Drawing.Size(335, 190)
        Me.dgvSelected.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(12, 481)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Visible = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Location = New System.Drawing.Point(182, 481)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(82, 23)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(97, 481)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(955, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripMenuItem28, Me.LoadFormulaToolStripMenuItem, Me.ToolStripMenuItem1, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExportAsToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NewToolStripMenuItem.Text = "New Playlist..."
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(156, 6)
        '
        'LoadFormulaToolStripMenuItem
        '
        Me.LoadFormulaToolStripMenuItem.Name = "LoadFormulaToolStripMenuItem"
        Me.LoadFormulaToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.LoadFormulaToolStripMenuItem.Text = "Open Playlist..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save as..."
        '
        'ExportAsToolStripMenuItem
        '
        Me.ExportAsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExternalPlayerToolStripMenuItem1, Me.ToolStripMenuItem17, Me.OtherToolStripMenuItem1})
        Me.ExportAsToolStripMenuItem.Name = "ExportAsToolStripMenuItem"
        Me.ExportAsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExportAsToolStripMenuItem.Text = "Export to..."
        '
        'ExternalPlayerToolStripMenuItem1
        '
        Me.ExternalPlayerToolStripMenuItem1.Name = "ExternalPlayerToolStripMenuItem1"
        Me.ExternalPlayerToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ExternalPlayerToolStripMenuItem1.Text = "External Player..."
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(167, 6)
        '
        'OtherToolStripMenuItem1
        '
        Me.OtherToolStripMenuItem1.Name = "OtherToolStripMenuItem1"
        Me.OtherToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.OtherToolStripMenuItem1.Text = "Other..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickReplaceToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'QuickReplaceToolStripMenuItem
        '
        Me.QuickReplaceToolStripMenuItem.Name = "QuickReplaceToolStripMenuItem"
        Me.QuickReplaceToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.QuickReplaceToolStripMenuItem.Text = "Quick replace..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportDesignToolStripMenuItem, Me.HideToolStripMenuItem, Me.ToolStripMenuItem32, Me.ManageColumnsToolStripMenuItem, Me.ToolStripMenuItem14, Me.FileSearchToolStripMenuItem, Me.RefreshToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ReportDesignToolStripMenuItem
        '
        Me.ReportDesignToolStripMenuItem.Name = "ReportDesignToolStripMenuItem"
        Me.ReportDesignToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ReportDesignToolStripMenuItem.Text = "Report Designer"
        Me.ReportDesignToolStripMenuItem.Visible = False
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.HideToolStripMenuItem.Text = "Hide Modus"
        Me.HideToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(163, 6)
        Me.ToolStripMenuItem32.Visible = False
        '
        'ManageColumnsToolStripMenuItem
        '
        Me.ManageColumnsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LibraryToolStripMenuItem, Me.PlaylistToolStripMenuItem})
        Me.ManageColumnsToolStripMenuItem.Name = "ManageColumnsToolStripMenuItem"
        Me.ManageColumnsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ManageColumnsToolStripMenuItem.Text = "Manage Columns"
        '
        'LibraryToolStripMenuItem
        '
        Me.LibraryToolStripMenuItem.Name = "LibraryToolStripMenuItem"
        Me.LibraryToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.LibraryToolStripMenuItem.Text = "Library"
        Me.LibraryToolStripMenuItem.Visible = False
        '
        'PlaylistToolStripMenuItem
        '
        Me.PlaylistToolStripMenuItem.Name = "PlaylistToolStripMenuItem"
        Me.PlaylistToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.PlaylistToolStripMenuItem.Text = "Playlist"
        Me.PlaylistToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(163, 6)
        '
        'FileSearchToolStripMenuItem
        '
        Me.FileSearchToolStripMenuItem.Name = "FileSearchToolStripMenuItem"
        Me.FileSearchToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.FileSearchToolStripMenuItem.Text = "Refresh library"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh view"
        Me.RefreshToolStripMenuItem.Visible = False
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchOptionsToolStripMenuItem, Me.FilenameToolStripMenuItem, Me.ExternalToolsToolStripMenuItem1, Me.ToolStripMenuItem13, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'SearchOptionsToolStripMenuItem
        '
        Me.SearchOptionsToolStripMenuItem.Name = "SearchOptionsToolStripMenuItem"
        Me.SearchOptionsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SearchOptionsToolStripMenuItem.Text = "Search Options..."
        Me.SearchOptionsToolStripMenuItem.Visible = False
        '
        'FilenameToolStripMenuItem
        '
        Me.FilenameToolStripMenuItem.Name = "FilenameToolStripMenuItem"
        Me.FilenameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FilenameToolStripMenuItem.Text = "Filename..."
        Me.FilenameToolStripMenuItem.Visible = False
        '
        'ExternalToolsToolStripMenuItem1
        '
        Me.ExternalToolsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoItemsToolStripMenuItem})
        Me.ExternalToolsToolStripMenuItem1.Name = "ExternalToolsToolStripMenuItem1"
        Me.ExternalToolsToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ExternalToolsToolStripMenuItem1.Text = "My Tools"
        '
        'NoItemsToolStripMenuItem
        '
        Me.NoItemsToolStripMenuItem.Name = "NoItemsToolStripMenuItem"
        Me.NoItemsToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.NoItemsToolStripMenuItem.Text = "No Items"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(167, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetWindowLayoutToolStripMenuItem, Me.ToolStripMenuItem15, Me.ColorToolStripMenuItem, Me.TestToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.WindowToolStripMenuItem.Text = "Window"
        '
        'ResetWindowLayoutToolStripMenuItem
        '
        Me.ResetWindowLayoutToolStripMenuItem.Name = "ResetWindowLayoutToolStripMenuItem"
        Me.ResetWindowLayoutToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ResetWindowLayoutToolStripMenuItem.Text = "Reset Window Layout"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(187, 6)
        Me.ToolStripMenuItem15.Visible = False
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ColorToolStripMenuItem.Text = "Color..."
        Me.ColorToolStripMenuItem.Visible = False
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.TestToolStripMenuItem.Text = "test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerFeedbackToolStripMenuItem, Me.TechnicalSupportToolStripMenuItem, Me.NewsToolStripMenuItem, Me.ToolStripMenuItem35, Me.AboutSEMediaBaseToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'CustomerFeedbackToolStripMenuItem
        '
        Me.CustomerFeedbackToolStripMenuItem.Name = "CustomerFeedbackToolStripMenuItem"
        Me.CustomerFeedbackToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CustomerFeedbackToolStripMenuItem.Text = "Customer Feedback"
        '
        'TechnicalSupportToolStripMenuItem
        '
        Me.TechnicalSupportToolStripMenuItem.Name = "TechnicalSupportToolStripMenuItem"
        Me.TechnicalSupportToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TechnicalSupportToolStripMenuItem.Text = "Technical Support"
        '
        'NewsToolStripMenuItem
        '
        Me.NewsToolStripMenuItem.Name = "NewsToolStripMenuItem"
        Me.NewsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.NewsToolStripMenuItem.Text = "News and Updates"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(208, 6)
        '
        'AboutSEMediaBaseToolStripMenuItem
        '
        Me.AboutSEMediaBaseToolStripMenuItem.Name = "AboutSEMediaBaseToolStripMenuItem"
        Me.AboutSEMediaBaseToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AboutSEMediaBaseToolStripMenuItem.Text = "About SE-Playlist Manager"
        '
        'cmsAll
        '
        Me.cmsAll.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterTitleToolStripMenuItem1, Me.ToolStriptxtFilter, Me.FilterToolStripMenuItem, Me.ToolStripMenuItem4, Me.SearchSameToolStripMenuItem, Me.ToolStripMenuItem34, Me.OpenToolStripMenuItem, Me.OpenWithToolStripMenuItem, Me.ToolStripMenuItem30, Me.ExternalToolsToolStripMenuItem, Me.ToolStripMenuItem27, Me.ColumnsChooserToolStripMenuItem, Me.ToolStripMenuItem5, Me.MoveToolStripMenuItem, Me.CopyToolStripMenuItem, Me.ToolStripMenuItem29, Me.TagEditorToolStripMenuItem, Me.RenameToolStripMenuItem, Me.DelteToolStripMenuItem, Me.ToolStripMenuItem31, Me.OpenFileFolderToolStripMenuItem})
        Me.cmsAll.Name = "cmsAll"
        Me.cmsAll.Size = New System.Drawing.Size(179, 355)
        '
        'FilterTitleToolStripMenuItem1
        '
        Me.FilterTitleToolStripMenuItem1.Name = "FilterTitleToolStripMenuItem1"
        Me.FilterTitleToolStripMenuItem1.Size = New System.Drawing.Size(178, 22)
        Me.FilterTitleToolStripMenuItem1.Text = "Filter:"
        '
        'ToolStriptxtFilter
        '
        Me.ToolStriptxtFilter.Name = "ToolStriptxtFilter"
        Me.ToolStriptxtFilter.Size = New System.Drawing.Size(100, 21)
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.FilterToolStripMenuItem.Text = "Clear Filter"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(175, 6)
        '
        'SearchSameToolStripMenuItem
        '
        Me.SearchSameToolStripMenuItem.Name = "SearchSameToolStripMenuItem"
        Me.SearchSameToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SearchSameToolStripMenuItem.Text = "Search same"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(175, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'OpenWithToolStripMenuItem
        '
        Me.OpenWithToolStripMenuItem.Name = "OpenWithToolStripMenuItem"
        Me.OpenWithToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.OpenWithToolStripMenuItem.Text = "Open with..."
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(175, 6)
        '
        'ExternalToolsToolStripMenuItem
        '
        Me.ExternalToolsToolStripMenuItem.Name = "ExternalToolsToolStripMenuItem"
        Me.ExternalToolsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ExternalToolsToolStripMenuItem.Text = "My Tools"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(175, 6)
        '
        'ColumnsChooserToolStripMenuItem
        '
        Me.ColumnsChooserToolStripMenuItem.Name = "ColumnsChooserToolStripMenuItem"
        Me.ColumnsChooserToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ColumnsChooserToolStripMenuItem.Text = "Manage Columns..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(175, 6)
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MoveToolStripMenuItem.Text = "Move..."
        Me.MoveToolStripMenuItem.Visible = False
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.CopyToolStripMenuItem.Text = "Copy Fullpath"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(175, 6)
        Me.ToolStripMenuItem29.Visible = False
        '
        'TagEditorToolStripMenuItem
        '
        Me.TagEditorToolStripMenuItem.Name = "TagEditorToolStripMenuItem"
        Me.TagEditorToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.TagEditorToolStripMenuItem.Text = "MP3-Tag-Editor"
        Me.TagEditorToolStripMenuItem.Visible = False
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.RenameToolStripMenuItem.Text = "Rename..."
        '
        'DelteToolStripMenuItem
        '
        Me.DelteToolStripMenuItem.Name = "DelteToolStripMenuItem"
        Me.DelteToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.DelteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(175, 6)
        '
        'OpenFileFolderToolStripMenuItem
        '
        Me.OpenFileFolderToolStripMenuItem.Name = "OpenFileFolderToolStripMenuItem"
        Me.OpenFileFolderToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.OpenFileFolderToolStripMenuItem.Text = "Explorer..."
        '
        'dcwLibrary
        '
        Me.dcwLibrary.AllowDrop = True
        Me.dcwLibrary.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwLibrary.BodyBackcolor = System.Drawing.SystemColors.Window
        Me.dcwLibrary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwLibrary.ContainerPanel
        '
        Me.dcwLibrary.ContainerPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dcwLibrary.ContainerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.dcwLibrary.ContainerPanel.Controls.Add(Me.dgvAll)
        Me.dcwLibrary.ContainerPanel.Controls.Add(Me.bngAll)
        Me.dcwLibrary.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwLibrary.ContainerPanel.Name = "ContainerPanel"
        Me.dcwLibrary.ContainerPanel.Size = New System.Drawing.Size(469, 134)
        Me.dcwLibrary.ContainerPanel.TabIndex = 0
        Me.dcwLibrary.HeaderColor = System.Drawing.Color.Black
        Me.dcwLibrary.HeaderText = "Library"
        Me.dcwLibrary.Location = New System.Drawing.Point(244, 27)
        Me.dcwLibrary.Moveable = False
        Me.dcwLibrary.MyActiveLayout = True
        Me.dcwLibrary.Name = "dcwLibrary"
        Me.dcwLibrary.ShowOrientation = True
        Me.dcwLibrary.Size = New System.Drawing.Size(480, 162)
        Me.dcwLibrary.TabIndex = 14
        '
        'bngAll
        '
        Me.bngAll.AddNewItem = Nothing
        Me.bngAll.CountItem = Me.ToolStripLabel1
        Me.bngAll.DeleteItem = Nothing
        Me.bngAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bngAll.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton1, Me.txtPagin, Me.lblPaging, Me.ToolStripButton2, Me.ToolStripButton8, Me.ToolStripSeparator13, Me.lblFileCount, Me.ToolStripSeparator11, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator9, Me.ToolStripTextBox1, Me.ToolStripLabel1, Me.ToolStripSeparator10, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator12})
        Me.bngAll.Location = New System.Drawing.Point(0, 109)
        Me.bngAll.MoveFirstItem = Me.ToolStripButton3
        Me.bngAll.MoveLastItem = Me.ToolStripButton6
        Me.bngAll.MoveNextItem = Me.ToolStripButton5
        Me.bngAll.MovePreviousItem = Me.ToolStripButton4
        Me.bngAll.Name = "bngAll"
        Me.bngAll.PositionItem = Me.ToolStripTextBox1
        Me.bngAll.Size = New System.Drawing.Size(469, 25)
        Me.bngAll.TabIndex = 5
        Me.bngAll.Text = "BindingNavigator2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel1.Text = "of {0}"
        Me.ToolStripLabel1.ToolTipText = "Total number of items"
        Me.ToolStripLabel1.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "Move first"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Move previous"
        '
        'txtPagin
        '
        Me.txtPagin.BackColor = System.Drawing.Color.Silver
        Me.txtPagin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPagin.Name = "txtPagin"
        Me.txtPagin.ReadOnly = True
        Me.txtPagin.Size = New System.Drawing.Size(60, 25)
        Me.txtPagin.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPaging
        '
        Me.lblPaging.BackColor = System.Drawing.Color.Transparent
        Me.lblPaging.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPaging.Name = "lblPaging"
        Me.lblPaging.Size = New System.Drawing.Size(36, 22)
        Me.lblPaging.Text = "of {0}"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Move next"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "Move last"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'lblFileCount
        '
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.Size = New System.Drawing.Size(37, 22)
        Me.lblFileCount.Text = "0 Files"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator11.Visible = False
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Move first"
        Me.ToolStripButton3.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Move previous"
        Me.ToolStripButton4.Visible = False
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator9.Visible = False
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.AccessibleName = "Position"
        Me.ToolStripTextBox1.AutoSize = False
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(50, 21)
        Me.ToolStripTextBox1.Text = "0"
        Me.ToolStripTextBox1.ToolTipText = "Current position"
        Me.ToolStripTextBox1.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator10.Visible = False
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "Move next"
        Me.ToolStripButton5.Visible = False
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.RightToLeftAutoMirrorImage = True
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Move last"
        Me.ToolStripButton6.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator12.Visible = False
        '
        'dcwSelected
        '
        Me.dcwSelected.AllowDrop = True
        Me.dcwSelected.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwSelected.BodyBackcolor = System.Drawing.SystemColors.Window
        Me.dcwSelected.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwSelected.ContainerPanel
        '
        Me.dcwSelected.ContainerPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dcwSelected.ContainerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.dcwSelected.ContainerPanel.Controls.Add(Me.dgvSelected)
        Me.dcwSelected.ContainerPanel.Controls.Add(Me.BindingNavigator1)
        Me.dcwSelected.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwSelected.ContainerPanel.Name = "ContainerPanel"
        Me.dcwSelected.ContainerPanel.Size = New System.Drawing.Size(335, 215)
        Me.dcwSelected.ContainerPanel.TabIndex = 0
        Me.dcwSelected.HeaderColor = System.Drawing.Color.Black
        Me.dcwSelected.HeaderText = "Playlist"
        Me.dcwSelected.Location = New System.Drawing.Point(523, 222)
        Me.dcwSelected.Moveable = False
        Me.dcwSelected.MyActiveLayout = True
        Me.dcwSelected.Name = "dcwSelected"
        Me.dcwSelected.ShowOrientation = True
        Me.dcwSelected.Size = New System.Drawing.Size(346, 243)
        Me.dcwSelected.TabIndex = 15
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 190)
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.Size = New System.Drawing.Size(335, 25)
        Me.BindingNavigator1.TabIndex = 2
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = "Add new"
        Me.BindingNavigatorAddNewItem.Visible = False
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(36, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Delete"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.BackColor = System.Drawing.Color.Silver
        Me.BindingNavigatorPositionItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.AddToListToolStripMenuItem, Me.ToolStripMenuItem7, Me.ToolStripSeparator1, Me.SaveAsToolStripMenuItem1, Me.ExportToToolStripMenuItem, Me.ToolStripSeparator2, Me.ColumnChooserToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripSeparator4, Me.MoveFilesToolStripMenuItem, Me.NoMdiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "cmsAlias"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 248)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem6.Text = "Start"
        '
        'AddToListToolStripMenuItem
        '
        Me.AddToListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WinampToolStripMenuItem2})
        Me.AddToListToolStripMenuItem.Name = "AddToListToolStripMenuItem"
        Me.AddToListToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AddToListToolStripMenuItem.Text = "Add to"
        Me.AddToListToolStripMenuItem.Visible = False
        '
        'WinampToolStripMenuItem2
        '
        Me.WinampToolStripMenuItem2.Name = "WinampToolStripMenuItem2"
        Me.WinampToolStripMenuItem2.Size = New System.Drawing.Size(123, 22)
        Me.WinampToolStripMenuItem2.Text = "Winamp"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ExternalToolStripMenuItem})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem7.Text = "Send to"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem8.Text = "Media Player"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem9.Text = "Real Player"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem10.Text = "Winamp"
        '
        'ExternalToolStripMenuItem
        '
        Me.ExternalToolStripMenuItem.Name = "ExternalToolStripMenuItem"
        Me.ExternalToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExternalToolStripMenuItem.Text = "External Player..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'SaveAsToolStripMenuItem1
        '
        Me.SaveAsToolStripMenuItem1.Name = "SaveAsToolStripMenuItem1"
        Me.SaveAsToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.SaveAsToolStripMenuItem1.Text = "Save as ..."
        '
        'ExportToToolStripMenuItem
        '
        Me.ExportToToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MediaPlayerToolStripMenuItem1, Me.RealPlayerToolStripMenuItem2, Me.WinampToolStripMenuItem6})
        Me.ExportToToolStripMenuItem.Name = "ExportToToolStripMenuItem"
        Me.ExportToToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExportToToolStripMenuItem.Text = "Export to"
        '
        'MediaPlayerToolStripMenuItem1
        '
        Me.MediaPlayerToolStripMenuItem1.Name = "MediaPlayerToolStripMenuItem1"
        Me.MediaPlayerToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.MediaPlayerToolStripMenuItem1.Text = "Media Player..."
        '
        'RealPlayerToolStripMenuItem2
        '
        Me.RealPlayerToolStripMenuItem2.Name = "RealPlayerToolStripMenuItem2"
        Me.RealPlayerToolStripMenuItem2.Size = New System.Drawing.Size(158, 22)
        Me.RealPlayerToolStripMenuItem2.Text = "Real Player..."
        '
        'WinampToolStripMenuItem6
        '
        Me.WinampToolStripMenuItem6.Name = "WinampToolStripMenuItem6"
        Me.WinampToolStripMenuItem6.Size = New System.Drawing.Size(158, 22)
        Me.WinampToolStripMenuItem6.Text = "Winamp..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'ColumnChooserToolStripMenuItem
        '
        Me.ColumnChooserToolStripMenuItem.Name = "ColumnChooserToolStripMenuItem"
        Me.ColumnChooserToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ColumnChooserToolStripMenuItem.Text = "Column-Chooser"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem11.Text = "Delete from List"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem12.Text = "Clear List"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'MoveFilesToolStripMenuItem
        '
        Me.MoveFilesToolStripMenuItem.Name = "MoveFilesToolStripMenuItem"
        Me.MoveFilesToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.MoveFilesToolStripMenuItem.Text = "Move Files"
        '
        'NoMdiToolStripMenuItem
        '
        Me.NoMdiToolStripMenuItem.Name = "NoMdiToolStripMenuItem"
        Me.NoMdiToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.NoMdiToolStripMenuItem.Text = "No mdi"
        '
        'cmsSelected
        '
        Me.cmsSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItem19, Me.ToolStripSeparator5, Me.PlayAllToolStripMenuItem1, Me.PlayAllToolStripMenuItem, Me.SaveToolStripMenuItem1, Me.ToolStripMenuItem18, Me.ToolStripSeparator6, Me.ToolStripMenuItem23, Me.ToolStripSeparator7, Me.DeleteToolStripMenuItem, Me.ClearListToolStripMenuItem, Me.ToolStripSeparator8, Me.ToolStripMenuItem24, Me.ToolStripMenuItem25})
        Me.cmsSelected.Name = "cmsAlias"
        Me.cmsSelected.Size = New System.Drawing.Size(162, 314)
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.PlayToolStripMenuItem.Text = "Open"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem3.Text = "Add to"
        Me.ToolStripMenuItem3.Visible = False
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripMenuItem16.Text = "Winamp"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExternalPlayerToolStripMenuItem, Me.ToolStripMenuItem36, Me.OtherToolStripMenuItem})
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem19.Text = "Export to"
        '
        'ExternalPlayerToolStripMenuItem
        '
        Me.ExternalPlayerToolStripMenuItem.Name = "ExternalPlayerToolStripMenuItem"
        Me.ExternalPlayerToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExternalPlayerToolStripMenuItem.Text = "External Player..."
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(167, 6)
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OtherToolStripMenuItem.Text = "Other..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(158, 6)
        '
        'PlayAllToolStripMenuItem
        '
        Me.PlayAllToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MediaPlayerToolStripMenuItem, Me.RealPlayerToolStripMenuItem, Me.WinampToolStripMenuItem1, Me.DefaultM3UPlayerToolStripMenuItem, Me.ImageViewerToolStripMenuItem})
        Me.PlayAllToolStripMenuItem.Name = "PlayAllToolStripMenuItem"
        Me.PlayAllToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.PlayAllToolStripMenuItem.Text = "Open all with..."
        Me.PlayAllToolStripMenuItem.Visible = False
        '
        'MediaPlayerToolStripMenuItem
        '
        Me.MediaPlayerToolStripMenuItem.Name = "MediaPlayerToolStripMenuItem"
        Me.MediaPlayerToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MediaPlayerToolStripMenuItem.Text = "Media Player"
        '
        'RealPlayerToolStripMenuItem
        '
        Me.RealPlayerToolStripMenuItem.Name = "RealPlayerToolStripMenuItem"
        Me.RealPlayerToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.RealPlayerToolStripMenuItem.Text = "Real Player"
        '
        'WinampToolStripMenuItem1
        '
        Me.WinampToolStripMenuItem1.Name = "WinampToolStripMenuItem1"
        Me.WinampToolStripMenuItem1.Size = New System.Drawing.Size(178, 22)
        Me.WinampToolStripMenuItem1.Text = "Winamp"
        '
        'DefaultM3UPlayerToolStripMenuItem
        '
        Me.DefaultM3UPlayerToolStripMenuItem.Name = "DefaultM3UPlayerToolStripMenuItem"
        Me.DefaultM3UPlayerToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.DefaultM3UPlayerToolStripMenuItem.Text = "Default M3U-Player"
        '
        'ImageViewerToolStripMenuItem
        '
        Me.ImageViewerToolStripMenuItem.Name = "ImageViewerToolStripMenuItem"
        Me.ImageViewerToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ImageViewerToolStripMenuItem.Text = "Image-Viewer"
        Me.ImageViewerToolStripMenuItem.Visible = False
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.SaveToolStripMenuItem1.Text = "Save"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem18.Text = "Save as ..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(158, 6)
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem23.Text = "Manage Column"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(158, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete from List"
        '
        'ClearListToolStripMenuItem
        '
        Me.ClearListToolStripMenuItem.Name = "ClearListToolStripMenuItem"
        Me.ClearListToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ClearListToolStripMenuItem.Text = "Clear List"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(158, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem24.Text = "Move Files"
        Me.ToolStripMenuItem24.Visible = False
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem25.Text = "No mdi"
        Me.ToolStripMenuItem25.Visible = False
        '
        'dcwTree
        '
        Me.dcwTree.AllowDrop = True
        Me.dcwTree.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwTree.BodyBackcolor = System.Drawing.SystemColors.Window
        Me.dcwTree.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwTree.ContainerPanel
        '
        Me.dcwTree.ContainerPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dcwTree.ContainerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.dcwTree.ContainerPanel.Controls.Add(Me.sctTreeMain)
        Me.dcwTree.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwTree.ContainerPanel.Name = "ContainerPanel"
        Me.dcwTree.ContainerPanel.Size = New System.Drawing.Size(199, 340)
        Me.dcwTree.ContainerPanel.TabIndex = 0
        Me.dcwTree.HeaderColor = System.Drawing.Color.Black
        Me.dcwTree.HeaderText = "Media-Tree"
        Me.dcwTree.Location = New System.Drawing.Point(12, 42)
        Me.dcwTree.Moveable = False
        Me.dcwTree.MyActiveLayout = True
        Me.dcwTree.Name = "dcwTree"
        Me.dcwTree.ShowOrientation = True
        Me.dcwTree.Size = New System.Drawing.Size(210, 368)
        Me.dcwTree.TabIndex = 16
        '
        'sctTreeMain
        '
        Me.sctTreeMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sctTreeMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.sctTreeMain.Location = New System.Drawing.Point(0, 0)
        Me.sctTreeMain.Name = "sctTreeMain"
        Me.sctTreeMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sctTreeMain.Panel1
        '
        Me.sctTreeMain.Panel1.Controls.Add(Me.trvMain)
        '
        'sctTreeMain.Panel2
        '
        Me.sctTreeMain.Panel2.Controls.Add(Me.sctTreeDetails)
        Me.sctTreeMain.Size = New System.Drawing.Size(199, 340)
        Me.sctTreeMain.SplitterDistance = 152
        Me.sctTreeMain.TabIndex = 18
        '
        'trvMain
        '
        Me.trvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvMain.Location = New System.Drawing.Point(0, 0)
        Me.trvMain.Name = "trvMain"
        Me.trvMain.Size = New System.Drawing.Size(199, 152)
        Me.trvMain.TabIndex = 0
        '
        'sctTreeDetails
        '
        Me.sctTreeDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sctTreeDetails.Location = New System.Drawing.Point(0, 0)
        Me.sctTreeDetails.Name = "sctTreeDetails"
        Me.sctTreeDetails.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sctTreeDetails.Panel1
        '
        Me.sctTreeDetails.Panel1.Controls.Add(Me.picPreview)
        Me.sctTreeDetails.Panel1.Controls.Add(Me.PictureBox1)
        Me.sctTreeDetails.Panel1MinSize = 50
        '
        'sctTreeDetails.Panel2
        '
        Me.sctTreeDetails.Panel2.Controls.Add(Me.dgvDetails)
        Me.sctTreeDetails.Panel2MinSize = 50
        Me.sctTreeDetails.Size = New System.Drawing.Size(199, 184)
        Me.sctTreeDetails.SplitterDistance = 90
        Me.sctTreeDetails.TabIndex = 0
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.Color.Black
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPreview.Location = New System.Drawing.Point(0, 0)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(199, 90)
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 90)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDetails.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvDetails.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvDetails.Size = New System.Drawing.Size(199, 90)
        Me.dgvDetails.TabIndex = 17
        '
        'cmsTree
        '
        Me.cmsTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem, Me.ToolStripMenuItem26, Me.SearchInToolStripMenuItem, Me.TreeSourceToolStripMenuItem})
        Me.cmsTree.Name = "cmsTree"
        Me.cmsTree.Size = New System.Drawing.Size(164, 76)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(160, 6)
        '
        'SearchInToolStripMenuItem
        '
        Me.SearchInToolStripMenuItem.Name = "SearchInToolStripMenuItem"
        Me.SearchInToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SearchInToolStripMenuItem.Text = "Clear Tree-Filter"
        '
        'TreeSourceToolStripMenuItem
        '
        Me.TreeSourceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtistToolStripMenuItem, Me.AlbumToolStripMenuItem, Me.GenreToolStripMenuItem, Me.YearToolStripMenuItem, Me.TracknrToolStripMenuItem})
        Me.TreeSourceToolStripMenuItem.Name = "TreeSourceToolStripMenuItem"
        Me.TreeSourceToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.TreeSourceToolStripMenuItem.Text = "Tree - Source"
        '
        'ArtistToolStripMenuItem
        '
        Me.ArtistToolStripMenuItem.Name = "ArtistToolStripMenuItem"
        Me.ArtistToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.ArtistToolStripMenuItem.Text = "Artist"
        '
        'AlbumToolStripMenuItem
        '
        Me.AlbumToolStripMenuItem.Name = "AlbumToolStripMenuItem"
        Me.AlbumToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.AlbumToolStripMenuItem.Text = "Album"
        '
        'GenreToolStripMenuItem
        '
        Me.GenreToolStripMenuItem.Name = "GenreToolStripMenuItem"
        Me.GenreToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.GenreToolStripMenuItem.Text = "Genre"
        '
        'YearToolStripMenuItem
        '
        Me.YearToolStripMenuItem.Name = "YearToolStripMenuItem"
        Me.YearToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.YearToolStripMenuItem.Text = "Year"
        '
        'TracknrToolStripMenuItem
        '
        Me.TracknrToolStripMenuItem.Name = "TracknrToolStripMenuItem"
        Me.TracknrToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.TracknrToolStripMenuItem.Text = "Tracknr"
        '
        'dcwWebBrowser
        '
        Me.dcwWebBrowser.AllowDrop = True
        Me.dcwWebBrowser.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwWebBrowser.BodyBackcolor = System.Drawing.SystemColors.Window
        Me.dcwWebBrowser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwWebBrowser.ContainerPanel
        '
        Me.dcwWebBrowser.ContainerPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dcwWebBrowser.ContainerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.dcwWebBrowser.ContainerPanel.Controls.Add(Me.wbbMain)
        Me.dcwWebBrowser.ContainerPanel.Controls.Add(Me.pnlBrowserTop)
        Me.dcwWebBrowser.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwWebBrowser.ContainerPanel.Name = "ContainerPanel"
        Me.dcwWebBrowser.ContainerPanel.Size = New System.Drawing.Size(247, 175)
        Me.dcwWebBrowser.ContainerPanel.TabIndex = 0
        Me.dcwWebBrowser.HeaderColor = System.Drawing.Color.Black
        Me.dcwWebBrowser.HeaderText = "WebBrowser"
        Me.dcwWebBrowser.Location = New System.Drawing.Point(244, 195)
        Me.dcwWebBrowser.Moveable = False
        Me.dcwWebBrowser.MyActiveLayout = True
        Me.dcwWebBrowser.Name = "dcwWebBrowser"
        Me.dcwWebBrowser.ShowOrientation = True
        Me.dcwWebBrowser.Size = New System.Drawing.Size(258, 203)
        Me.dcwWebBrowser.TabIndex = 17
        Me.dcwWebBrowser.Visible = False
        '
        'wbbMain
        '
        Me.wbbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbbMain.Location = New System.Drawing.Point(0, 32)
        Me.wbbMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbbMain.Name = "wbbMain"
        Me.wbbMain.Size = New System.Drawing.Size(247, 143)
        Me.wbbMain.TabIndex = 0
        '
        'pnlBrowserTop
        '
        Me.pnlBrowserTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlBrowserTop.Controls.Add(Me.txtUrl)
        Me.pnlBrowserTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBrowserTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlBrowserTop.Name = "pnlBrowserTop"
        Me.pnlBrowserTop.Size = New System.Drawing.Size(247, 32)
        Me.pnlBrowserTop.TabIndex = 0
        '
        'txtUrl
        '
        Me.txtUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUrl.Location = New System.Drawing.Point(203, 6)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(41, 20)
        Me.txtUrl.TabIndex = 1
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackgroundImage = CType(resources.GetObject("cmdAdd.BackgroundImage"), System.Drawing.Image)
        Me.cmdAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdAdd.Location = New System.Drawing.Point(297, 479)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(26, 26)
        Me.cmdAdd.TabIndex = 8
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.Visible = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button2.Location = New System.Drawing.Point(393, 479)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 26)
        Me.Button2.TabIndex = 6
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.BackgroundImage = CType(resources.GetObject("cmdRemove.BackgroundImage"), System.Drawing.Image)
        Me.cmdRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRemove.Location = New System.Drawing.Point(329, 479)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(26, 26)
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.UseVisualStyleBackColor = True
        Me.cmdRemove.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button1.Location = New System.Drawing.Point(361, 479)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 26)
        Me.Button1.TabIndex = 5
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'PlayAllToolStripMenuItem1
        '
        Me.PlayAllToolStripMenuItem1.Name = "PlayAllToolStripMenuItem1"
        Me.PlayAllToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.PlayAllToolStripMenuItem1.Text = "Play all"
        '
        'FormDataChooser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 514)
        Me.Controls.Add(Me.dcwSelected)
        Me.Controls.Add(Me.dcwWebBrowser)
        Me.Controls.Add(Me.dcwTree)
        Me.Controls.Add(Me.dcwLibrary)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormDataChooser"
        Me.Text = "Data"
        CType(Me.dgvAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsAll.ResumeLayout(False)
        Me.cmsAll.PerformLayout()
        Me.dcwLibrary.ContainerPanel.ResumeLayout(False)
        Me.dcwLibrary.ContainerPanel.PerformLayout()
        CType(Me.bngAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bngAll.ResumeLayout(False)
        Me.bngAll.PerformLayout()
        Me.dcwSelected.ContainerPanel.ResumeLayout(False)
        Me.dcwSelected.ContainerPanel.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.cmsSelected.ResumeLayout(False)
        Me.dcwTree.ContainerPanel.ResumeLayout(False)
        Me.sctTreeMain.Panel1.ResumeLayout(False)
        Me.sctTreeMain.Panel2.ResumeLayout(False)
        Me.sctTreeMain.ResumeLayout(False)
        Me.sctTreeDetails.Panel1.ResumeLayout(False)
        Me.sctTreeDetails.Panel2.ResumeLayout(False)
        Me.sctTreeDetails.ResumeLayout(False)
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTree.ResumeLayout(False)
        Me.dcwWebBrowser.ContainerPanel.ResumeLayout(False)
        Me.pnlBrowserTop.ResumeLayout(False)
        Me.pnlBrowserTop.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bscAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
