<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCadstarBOMExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCadstarBOMExport))
        Me.cboVariants = New System.Windows.Forms.ComboBox
        Me.chkAllSheets = New System.Windows.Forms.CheckBox
        Me.chkImpliedFlag = New System.Windows.Forms.CheckBox
        Me.chkOutputNonFitted = New System.Windows.Forms.CheckBox
        Me.cmdGetDataTable = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveSchemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.XMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChooseColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ExclusionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDgv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ColumnChooserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CSVToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.XMLToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ExclusionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCadstarVariants = New System.Windows.Forms.Label
        Me.gbxOptions = New System.Windows.Forms.GroupBox
        Me.gbxComponentNames = New System.Windows.Forms.GroupBox
        Me.chkSuppress = New System.Windows.Forms.CheckBox
        Me.cmdSuppressOK = New System.Windows.Forms.Button
        Me.txtSuppress = New System.Windows.Forms.TextBox
        Me.gbxComponents = New System.Windows.Forms.GroupBox
        Me.rbtAccumulatet = New System.Windows.Forms.RadioButton
        Me.rbtDetailed = New System.Windows.Forms.RadioButton
        Me.chkHideCadstar = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkAlwaysTopMost = New System.Windows.Forms.CheckBox
        Me.gbxSelectedItems = New System.Windows.Forms.GroupBox
        Me.lblAll = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tmrCount = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsDgv.SuspendLayout()
        Me.gbxOptions.SuspendLayout()
        Me.gbxComponentNames.SuspendLayout()
        Me.gbxComponents.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbxSelectedItems.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboVariants
        '
        Me.cboVariants.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboVariants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariants.FormattingEnabled = True
        Me.cboVariants.Location = New System.Drawing.Point(9, 144)
        Me.cboVariants.Name = "cboVariants"
        Me.cboVariants.Size = New System.Drawing.Size(152, 21)
        Me.cboVariants.TabIndex = 1
        '
        'chkAllSheets
        '
        Me.chkAllSheets.AutoSize = True
        Me.chkAllSheets.Location = New System.Drawing.Point(6, 23)
        Me.chkAllSheets.Name = "chkAllSheets"
        Me.chkAllSheets.Size = New System.Drawing.Size(73, 17)
        Me.chkAllSheets.TabIndex = 2
        Me.chkAllSheets.Text = "All Sheets"
        Me.chkAllSheets.UseVisualStyleBackColor = True
        '
        'chkImpliedFlag
        '
        Me.chkImpliedFlag.AutoSize = True
        Me.chkImpliedFlag.Location = New System.Drawing.Point(6, 46)
        Me.chkImpliedFlag.Name = "chkImpliedFlag"
        Me.chkImpliedFlag.Size = New System.Drawing.Size(82, 17)
        Me.chkImpliedFlag.TabIndex = 3
        Me.chkImpliedFlag.Text = "Implied Flag"
        Me.chkImpliedFlag.UseVisualStyleBackColor = True
        '
        'chkOutputNonFitted
        '
        Me.chkOutputNonFitted.AutoSize = True
        Me.chkOutputNonFitted.Location = New System.Drawing.Point(6, 69)
        Me.chkOutputNonFitted.Name = "chkOutputNonFitted"
        Me.chkOutputNonFitted.Size = New System.Drawing.Size(110, 17)
        Me.chkOutputNonFitted.TabIndex = 4
        Me.chkOutputNonFitted.Text = "Output Non-Fitted"
        Me.chkOutputNonFitted.UseVisualStyleBackColor = True
        '
        'cmdGetDataTable
        '
        Me.cmdGetDataTable.Location = New System.Drawing.Point(6, 37)
        Me.cmdGetDataTable.Name = "cmdGetDataTable"
        Me.cmdGetDataTable.Size = New System.Drawing.Size(107, 32)
        Me.cmdGetDataTable.TabIndex = 5
        Me.cmdGetDataTable.Text = "Get Components"
        Me.cmdGetDataTable.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(498, 474)
        Me.DataGridView1.TabIndex = 6
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(662, 24)
        Me.MenuStrip1.TabIndex = 33
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripMenuItem2, Me.SaveSchemaToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem3, Me.ExportToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.OpenToolStripMenuItem.Text = "&Open Schema"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(172, 6)
        '
        'SaveSchemaToolStripMenuItem
        '
        Me.SaveSchemaToolStripMenuItem.Name = "SaveSchemaToolStripMenuItem"
        Me.SaveSchemaToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SaveSchemaToolStripMenuItem.Text = "&Save Schema"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SaveAsToolStripMenuItem.Text = "&Save Schema as..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(172, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVToolStripMenuItem, Me.XMLToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExportToolStripMenuItem.Text = "&Export"
        '
        'CSVToolStripMenuItem
        '
        Me.CSVToolStripMenuItem.Name = "CSVToolStripMenuItem"
        Me.CSVToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.CSVToolStripMenuItem.Text = "CSV"
        '
        'XMLToolStripMenuItem
        '
        Me.XMLToolStripMenuItem.Name = "XMLToolStripMenuItem"
        Me.XMLToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.XMLToolStripMenuItem.Text = "XML"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(172, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChooseColumnsToolStripMenuItem, Me.ToolStripMenuItem4, Me.ExclusionsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'ChooseColumnsToolStripMenuItem
        '
        Me.ChooseColumnsToolStripMenuItem.Name = "ChooseColumnsToolStripMenuItem"
        Me.ChooseColumnsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ChooseColumnsToolStripMenuItem.Text = "&Choose Columns"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(161, 6)
        '
        'ExclusionsToolStripMenuItem
        '
        Me.ExclusionsToolStripMenuItem.Name = "ExclusionsToolStripMenuItem"
        Me.ExclusionsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExclusionsToolStripMenuItem.Text = "&Exclusions..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.RefreshToolStripMenuItem.Text = "&Refresh"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'cmsDgv
        '
        Me.cmsDgv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnChooserToolStripMenuItem, Me.ToolStripMenuItem5, Me.ExportToolStripMenuItem1, Me.ToolStripMenuItem6, Me.SelectedToolStripMenuItem, Me.ToolStripMenuItem7, Me.ExclusionsToolStripMenuItem1})
        Me.cmsDgv.Name = "cmsDgv"
        Me.cmsDgv.Size = New System.Drawing.Size(164, 110)
        '
        'ColumnChooserToolStripMenuItem
        '
        Me.ColumnChooserToolStripMenuItem.Name = "ColumnChooserToolStripMenuItem"
        Me.ColumnChooserToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ColumnChooserToolStripMenuItem.Text = "Column Chooser"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(160, 6)
        '
        'ExportToolStripMenuItem1
        '
        Me.ExportToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVToolStripMenuItem1, Me.XMLToolStripMenuItem1})
        Me.ExportToolStripMenuItem1.Name = "ExportToolStripMenuItem1"
        Me.ExportToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        Me.ExportToolStripMenuItem1.Text = "Export"
        '
        'CSVToolStripMenuItem1
        '
        Me.CSVToolStripMenuItem1.Name = "CSVToolStripMenuItem1"
        Me.CSVToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.CSVToolStripMenuItem1.Text = "CSV"
        '
        'XMLToolStripMenuItem1
        '
        Me.XMLToolStripMenuItem1.Name = "XMLToolStripMenuItem1"
        Me.XMLToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.XMLToolStripMenuItem1.Text = "XML"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(160, 6)
        '
        'SelectedToolStripMenuItem
        '
        Me.SelectedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetToolStripMenuItem, Me.ResetToolStripMenuItem})
        Me.SelectedToolStripMenuItem.Name = "SelectedToolStripMenuItem"
        Me.SelectedToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SelectedToolStripMenuItem.Text = "Selected"
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.SetToolStripMenuItem.Text = "Set"
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.ResetToolStripMenuItem.Text = "Reset"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(160, 6)
        '
        'ExclusionsToolStripMenuItem1
        '
        Me.ExclusionsToolStripMenuItem1.Name = "ExclusionsToolStripMenuItem1"
        Me.ExclusionsToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        Me.ExclusionsToolStripMenuItem1.Text = "Exclusions..."
        '
        'lblCadstarVariants
        '
        Me.lblCadstarVariants.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCadstarVariants.AutoSize = True
        Me.lblCadstarVariants.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCadstarVariants.Location = New System.Drawing.Point(9, 126)
        Me.lblCadstarVariants.Name = "lblCadstarVariants"
        Me.lblCadstarVariants.Size = New System.Drawing.Size(67, 15)
        Me.lblCadstarVariants.TabIndex = 35
        Me.lblCadstarVariants.Text = "Variants :"
        '
        'gbxOptions
        '
        Me.gbxOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxOptions.Controls.Add(Me.gbxComponentNames)
        Me.gbxOptions.Controls.Add(Me.gbxComponents)
        Me.gbxOptions.Controls.Add(Me.chkHideCadstar)
        Me.gbxOptions.Controls.Add(Me.chkAllSheets)
        Me.gbxOptions.Controls.Add(Me.chkImpliedFlag)
        Me.gbxOptions.Controls.Add(Me.chkOutputNonFitted)
        Me.gbxOptions.Location = New System.Drawing.Point(6, 173)
        Me.gbxOptions.Name = "gbxOptions"
        Me.gbxOptions.Size = New System.Drawing.Size(152, 298)
        Me.gbxOptions.TabIndex = 36
        Me.gbxOptions.TabStop = False
        Me.gbxOptions.Text = "Options"
        '
        'gbxComponentNames
        '
        Me.gbxComponentNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxComponentNames.Controls.Add(Me.chkSuppress)
        Me.gbxComponentNames.Controls.Add(Me.cmdSuppressOK)
        Me.gbxComponentNames.Controls.Add(Me.txtSuppress)
        Me.gbxComponentNames.Location = New System.Drawing.Point(6, 128)
        Me.gbxComponentNames.Name = "gbxComponentNames"
        Me.gbxComponentNames.Size = New System.Drawing.Size(140, 101)
        Me.gbxComponentNames.TabIndex = 41
        Me.gbxComponentNames.TabStop = False
        Me.gbxComponentNames.Text = "Component Names"
        '
        'chkSuppress
        '
        Me.chkSuppress.AutoSize = True
        Me.chkSuppress.Location = New System.Drawing.Point(3, 19)
        Me.chkSuppress.Name = "chkSuppress"
        Me.chkSuppress.Size = New System.Drawing.Size(70, 17)
        Me.chkSuppress.TabIndex = 38
        Me.chkSuppress.Text = "Suppress"
        Me.chkSuppress.UseVisualStyleBackColor = True
        '
        'cmdSuppressOK
        '
        Me.cmdSuppressOK.Location = New System.Drawing.Point(3, 68)
        Me.cmdSuppressOK.Name = "cmdSuppressOK"
        Me.cmdSuppressOK.Size = New System.Drawing.Size(34, 26)
        Me.cmdSuppressOK.TabIndex = 40
        Me.cmdSuppressOK.Text = "OK"
        Me.cmdSuppressOK.UseVisualStyleBackColor = True
        '
        'txtSuppress
        '
        Me.txtSuppress.Location = New System.Drawing.Point(3, 42)
        Me.txtSuppress.Name = "txtSuppress"
        Me.txtSuppress.ReadOnly = True
        Me.txtSuppress.Size = New System.Drawing.Size(131, 20)
        Me.txtSuppress.TabIndex = 39
        '
        'gbxComponents
        '
        Me.gbxComponents.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxComponents.Controls.Add(Me.rbtAccumulatet)
        Me.gbxComponents.Controls.Add(Me.rbtDetailed)
        Me.gbxComponents.Location = New System.Drawing.Point(6, 231)
        Me.gbxComponents.Name = "gbxComponents"
        Me.gbxComponents.Size = New System.Drawing.Size(140, 61)
        Me.gbxComponents.TabIndex = 37
        Me.gbxComponents.TabStop = False
        Me.gbxComponents.Text = "Components"
        '
        'rbtAccumulatet
        '
        Me.rbtAccumulatet.AutoSize = True
        Me.rbtAccumulatet.Location = New System.Drawing.Point(9, 42)
        Me.rbtAccumulatet.Name = "rbtAccumulatet"
        Me.rbtAccumulatet.Size = New System.Drawing.Size(86, 17)
        Me.rbtAccumulatet.TabIndex = 39
        Me.rbtAccumulatet.Text = "accumulated"
        Me.rbtAccumulatet.UseVisualStyleBackColor = True
        '
        'rbtDetailed
        '
        Me.rbtDetailed.AutoSize = True
        Me.rbtDetailed.Checked = True
        Me.rbtDetailed.Location = New System.Drawing.Point(9, 19)
        Me.rbtDetailed.Name = "rbtDetailed"
        Me.rbtDetailed.Size = New System.Drawing.Size(89, 17)
        Me.rbtDetailed.TabIndex = 38
        Me.rbtDetailed.TabStop = True
        Me.rbtDetailed.Text = "detailed listed"
        Me.rbtDetailed.UseVisualStyleBackColor = True
        '
        'chkHideCadstar
        '
        Me.chkHideCadstar.AutoSize = True
        Me.chkHideCadstar.Location = New System.Drawing.Point(6, 92)
        Me.chkHideCadstar.Name = "chkHideCadstar"
        Me.chkHideCadstar.Size = New System.Drawing.Size(102, 30)
        Me.chkHideCadstar.TabIndex = 37
        Me.chkHideCadstar.Text = "Hide CADSTAR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(fast Import)"
        Me.chkHideCadstar.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkHideCadstar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.chkHideCadstar.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkAlwaysTopMost)
        Me.Panel1.Controls.Add(Me.gbxSelectedItems)
        Me.Panel1.Controls.Add(Me.cmdGetDataTable)
        Me.Panel1.Controls.Add(Me.gbxOptions)
        Me.Panel1.Controls.Add(Me.cboVariants)
        Me.Panel1.Controls.Add(Me.lblCadstarVariants)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(164, 474)
        Me.Panel1.TabIndex = 37
        '
        'chkAlwaysTopMost
        '
        Me.chkAlwaysTopMost.AutoSize = True
        Me.chkAlwaysTopMost.Location = New System.Drawing.Point(6, 14)
        Me.chkAlwaysTopMost.Name = "chkAlwaysTopMost"
        Me.chkAlwaysTopMost.Size = New System.Drawing.Size(107, 17)
        Me.chkAlwaysTopMost.TabIndex = 38
        Me.chkAlwaysTopMost.Text = "Always Top Most"
        Me.chkAlwaysTopMost.UseVisualStyleBackColor = True
        '
        'gbxSelectedItems
        '
        Me.gbxSelectedItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxSelectedItems.Controls.Add(Me.lblAll)
        Me.gbxSelectedItems.Controls.Add(Me.Label2)
        Me.gbxSelectedItems.Controls.Add(Me.lblSelected)
        Me.gbxSelectedItems.Location = New System.Drawing.Point(12, 79)
        Me.gbxSelectedItems.Name = "gbxSelectedItems"
        Me.gbxSelectedItems.Size = New System.Drawing.Size(146, 42)
        Me.gbxSelectedItems.TabIndex = 37
        Me.gbxSelectedItems.TabStop = False
        Me.gbxSelectedItems.Text = "Selected Items"
        '
        'lblAll
        '
        Me.lblAll.Location = New System.Drawing.Point(103, 14)
        Me.lblAll.Name = "lblAll"
        Me.lblAll.Size = New System.Drawing.Size(31, 25)
        Me.lblAll.TabIndex = 2
        Me.lblAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(66, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "/"
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(9, 14)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(31, 25)
        Me.lblSelected.TabIndex = 0
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(164, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(498, 474)
        Me.Panel2.TabIndex = 38
        '
        'tmrCount
        '
        '
        'FormCadstarBOMExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 498)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormCadstarBOMExport"
        Me.Text = "CADSTAR  B.O.M  Export"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsDgv.ResumeLayout(False)
        Me.gbxOptions.ResumeLayout(False)
        Me.gbxOptions.PerformLayout()
        Me.gbxComponentNames.ResumeLayout(False)
        Me.gbxComponentNames.PerformLayout()
        Me.gbxComponents.ResumeLayout(False)
        Me.gbxComponents.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbxSelectedItems.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboVariants As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllSheets As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpliedFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutputNonFitted As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGetDataTable As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChooseColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDgv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ColumnChooserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCadstarVariants As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents gbxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SaveSchemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkHideCadstar As System.Windows.Forms.CheckBox
    Friend WithEvents gbxComponents As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAccumulatet As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDetailed As System.Windows.Forms.RadioButton
    Friend WithEvents gbxSelectedItems As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lblAll As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExportToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XMLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExclusionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExclusionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrCount As System.Windows.Forms.Timer
    Friend WithEvents chkAlwaysTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuppress As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSuppressOK As System.Windows.Forms.Button
    Friend WithEvents txtSuppress As System.Windows.Forms.TextBox
    Friend WithEvents gbxComponentNames As System.Windows.Forms.GroupBox
    Friend WithEvents SelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator

End Class
