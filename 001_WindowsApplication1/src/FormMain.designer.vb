Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.dcwData = New WindowControls.DockingWindow
        Me.dgvData = New System.Windows.Forms.DataGridView
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbExportCurrentView = New System.Windows.Forms.ToolStripButton
        Me.cmsRightButData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddPartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddComponentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditPartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditSymboleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditComponentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.LinksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ColumnChooserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.PartDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.dcwTree = New WindowControls.DockingWindow
        Me.pnlTree = New System.Windows.Forms.Panel
        Me.trvLibTree = New System.Windows.Forms.TreeView
        Me.pnlAllDetails = New System.Windows.Forms.Panel
        Me.pnlPics = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.picSCM = New System.Windows.Forms.PictureBox
        Me.picPCB = New System.Windows.Forms.PictureBox
        Me.pnlPartDetails = New System.Windows.Forms.Panel
        Me.txtAltSymbol = New System.Windows.Forms.TextBox
        Me.txtAltComponent = New System.Windows.Forms.TextBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblLibraryPath = New System.Windows.Forms.Label
        Me.txtLibraryPath = New System.Windows.Forms.TextBox
        Me.lblLibraryAlias = New System.Windows.Forms.Label
        Me.txtLibraryAlias = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblComponent = New System.Windows.Forms.Label
        Me.txtComponent = New System.Windows.Forms.TextBox
        Me.lblSymbol = New System.Windows.Forms.Label
        Me.txtSymbol = New System.Windows.Forms.TextBox
        Me.lblPartNumber = New System.Windows.Forms.Label
        Me.txtPartNumber = New System.Windows.Forms.TextBox
        Me.lblPartName = New System.Windows.Forms.Label
        Me.txtPartName = New System.Windows.Forms.TextBox
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.cbxSelectSubfolders = New System.Windows.Forms.CheckBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.dcwFilter = New WindowControls.DockingWindow
        Me.dgvFilter = New System.Windows.Forms.DataGridView
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslRecCount = New System.Windows.Forms.ToolStripLabel
        Me.tslTime = New System.Windows.Forms.ToolStripLabel
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton
        Me.tsbFavorites = New System.Windows.Forms.ToolStripButton
        Me.bgwRowCounter = New System.ComponentModel.BackgroundWorker
        Me.bgwSearch = New System.ComponentModel.BackgroundWorker
        Me.TimerShowPicDetail = New System.Windows.Forms.Timer(Me.components)
        Me.cmsRightButTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PartDetailsTreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExpandAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CollapseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectSubfoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRightButFilter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SearchFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteFilterRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ClearFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchInAllFoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRightButPartDetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditPartPartDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PartDetailsPartDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRightButSCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddSymboleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditSymboleSCMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.PartDetailsSCMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRightButPCB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddComponentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EditComponentPCBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.PartDetailsPCBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.bgwAddPart = New System.ComponentModel.BackgroundWorker
        Me.bgwEditPart = New System.ComponentModel.BackgroundWorker
        Me.bgwEditSymbole = New System.ComponentModel.BackgroundWorker
        Me.bgwEditComponent = New System.ComponentModel.BackgroundWorker
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmsRightButDataProperties = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportCurrentViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.dcwData.ContainerPanel.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.cmsRightButData.SuspendLayout()
        Me.dcwTree.ContainerPanel.SuspendLayout()
        Me.pnlTree.SuspendLayout()
        Me.pnlAllDetails.SuspendLayout()
        Me.pnlPics.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picSCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPCB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPartDetails.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.dcwFilter.ContainerPanel.SuspendLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsRightButTree.SuspendLayout()
        Me.cmsRightButFilter.SuspendLayout()
        Me.cmsRightButPartDetails.SuspendLayout()
        Me.cmsRightButSCM.SuspendLayout()
        Me.cmsRightButPCB.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRightButDataProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcwData
        '
        Me.dcwData.AllowDrop = True
        Me.dcwData.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwData.BodyBackcolor = System.Drawing.SystemColors.Window
        Me.dcwData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwData.ContainerPanel
        '
        Me.dcwData.ContainerPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dcwData.ContainerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.dcwData.ContainerPanel.Controls.Add(Me.dgvData)
        Me.dcwData.ContainerPanel.Controls.Add(Me.BindingNavigator1)
        Me.dcwData.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwData.ContainerPanel.Name = "ContainerPanel"
        Me.dcwData.ContainerPanel.Size = New System.Drawing.Size(514, 254)
        Me.dcwData.ContainerPanel.TabIndex = 0
        Me.dcwData.HeaderColor = System.Drawing.SystemColors.ActiveCaption
        Me.dcwData.HeaderText = "Data"
        Me.dcwData.Location = New System.Drawing.Point(390, 27)
        Me.dcwData.MyActiveLayout = True
        Me.dcwData.Name = "dcwData"
        Me.dcwData.ShowOrientation = True
        Me.dcwData.Size = New System.Drawing.Size(525, 282)
        Me.dcwData.TabIndex = 1
        '
        'dgvData
        '
        Me.dgvData.AllowDrop = True
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(0, 0)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.Size = New System.Drawing.Size(514, 229)
        Me.dgvData.TabIndex = 1
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.tsbExportCurrentView})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 229)
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.Size = New System.Drawing.Size(514, 25)
        Me.BindingNavigator1.TabIndex = 0
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(36, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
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
        'tsbExportCurrentView
        '
        Me.tsbExportCurrentView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbExportCurrentView.Image = CType(resources.GetObject("tsbExportCurrentView.Image"), System.Drawing.Image)
        Me.tsbExportCurrentView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportCurrentView.Name = "tsbExportCurrentView"
        Me.tsbExportCurrentView.Size = New System.Drawing.Size(108, 22)
        Me.tsbExportCurrentView.Text = "Export Current View"
        Me.tsbExportCurrentView.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'cmsRightButData
        '
        Me.cmsRightButData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddPartToolStripMenuItem, Me.AddSymbolToolStripMenuItem, Me.AddComponentToolStripMenuItem, Me.ToolStripMenuItem4, Me.EditToolStripMenuItem, Me.EditPartToolStripMenuItem, Me.EditSymboleToolStripMenuItem, Me.EditComponentToolStripMenuItem, Me.ToolStripMenuItem3, Me.LinksToolStripMenuItem, Me.ToolStripMenuItem7, Me.SearchToolStripMenuItem, Me.ToolStripMenuItem2, Me.CopyToolStripMenuItem, Me.ToolStripMenuItem9, Me.ColumnChooserToolStripMenuItem, Me.ToolStripMenuItem8, Me.PartDetailsToolStripMenuItem, Me.PropertiesToolStripMenuItem})
        Me.cmsRightButData.Name = "cmsRightButData"
        Me.cmsRightButData.Size = New System.Drawing.Size(177, 326)
        '
        'AddPartToolStripMenuItem
        '
        Me.AddPartToolStripMenuItem.Name = "AddPartToolStripMenuItem"
        Me.AddPartToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AddPartToolStripMenuItem.Text = "Add Part"
        '
        'AddSymbolToolStripMenuItem
        '
        Me.AddSymbolToolStripMenuItem.Name = "AddSymbolToolStripMenuItem"
        Me.AddSymbolToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AddSymbolToolStripMenuItem.Text = "Add Symbol"
        '
        'AddComponentToolStripMenuItem
        '
        Me.AddComponentToolStripMenuItem.Name = "AddComponentToolStripMenuItem"
        Me.AddComponentToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AddComponentToolStripMenuItem.Text = "Add Component"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(191, 6)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'EditPartToolStripMenuItem
        '
        Me.EditPartToolStripMenuItem.Name = "EditPartToolStripMenuItem"
        Me.EditPartToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.EditPartToolStripMenuItem.Text = "Edit Part"
        '
        'EditSymboleToolStripMenuItem
        '
        Me.EditSymboleToolStripMenuItem.Name = "EditSymboleToolStripMenuItem"
        Me.EditSymboleToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.EditSymboleToolStripMenuItem.Text = "Edit Symbol"
        '
        'EditComponentToolStripMenuItem
        '
        Me.EditComponentToolStripMenuItem.Name = "EditComponentToolStripMenuItem"
        Me.EditComponentToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.EditComponentToolStripMenuItem.Text = "Edit Component"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(191, 6)
        '
        'LinksToolStripMenuItem
        '
        Me.LinksToolStripMenuItem.Name = "LinksToolStripMenuItem"
        Me.LinksToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.LinksToolStripMenuItem.Text = "Links"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(191, 6)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(191, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(191, 6)
        '
        'ColumnChooserToolStripMenuItem
        '
        Me.ColumnChooserToolStripMenuItem.Name = "ColumnChooserToolStripMenuItem"
        Me.ColumnChooserToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ColumnChooserToolStripMenuItem.Text = "Column-Chooser..."
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(191, 6)
        '
        'PartDetailsToolStripMenuItem
        '
        Me.PartDetailsToolStripMenuItem.Checked = True
        Me.PartDetailsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PartDetailsToolStripMenuItem.Name = "PartDetailsToolStripMenuItem"
        Me.PartDetailsToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.PartDetailsToolStripMenuItem.Text = "Part-Details"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.PropertiesToolStripMenuItem.Text = "Color..."
        '
        'dcwTree
        '
        Me.dcwTree.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwTree.BodyBackcolor = System.Drawing.SystemColors.Control
        Me.dcwTree.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwTree.ContainerPanel
        '
        Me.dcwTree.ContainerPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dcwTree.ContainerPanel.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dcwTree.ContainerPanel.Controls.Add(Me.pnlTree)
        Me.dcwTree.ContainerPanel.Controls.Add(Me.pnlAllDetails)
        Me.dcwTree.ContainerPanel.Controls.Add(Me.pnlBottom)
        Me.dcwTree.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwTree.ContainerPanel.Name = "ContainerPanel"
        Me.dcwTree.ContainerPanel.Size = New System.Drawing.Size(358, 536)
        Me.dcwTree.ContainerPanel.TabIndex = 0
        Me.dcwTree.HeaderColor = System.Drawing.SystemColors.ActiveCaption
        Me.dcwTree.HeaderText = "Tree"
        Me.dcwTree.Location = New System.Drawing.Point(12, 27)
        Me.dcwTree.MyActiveLayout = True
        Me.dcwTree.Name = "dcwTree"
        Me.dcwTree.ShowOrientation = True
        Me.dcwTree.Size = New System.Drawing.Size(369, 564)
        Me.dcwTree.TabIndex = 2
        '
        'pnlTree
        '
        Me.pnlTree.Controls.Add(Me.trvLibTree)
        Me.pnlTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTree.Location = New System.Drawing.Point(0, 0)
        Me.pnlTree.Name = "pnlTree"
        Me.pnlTree.Size = New System.Drawing.Size(358, 229)
        Me.pnlTree.TabIndex = 6
        '
        'trvLibTree
        '
        Me.trvLibTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvLibTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvLibTree.Location = New System.Drawing.Point(0, 0)
        Me.trvLibTree.Name = "trvLibTree"
        Me.trvLibTree.Size = New System.Drawing.Size(358, 229)
        Me.trvLibTree.TabIndex = 0
        '
        'pnlAllDetails
        '
        Me.pnlAllDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllDetails.Controls.Add(Me.pnlPics)
        Me.pnlAllDetails.Controls.Add(Me.pnlPartDetails)
        Me.pnlAllDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAllDetails.Location = New System.Drawing.Point(0, 229)
        Me.pnlAllDetails.Name = "pnlAllDetails"
        Me.pnlAllDetails.Size = New System.Drawing.Size(358, 276)
        Me.pnlAllDetails.TabIndex = 5
        '
        'pnlPics
        '
        Me.pnlPics.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPics.Controls.Add(Me.SplitContainer1)
        Me.pnlPics.Location = New System.Drawing.Point(0, 6)
        Me.pnlPics.Name = "pnlPics"
        Me.pnlPics.Size = New System.Drawing.Size(358, 102)
        Me.pnlPics.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainer1.Location = New System.Drawing.Point(0, -2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.picSCM)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.picPCB)
        Me.SplitContainer1.Size = New System.Drawing.Size(358, 104)
        Me.SplitContainer1.SplitterDistance = 178
        Me.SplitContainer1.TabIndex = 0
        '
        'picSCM
        '
        Me.picSCM.BackColor = System.Drawing.SystemColors.ControlDark
        Me.picSCM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSCM.Location = New System.Drawing.Point(0, 0)
        Me.picSCM.Name = "picSCM"
        Me.picSCM.Size = New System.Drawing.Size(178, 104)
        Me.picSCM.TabIndex = 1
        Me.picSCM.TabStop = False
        '
        'picPCB
        '
        Me.picPCB.BackColor = System.Drawing.SystemColors.ControlDark
        Me.picPCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPCB.Location = New System.Drawing.Point(0, 0)
        Me.picPCB.Name = "picPCB"
        Me.picPCB.Size = New System.Drawing.Size(176, 104)
        Me.picPCB.TabIndex = 0
        Me.picPCB.TabStop = False
        '
        'pnlPartDetails
        '
        Me.pnlPartDetails.Controls.Add(Me.txtAltSymbol)
        Me.pnlPartDetails.Controls.Add(Me.txtAltComponent)
        Me.pnlPartDetails.Controls.Add(Me.lblVersion)
        Me.pnlPartDetails.Controls.Add(Me.txtVersion)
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
        Me.pnlPartDetails.Location = New System.Drawing.Point(0, 114)
        Me.pnlPartDetails.Name = "pnlPartDetails"
        Me.pnlPartDetails.Size = New System.Drawing.Size(358, 162)
        Me.pnlPartDetails.TabIndex = 1
        '
        'txtAltSymbol
        '
        Me.txtAltSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAltSymbol.Location = New System.Drawing.Point(277, 60)
        Me.txtAltSymbol.Name = "txtAltSymbol"
        Me.txtAltSymbol.ReadOnly = True
        Me.txtAltSymbol.Size = New System.Drawing.Size(61, 20)
        Me.txtAltSymbol.TabIndex = 17
        Me.txtAltSymbol.Visible = False
        '
        'txtAltComponent
        '
        Me.txtAltComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAltComponent.Location = New System.Drawing.Point(277, 81)
        Me.txtAltComponent.Name = "txtAltComponent"
        Me.txtAltComponent.ReadOnly = True
        Me.txtAltComponent.Size = New System.Drawing.Size(61, 20)
        Me.txtAltComponent.TabIndex = 16
        Me.txtAltComponent.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(1, 139)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(79, 13)
        Me.lblVersion.TabIndex = 15
        Me.lblVersion.Text = "Library Version:"
        '
        'txtVersion
        '
        Me.txtVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVersion.BackColor = System.Drawing.Color.White
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Location = New System.Drawing.Point(83, 139)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(266, 13)
        Me.txtVersion.TabIndex = 14
        '
        'lblLibraryPath
        '
        Me.lblLibraryPath.AutoSize = True
        Me.lblLibraryPath.Location = New System.Drawing.Point(1, 120)
        Me.lblLibraryPath.Name = "lblLibraryPath"
        Me.lblLibraryPath.Size = New System.Drawing.Size(66, 13)
        Me.lblLibraryPath.TabIndex = 13
        Me.lblLibraryPath.Text = "Library Path:"
        '
        'txtLibraryPath
        '
        Me.txtLibraryPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibraryPath.BackColor = System.Drawing.Color.White
        Me.txtLibraryPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLibraryPath.Location = New System.Drawing.Point(83, 120)
        Me.txtLibraryPath.Name = "txtLibraryPath"
        Me.txtLibraryPath.ReadOnly = True
        Me.txtLibraryPath.Size = New System.Drawing.Size(266, 13)
        Me.txtLibraryPath.TabIndex = 12
        '
        'lblLibraryAlias
        '
        Me.lblLibraryAlias.AutoSize = True
        Me.lblLibraryAlias.Location = New System.Drawing.Point(1, 101)
        Me.lblLibraryAlias.Name = "lblLibraryAlias"
        Me.lblLibraryAlias.Size = New System.Drawing.Size(66, 13)
        Me.lblLibraryAlias.TabIndex = 11
        Me.lblLibraryAlias.Text = "Library Alias:"
        '
        'txtLibraryAlias
        '
        Me.txtLibraryAlias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLibraryAlias.BackColor = System.Drawing.Color.White
        Me.txtLibraryAlias.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLibraryAlias.Location = New System.Drawing.Point(83, 101)
        Me.txtLibraryAlias.Name = "txtLibraryAlias"
        Me.txtLibraryAlias.ReadOnly = True
        Me.txtLibraryAlias.Size = New System.Drawing.Size(266, 13)
        Me.txtLibraryAlias.TabIndex = 10
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(0, 44)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(63, 13)
        Me.lblDescription.TabIndex = 9
        Me.lblDescription.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.Color.White
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescription.Location = New System.Drawing.Point(83, 44)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(266, 13)
        Me.txtDescription.TabIndex = 8
        '
        'lblComponent
        '
        Me.lblComponent.AutoSize = True
        Me.lblComponent.Location = New System.Drawing.Point(0, 81)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(64, 13)
        Me.lblComponent.TabIndex = 7
        Me.lblComponent.Text = "Component:"
        '
        'txtComponent
        '
        Me.txtComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComponent.BackColor = System.Drawing.Color.White
        Me.txtComponent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtComponent.Location = New System.Drawing.Point(83, 82)
        Me.txtComponent.Name = "txtComponent"
        Me.txtComponent.ReadOnly = True
        Me.txtComponent.Size = New System.Drawing.Size(266, 13)
        Me.txtComponent.TabIndex = 6
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Location = New System.Drawing.Point(0, 63)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(44, 13)
        Me.lblSymbol.TabIndex = 5
        Me.lblSymbol.Text = "Symbol:"
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSymbol.Location = New System.Drawing.Point(83, 63)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.ReadOnly = True
        Me.txtSymbol.Size = New System.Drawing.Size(266, 13)
        Me.txtSymbol.TabIndex = 4
        '
        'lblPartNumber
        '
        Me.lblPartNumber.AutoSize = True
        Me.lblPartNumber.Location = New System.Drawing.Point(0, 25)
        Me.lblPartNumber.Name = "lblPartNumber"
        Me.lblPartNumber.Size = New System.Drawing.Size(47, 13)
        Me.lblPartNumber.TabIndex = 3
        Me.lblPartNumber.Text = "Number:"
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartNumber.BackColor = System.Drawing.Color.White
        Me.txtPartNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartNumber.Location = New System.Drawing.Point(83, 25)
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.ReadOnly = True
        Me.txtPartNumber.Size = New System.Drawing.Size(266, 13)
        Me.txtPartNumber.TabIndex = 2
        '
        'lblPartName
        '
        Me.lblPartName.AutoSize = True
        Me.lblPartName.Location = New System.Drawing.Point(1, 6)
        Me.lblPartName.Name = "lblPartName"
        Me.lblPartName.Size = New System.Drawing.Size(38, 13)
        Me.lblPartName.TabIndex = 1
        Me.lblPartName.Text = "Name:"
        '
        'txtPartName
        '
        Me.txtPartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartName.BackColor = System.Drawing.Color.White
        Me.txtPartName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartName.Location = New System.Drawing.Point(83, 6)
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.ReadOnly = True
        Me.txtPartName.Size = New System.Drawing.Size(266, 13)
        Me.txtPartName.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.cbxSelectSubfolders)
        Me.pnlBottom.Controls.Add(Me.ToolStrip2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 505)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(358, 31)
        Me.pnlBottom.TabIndex = 4
        '
        'cbxSelectSubfolders
        '
        Me.cbxSelectSubfolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxSelectSubfolders.AutoSize = True
        Me.cbxSelectSubfolders.BackColor = System.Drawing.Color.Transparent
        Me.cbxSelectSubfolders.Location = New System.Drawing.Point(247, 10)
        Me.cbxSelectSubfolders.Name = "cbxSelectSubfolders"
        Me.cbxSelectSubfolders.Size = New System.Drawing.Size(107, 17)
        Me.cbxSelectSubfolders.TabIndex = 1
        Me.cbxSelectSubfolders.Text = "Select subfolders"
        Me.cbxSelectSubfolders.UseVisualStyleBackColor = False
        Me.cbxSelectSubfolders.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 6)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(358, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'dcwFilter
        '
        Me.dcwFilter.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwFilter.BodyBackcolor = System.Drawing.SystemColors.Control
        Me.dcwFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwFilter.ContainerPanel
        '
        Me.dcwFilter.ContainerPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dcwFilter.ContainerPanel.BackColor = System.Drawing.SystemColors.Control
        Me.dcwFilter.ContainerPanel.Controls.Add(Me.dgvFilter)
        Me.dcwFilter.ContainerPanel.Controls.Add(Me.ToolStrip1)
        Me.dcwFilter.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwFilter.ContainerPanel.Name = "ContainerPanel"
        Me.dcwFilter.ContainerPanel.Size = New System.Drawing.Size(514, 254)
        Me.dcwFilter.ContainerPanel.TabIndex = 0
        Me.dcwFilter.HeaderColor = System.Drawing.SystemColors.ActiveCaption
        Me.dcwFilter.HeaderText = "Query-Builder"
        Me.dcwFilter.Location = New System.Drawing.Point(390, 325)
        Me.dcwFilter.MyActiveLayout = True
        Me.dcwFilter.Name = "dcwFilter"
        Me.dcwFilter.ShowOrientation = True
        Me.dcwFilter.Size = New System.Drawing.Size(525, 282)
        Me.dcwFilter.TabIndex = 3
        '
        'dgvFilter
        '
        Me.dgvFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFilter.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvFilter.Location = New System.Drawing.Point(0, 0)
        Me.dgvFilter.Name = "dgvFilter"
        Me.dgvFilter.Size = New System.Drawing.Size(514, 229)
        Me.dgvFilter.TabIndex = 5
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslRecCount, Me.tslTime, Me.tsbSearch, Me.tsbFavorites})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 229)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(514, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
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
        Me.tslTime.Size = New System.Drawing.Size(59, 22)
        Me.tslTime.Text = "0000:0000"
        '
        'tsbSearch
        '
        Me.tsbSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSearch.Image = CType(resources.GetObject("tsbSearch.Image"), System.Drawing.Image)
        Me.tsbSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Size = New System.Drawing.Size(58, 22)
        Me.tsbSearch.Text = "Searching"
        Me.tsbSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tsbFavorites
        '
        Me.tsbFavorites.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFavorites.Image = CType(resources.GetObject("tsbFavorites.Image"), System.Drawing.Image)
        Me.tsbFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFavorites.Name = "tsbFavorites"
        Me.tsbFavorites.Size = New System.Drawing.Size(70, 22)
        Me.tsbFavorites.Text = "Open Query"
        '
        'cmsRightButTree
        '
        Me.cmsRightButTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpandAllToolStripMenuItem, Me.CollapseAllToolStripMenuItem, Me.SelectSubfoldersToolStripMenuItem, Me.ToolStripMenuItem13, Me.PartDetailsTreeToolStripMenuItem})
        Me.cmsRightButTree.Name = "cmsRightButTree"
        Me.cmsRightButTree.Size = New System.Drawing.Size(169, 98)
        '
        'PartDetailsTreeToolStripMenuItem
        '
        Me.PartDetailsTreeToolStripMenuItem.Name = "PartDetailsTreeToolStripMenuItem"
        Me.PartDetailsTreeToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PartDetailsTreeToolStripMenuItem.Text = "Part-Details"
        '
        'ExpandAllToolStripMenuItem
        '
        Me.ExpandAllToolStripMenuItem.Name = "ExpandAllToolStripMenuItem"
        Me.ExpandAllToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExpandAllToolStripMenuItem.Text = "Expand all"
        '
        'CollapseAllToolStripMenuItem
        '
        Me.CollapseAllToolStripMenuItem.Name = "CollapseAllToolStripMenuItem"
        Me.CollapseAllToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CollapseAllToolStripMenuItem.Text = "Collapse all"
        '
        'SelectSubfoldersToolStripMenuItem
        '
        Me.SelectSubfoldersToolStripMenuItem.Name = "SelectSubfoldersToolStripMenuItem"
        Me.SelectSubfoldersToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SelectSubfoldersToolStripMenuItem.Text = "Select Subfolders"
        '
        'cmsRightButFilter
        '
        Me.cmsRightButFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchFilterToolStripMenuItem, Me.DeleteFilterRowToolStripMenuItem, Me.ToolStripMenuItem1, Me.LoadFilterToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripMenuItem10, Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem, Me.ToolStripMenuItem11, Me.ClearFilterToolStripMenuItem, Me.SearchInAllFoldersToolStripMenuItem})
        Me.cmsRightButFilter.Name = "cmsRightButFilter"
        Me.cmsRightButFilter.Size = New System.Drawing.Size(179, 198)
        '
        'SearchFilterToolStripMenuItem
        '
        Me.SearchFilterToolStripMenuItem.Name = "SearchFilterToolStripMenuItem"
        Me.SearchFilterToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SearchFilterToolStripMenuItem.Text = "Search"
        '
        'DeleteFilterRowToolStripMenuItem
        '
        Me.DeleteFilterRowToolStripMenuItem.Name = "DeleteFilterRowToolStripMenuItem"
        Me.DeleteFilterRowToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.DeleteFilterRowToolStripMenuItem.Text = "Delete Row"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(175, 6)
        '
        'LoadFilterToolStripMenuItem
        '
        Me.LoadFilterToolStripMenuItem.Name = "LoadFilterToolStripMenuItem"
        Me.LoadFilterToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.LoadFilterToolStripMenuItem.Text = "Open query..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SaveToolStripMenuItem.Text = "Save query..."
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(175, 6)
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(178, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(175, 6)
        '
        'ClearFilterToolStripMenuItem
        '
        Me.ClearFilterToolStripMenuItem.Name = "ClearFilterToolStripMenuItem"
        Me.ClearFilterToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ClearFilterToolStripMenuItem.Text = "Clear current filter"
        '
        'SearchInAllFoldersToolStripMenuItem
        '
        Me.SearchInAllFoldersToolStripMenuItem.Name = "SearchInAllFoldersToolStripMenuItem"
        Me.SearchInAllFoldersToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SearchInAllFoldersToolStripMenuItem.Text = "Search in all folders"
        '
        'cmsRightButPartDetails
        '
        Me.cmsRightButPartDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditPartPartDetailsToolStripMenuItem, Me.ToolStripMenuItem14, Me.PartDetailsPartDetailsToolStripMenuItem})
        Me.cmsRightButPartDetails.Name = "cmsRightButTree"
        Me.cmsRightButPartDetails.Size = New System.Drawing.Size(153, 76)
        '
        'EditPartPartDetailsToolStripMenuItem
        '
        Me.EditPartPartDetailsToolStripMenuItem.Name = "EditPartPartDetailsToolStripMenuItem"
        Me.EditPartPartDetailsToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.EditPartPartDetailsToolStripMenuItem.Text = "Edit Part"
        '
        'PartDetailsPartDetailsToolStripMenuItem
        '
        Me.PartDetailsPartDetailsToolStripMenuItem.Name = "PartDetailsPartDetailsToolStripMenuItem"
        Me.PartDetailsPartDetailsToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PartDetailsPartDetailsToolStripMenuItem.Text = "Part-Details"
        '
        'cmsRightButSCM
        '
        Me.cmsRightButSCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddSymboleToolStripMenuItem, Me.EditSymboleSCMToolStripMenuItem, Me.ToolStripMenuItem5, Me.PartDetailsSCMToolStripMenuItem})
        Me.cmsRightButSCM.Name = "cmsRightButTree"
        Me.cmsRightButSCM.Size = New System.Drawing.Size(142, 76)
        '
        'AddSymboleToolStripMenuItem
        '
        Me.AddSymboleToolStripMenuItem.Name = "AddSymboleToolStripMenuItem"
        Me.AddSymboleToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.AddSymboleToolStripMenuItem.Text = "Add Symbol"
        '
        'EditSymboleSCMToolStripMenuItem
        '
        Me.EditSymboleSCMToolStripMenuItem.Name = "EditSymboleSCMToolStripMenuItem"
        Me.EditSymboleSCMToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.EditSymboleSCMToolStripMenuItem.Text = "Edit Symbol"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(138, 6)
        '
        'PartDetailsSCMToolStripMenuItem
        '
        Me.PartDetailsSCMToolStripMenuItem.Name = "PartDetailsSCMToolStripMenuItem"
        Me.PartDetailsSCMToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PartDetailsSCMToolStripMenuItem.Text = "Part-Details"
        '
        'cmsRightButPCB
        '
        Me.cmsRightButPCB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddComponentToolStripMenuItem1, Me.EditComponentPCBToolStripMenuItem, Me.ToolStripMenuItem6, Me.PartDetailsPCBToolStripMenuItem})
        Me.cmsRightButPCB.Name = "cmsRightButTree"
        Me.cmsRightButPCB.Size = New System.Drawing.Size(163, 76)
        '
        'AddComponentToolStripMenuItem1
        '
        Me.AddComponentToolStripMenuItem1.Name = "AddComponentToolStripMenuItem1"
        Me.AddComponentToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.AddComponentToolStripMenuItem1.Text = "Add Component"
        '
        'EditComponentPCBToolStripMenuItem
        '
        Me.EditComponentPCBToolStripMenuItem.Name = "EditComponentPCBToolStripMenuItem"
        Me.EditComponentPCBToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.EditComponentPCBToolStripMenuItem.Text = "Edit Component"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(159, 6)
        '
        'PartDetailsPCBToolStripMenuItem
        '
        Me.PartDetailsPCBToolStripMenuItem.Name = "PartDetailsPCBToolStripMenuItem"
        Me.PartDetailsPCBToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PartDetailsPCBToolStripMenuItem.Text = "Part-Details"
        '
        'cmsRightButDataProperties
        '
        Me.cmsRightButDataProperties.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportCurrentViewToolStripMenuItem1, Me.ToolStripMenuItem12, Me.PropertiesToolStripMenuItem1})
        Me.cmsRightButDataProperties.Name = "cmsRightButDataProperties"
        Me.cmsRightButDataProperties.Size = New System.Drawing.Size(195, 54)
        '
        'ExportCurrentViewToolStripMenuItem1
        '
        Me.ExportCurrentViewToolStripMenuItem1.Name = "ExportCurrentViewToolStripMenuItem1"
        Me.ExportCurrentViewToolStripMenuItem1.Size = New System.Drawing.Size(194, 22)
        Me.ExportCurrentViewToolStripMenuItem1.Text = "Export Current View..."
        '
        'PropertiesToolStripMenuItem1
        '
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.Size = New System.Drawing.Size(194, 22)
        Me.PropertiesToolStripMenuItem1.Text = "Properties..."
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(165, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(149, 6)
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 624)
        Me.Controls.Add(Me.dcwData)
        Me.Controls.Add(Me.dcwFilter)
        Me.Controls.Add(Me.dcwTree)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormMain"
        Me.Text = "LS"
        Me.dcwData.ContainerPanel.ResumeLayout(False)
        Me.dcwData.ContainerPanel.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.cmsRightButData.ResumeLayout(False)
        Me.dcwTree.ContainerPanel.ResumeLayout(False)
        Me.pnlTree.ResumeLayout(False)
        Me.pnlAllDetails.ResumeLayout(False)
        Me.pnlPics.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picSCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPCB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPartDetails.ResumeLayout(False)
        Me.pnlPartDetails.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.dcwFilter.ContainerPanel.ResumeLayout(False)
        Me.dcwFilter.ContainerPanel.PerformLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsRightButTree.ResumeLayout(False)
        Me.cmsRightButFilter.ResumeLayout(False)
        Me.cmsRightButPartDetails.ResumeLayout(False)
        Me.cmsRightButSCM.ResumeLayout(False)
        Me.cmsRightButPCB.ResumeLayout(False)
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRightButDataProperties.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
