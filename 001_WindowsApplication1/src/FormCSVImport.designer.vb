<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCSVImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCSVImport))
        Me.pnlDelimitedStyle = New System.Windows.Forms.Panel
        Me.gbxDelimitedStyle = New System.Windows.Forms.GroupBox
        Me.rbtDelimited = New System.Windows.Forms.RadioButton
        Me.rbtFixedLength = New System.Windows.Forms.RadioButton
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdForward = New System.Windows.Forms.Button
        Me.pnlDelimiterQualifier = New System.Windows.Forms.Panel
        Me.gbxDecimalSymbol = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMaxRowLength = New System.Windows.Forms.TextBox
        Me.cbxDecimal = New System.Windows.Forms.ComboBox
        Me.gbxQualifier = New System.Windows.Forms.GroupBox
        Me.txtOtherQualifier = New System.Windows.Forms.TextBox
        Me.rbtOtherQualifier = New System.Windows.Forms.RadioButton
        Me.rbtQualNone = New System.Windows.Forms.RadioButton
        Me.rbtQualQuot = New System.Windows.Forms.RadioButton
        Me.gbxDelimiter = New System.Windows.Forms.GroupBox
        Me.txtOtherDelimiter = New System.Windows.Forms.TextBox
        Me.rbtOtherDelimiter = New System.Windows.Forms.RadioButton
        Me.rbtPipe = New System.Windows.Forms.RadioButton
        Me.rbtSemicolon = New System.Windows.Forms.RadioButton
        Me.rbtComma = New System.Windows.Forms.RadioButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.pnlTableSelect = New System.Windows.Forms.Panel
        Me.gbxTableSelect = New System.Windows.Forms.GroupBox
        Me.cboExistingTables = New System.Windows.Forms.ComboBox
        Me.txtTableName = New System.Windows.Forms.TextBox
        Me.rbtTableExistingTable = New System.Windows.Forms.RadioButton
        Me.rbtTableNewTable = New System.Windows.Forms.RadioButton
        Me.gbxExistingTableAction = New System.Windows.Forms.GroupBox
        Me.cbxDeleteOldRows = New System.Windows.Forms.CheckBox
        Me.cmdAddField = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.clbTableUniqueSelect = New System.Windows.Forms.CheckedListBox
        Me.rbtExistingTableReplace = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.rbtExistingTableUpdate = New System.Windows.Forms.RadioButton
        Me.clbTableColumns = New System.Windows.Forms.CheckedListBox
        Me.cboSchemaName = New System.Windows.Forms.ComboBox
        Me.lbCol = New System.Windows.Forms.Label
        Me.txtDatatypeSize = New System.Windows.Forms.TextBox
        Me.cbxDatatype = New System.Windows.Forms.ComboBox
        Me.cmdDisplayRefresh = New System.Windows.Forms.Button
        Me.cmdListColsIni = New System.Windows.Forms.Button
        Me.cmdNewColDec = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.pnlSchema = New System.Windows.Forms.Panel
        Me.gbxCsvWithColNames = New System.Windows.Forms.GroupBox
        Me.rbtColNamesNotWith = New System.Windows.Forms.RadioButton
        Me.rbtColNamesWith = New System.Windows.Forms.RadioButton
        Me.gbxImportSchema = New System.Windows.Forms.GroupBox
        Me.rbtSchemaExistingSchema = New System.Windows.Forms.RadioButton
        Me.rbtSchemaNewSchema = New System.Windows.Forms.RadioButton
        Me.txtNewSchemaName = New System.Windows.Forms.TextBox
        Me.pnlColDef = New System.Windows.Forms.Panel
        Me.gbxColDef = New System.Windows.Forms.GroupBox
        Me.lbColName = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlDelimitedStyle.SuspendLayout()
        Me.gbxDelimitedStyle.SuspendLayout()
        Me.pnlDelimiterQualifier.SuspendLayout()
        Me.gbxDecimalSymbol.SuspendLayout()
        Me.gbxQualifier.SuspendLayout()
        Me.gbxDelimiter.SuspendLayout()
        Me.pnlTableSelect.SuspendLayout()
        Me.gbxTableSelect.SuspendLayout()
        Me.gbxExistingTableAction.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSchema.SuspendLayout()
        Me.gbxCsvWithColNames.SuspendLayout()
        Me.gbxImportSchema.SuspendLayout()
        Me.pnlColDef.SuspendLayout()
        Me.gbxColDef.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDelimitedStyle
        '
        Me.pnlDelimitedStyle.Controls.Add(Me.gbxDelimitedStyle)
        Me.pnlDelimitedStyle.Location = New System.Drawing.Point(23, 12)
        Me.pnlDelimitedStyle.Name = "pnlDelimitedStyle"
        Me.pnlDelimitedStyle.Size = New System.Drawing.Size(425, 76)
        Me.pnlDelimitedStyle.TabIndex = 0
        '
        'gbxDelimitedStyle
        '
        Me.gbxDelimitedStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDelimitedStyle.Controls.Add(Me.rbtDelimited)
        Me.gbxDelimitedStyle.Controls.Add(Me.rbtFixedLength)
        Me.gbxDelimitedStyle.Location = New System.Drawing.Point(5, 5)
        Me.gbxDelimitedStyle.Name = "gbxDelimitedStyle"
        Me.gbxDelimitedStyle.Size = New System.Drawing.Size(415, 58)
        Me.gbxDelimitedStyle.TabIndex = 2
        Me.gbxDelimitedStyle.TabStop = False
        Me.gbxDelimitedStyle.Text = "DelimitedStyle"
        '
        'rbtDelimited
        '
        Me.rbtDelimited.AutoSize = True
        Me.rbtDelimited.Checked = True
        Me.rbtDelimited.Location = New System.Drawing.Point(5, 16)
        Me.rbtDelimited.Name = "rbtDelimited"
        Me.rbtDelimited.Size = New System.Drawing.Size(68, 17)
        Me.rbtDelimited.TabIndex = 0
        Me.rbtDelimited.TabStop = True
        Me.rbtDelimited.Text = "Delimited"
        Me.rbtDelimited.UseVisualStyleBackColor = True
        '
        'rbtFixedLength
        '
        Me.rbtFixedLength.AutoSize = True
        Me.rbtFixedLength.Enabled = False
        Me.rbtFixedLength.Location = New System.Drawing.Point(5, 35)
        Me.rbtFixedLength.Name = "rbtFixedLength"
        Me.rbtFixedLength.Size = New System.Drawing.Size(86, 17)
        Me.rbtFixedLength.TabIndex = 1
        Me.rbtFixedLength.Text = "Fixed Length"
        Me.rbtFixedLength.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBack.Location = New System.Drawing.Point(23, 220)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(85, 23)
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.Text = "<Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdForward
        '
        Me.cmdForward.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdForward.Location = New System.Drawing.Point(114, 220)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(85, 23)
        Me.cmdForward.TabIndex = 2
        Me.cmdForward.Text = "Forward>"
        Me.cmdForward.UseVisualStyleBackColor = True
        '
        'pnlDelimiterQualifier
        '
        Me.pnlDelimiterQualifier.Controls.Add(Me.gbxDecimalSymbol)
        Me.pnlDelimiterQualifier.Controls.Add(Me.gbxQualifier)
        Me.pnlDelimiterQualifier.Controls.Add(Me.gbxDelimiter)
        Me.pnlDelimiterQualifier.Location = New System.Drawing.Point(23, 94)
        Me.pnlDelimiterQualifier.Name = "pnlDelimiterQualifier"
        Me.pnlDelimiterQualifier.Size = New System.Drawing.Size(425, 186)
        Me.pnlDelimiterQualifier.TabIndex = 3
        '
        'gbxDecimalSymbol
        '
        Me.gbxDecimalSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDecimalSymbol.Controls.Add(Me.Label4)
        Me.gbxDecimalSymbol.Controls.Add(Me.Label2)
        Me.gbxDecimalSymbol.Controls.Add(Me.txtMaxRowLength)
        Me.gbxDecimalSymbol.Controls.Add(Me.cbxDecimal)
        Me.gbxDecimalSymbol.Location = New System.Drawing.Point(5, 119)
        Me.gbxDecimalSymbol.Name = "gbxDecimalSymbol"
        Me.gbxDecimalSymbol.Size = New System.Drawing.Size(415, 56)
        Me.gbxDecimalSymbol.TabIndex = 11
        Me.gbxDecimalSymbol.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(226, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Max Rowlength"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Decimal-Symbol"
        '
        'txtMaxRowLength
        '
        Me.txtMaxRowLength.Location = New System.Drawing.Point(318, 26)
        Me.txtMaxRowLength.Name = "txtMaxRowLength"
        Me.txtMaxRowLength.Size = New System.Drawing.Size(49, 20)
        Me.txtMaxRowLength.TabIndex = 9
        '
        'cbxDecimal
        '
        Me.cbxDecimal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDecimal.FormattingEnabled = True
        Me.cbxDecimal.Location = New System.Drawing.Point(100, 25)
        Me.cbxDecimal.Name = "cbxDecimal"
        Me.cbxDecimal.Size = New System.Drawing.Size(45, 21)
        Me.cbxDecimal.TabIndex = 5
        '
        'gbxQualifier
        '
        Me.gbxQualifier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxQualifier.Controls.Add(Me.txtOtherQualifier)
        Me.gbxQualifier.Controls.Add(Me.rbtOtherQualifier)
        Me.gbxQualifier.Controls.Add(Me.rbtQualNone)
        Me.gbxQualifier.Controls.Add(Me.rbtQualQuot)
        Me.gbxQualifier.Location = New System.Drawing.Point(5, 58)
        Me.gbxQualifier.Name = "gbxQualifier"
        Me.gbxQualifier.Size = New System.Drawing.Size(415, 60)
        Me.gbxQualifier.TabIndex = 1
        Me.gbxQualifier.TabStop = False
        Me.gbxQualifier.Text = "Qualifier"
        '
        'txtOtherQualifier
        '
        Me.txtOtherQualifier.Location = New System.Drawing.Point(231, 19)
        Me.txtOtherQualifier.Name = "txtOtherQualifier"
        Me.txtOtherQualifier.Size = New System.Drawing.Size(37, 20)
        Me.txtOtherQualifier.TabIndex = 6
        '
        'rbtOtherQualifier
        '
        Me.rbtOtherQualifier.AutoSize = True
        Me.rbtOtherQualifier.Location = New System.Drawing.Point(174, 19)
        Me.rbtOtherQualifier.Name = "rbtOtherQualifier"
        Me.rbtOtherQualifier.Size = New System.Drawing.Size(51, 17)
        Me.rbtOtherQualifier.TabIndex = 5
        Me.rbtOtherQualifier.Text = "Other"
        Me.rbtOtherQualifier.UseVisualStyleBackColor = True
        '
        'rbtQualNone
        '
        Me.rbtQualNone.AutoSize = True
        Me.rbtQualNone.Location = New System.Drawing.Point(90, 19)
        Me.rbtQualNone.Name = "rbtQualNone"
        Me.rbtQualNone.Size = New System.Drawing.Size(78, 17)
        Me.rbtQualNone.TabIndex = 3
        Me.rbtQualNone.Text = "No qualifier"
        Me.rbtQualNone.UseVisualStyleBackColor = True
        '
        'rbtQualQuot
        '
        Me.rbtQualQuot.AutoSize = True
        Me.rbtQualQuot.Checked = True
        Me.rbtQualQuot.Location = New System.Drawing.Point(4, 19)
        Me.rbtQualQuot.Name = "rbtQualQuot"
        Me.rbtQualQuot.Size = New System.Drawing.Size(80, 17)
        Me.rbtQualQuot.TabIndex = 2
        Me.rbtQualQuot.TabStop = True
        Me.rbtQualQuot.Text = "Qualifier = """
        Me.rbtQualQuot.UseVisualStyleBackColor = True
        '
        'gbxDelimiter
        '
        Me.gbxDelimiter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDelimiter.Controls.Add(Me.txtOtherDelimiter)
        Me.gbxDelimiter.Controls.Add(Me.rbtOtherDelimiter)
        Me.gbxDelimiter.Controls.Add(Me.rbtPipe)
        Me.gbxDelimiter.Controls.Add(Me.rbtSemicolon)
        Me.gbxDelimiter.Controls.Add(Me.rbtComma)
        Me.gbxDelimiter.Location = New System.Drawing.Point(5, 3)
        Me.gbxDelimiter.Name = "gbxDelimiter"
        Me.gbxDelimiter.Size = New System.Drawing.Size(415, 54)
        Me.gbxDelimiter.TabIndex = 0
        Me.gbxDelimiter.TabStop = False
        Me.gbxDelimiter.Text = "Delimiter"
        '
        'txtOtherDelimiter
        '
        Me.txtOtherDelimiter.Location = New System.Drawing.Point(307, 21)
        Me.txtOtherDelimiter.Name = "txtOtherDelimiter"
        Me.txtOtherDelimiter.Size = New System.Drawing.Size(37, 20)
        Me.txtOtherDelimiter.TabIndex = 4
        '
        'rbtOtherDelimiter
        '
        Me.rbtOtherDelimiter.AutoSize = True
        Me.rbtOtherDelimiter.Location = New System.Drawing.Point(250, 21)
        Me.rbtOtherDelimiter.Name = "rbtOtherDelimiter"
        Me.rbtOtherDelimiter.Size = New System.Drawing.Size(51, 17)
        Me.rbtOtherDelimiter.TabIndex = 3
        Me.rbtOtherDelimiter.Text = "Other"
        Me.rbtOtherDelimiter.UseVisualStyleBackColor = True
        '
        'rbtPipe
        '
        Me.rbtPipe.AutoSize = True
        Me.rbtPipe.Location = New System.Drawing.Point(175, 21)
        Me.rbtPipe.Name = "rbtPipe"
        Me.rbtPipe.Size = New System.Drawing.Size(46, 17)
        Me.rbtPipe.TabIndex = 2
        Me.rbtPipe.Text = "Pipe"
        Me.rbtPipe.UseVisualStyleBackColor = True
        '
        'rbtSemicolon
        '
        Me.rbtSemicolon.AutoSize = True
        Me.rbtSemicolon.Location = New System.Drawing.Point(91, 21)
        Me.rbtSemicolon.Name = "rbtSemicolon"
        Me.rbtSemicolon.Size = New System.Drawing.Size(74, 17)
        Me.rbtSemicolon.TabIndex = 1
        Me.rbtSemicolon.Text = "Semicolon"
        Me.rbtSemicolon.UseVisualStyleBackColor = True
        '
        'rbtComma
        '
        Me.rbtComma.AutoSize = True
        Me.rbtComma.Checked = True
        Me.rbtComma.Location = New System.Drawing.Point(5, 21)
        Me.rbtComma.Name = "rbtComma"
        Me.rbtComma.Size = New System.Drawing.Size(60, 17)
        Me.rbtComma.TabIndex = 0
        Me.rbtComma.TabStop = True
        Me.rbtComma.Text = "Comma"
        Me.rbtComma.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(417, 201)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 21)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Open File"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'pnlTableSelect
        '
        Me.pnlTableSelect.Controls.Add(Me.gbxTableSelect)
        Me.pnlTableSelect.Controls.Add(Me.gbxExistingTableAction)
        Me.pnlTableSelect.Location = New System.Drawing.Point(23, 286)
        Me.pnlTableSelect.Name = "pnlTableSelect"
        Me.pnlTableSelect.Size = New System.Drawing.Size(424, 207)
        Me.pnlTableSelect.TabIndex = 5
        '
        'gbxTableSelect
        '
        Me.gbxTableSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxTableSelect.Controls.Add(Me.cboExistingTables)
        Me.gbxTableSelect.Controls.Add(Me.txtTableName)
        Me.gbxTableSelect.Controls.Add(Me.rbtTableExistingTable)
        Me.gbxTableSelect.Controls.Add(Me.rbtTableNewTable)
        Me.gbxTableSelect.Location = New System.Drawing.Point(5, 3)
        Me.gbxTableSelect.Name = "gbxTableSelect"
        Me.gbxTableSelect.Size = New System.Drawing.Size(415, 63)
        Me.gbxTableSelect.TabIndex = 20
        Me.gbxTableSelect.TabStop = False
        '
        'cboExistingTables
        '
        Me.cboExistingTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExistingTables.FormattingEnabled = True
        Me.cboExistingTables.Location = New System.Drawing.Point(241, 33)
        Me.cboExistingTables.Name = "cboExistingTables"
        Me.cboExistingTables.Size = New System.Drawing.Size(145, 21)
        Me.cboExistingTables.TabIndex = 15
        '
        'txtTableName
        '
        Me.txtTableName.Location = New System.Drawing.Point(6, 33)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(145, 20)
        Me.txtTableName.TabIndex = 0
        '
        'rbtTableExistingTable
        '
        Me.rbtTableExistingTable.AutoSize = True
        Me.rbtTableExistingTable.Location = New System.Drawing.Point(241, 13)
        Me.rbtTableExistingTable.Name = "rbtTableExistingTable"
        Me.rbtTableExistingTable.Size = New System.Drawing.Size(87, 17)
        Me.rbtTableExistingTable.TabIndex = 14
        Me.rbtTableExistingTable.Text = "Existing table"
        Me.rbtTableExistingTable.UseVisualStyleBackColor = True
        '
        'rbtTableNewTable
        '
        Me.rbtTableNewTable.AutoSize = True
        Me.rbtTableNewTable.Location = New System.Drawing.Point(6, 13)
        Me.rbtTableNewTable.Name = "rbtTableNewTable"
        Me.rbtTableNewTable.Size = New System.Drawing.Size(73, 17)
        Me.rbtTableNewTable.TabIndex = 13
        Me.rbtTableNewTable.Text = "New table"
        Me.rbtTableNewTable.UseVisualStyleBackColor = True
        '
        'gbxExistingTableAction
        '
        Me.gbxExistingTableAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxExistingTableAction.Controls.Add(Me.cbxDeleteOldRows)
        Me.gbxExistingTableAction.Controls.Add(Me.cmdAddField)
        Me.gbxExistingTableAction.Controls.Add(Me.Label1)
        Me.gbxExistingTableAction.Controls.Add(Me.clbTableUniqueSelect)
        Me.gbxExistingTableAction.Controls.Add(Me.rbtExistingTableReplace)
        Me.gbxExistingTableAction.Controls.Add(Me.Label6)
        Me.gbxExistingTableAction.Controls.Add(Me.rbtExistingTableUpdate)
        Me.gbxExistingTableAction.Controls.Add(Me.clbTableColumns)
        Me.gbxExistingTableAction.Location = New System.Drawing.Point(5, 67)
        Me.gbxExistingTableAction.Name = "gbxExistingTableAction"
        Me.gbxExistingTableAction.Size = New System.Drawing.Size(415, 127)
        Me.gbxExistingTableAction.TabIndex = 19
        Me.gbxExistingTableAction.TabStop = False
        '
        'cbxDeleteOldRows
        '
        Me.cbxDeleteOldRows.AutoSize = True
        Me.cbxDeleteOldRows.Location = New System.Drawing.Point(242, 103)
        Me.cbxDeleteOldRows.Name = "cbxDeleteOldRows"
        Me.cbxDeleteOldRows.Size = New System.Drawing.Size(104, 17)
        Me.cbxDeleteOldRows.TabIndex = 21
        Me.cbxDeleteOldRows.Text = "Delete old Rows"
        Me.cbxDeleteOldRows.UseVisualStyleBackColor = True
        '
        'cmdAddField
        '
        Me.cmdAddField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddField.Location = New System.Drawing.Point(359, 48)
        Me.cmdAddField.Name = "cmdAddField"
        Me.cmdAddField.Size = New System.Drawing.Size(46, 25)
        Me.cmdAddField.TabIndex = 20
        Me.cmdAddField.Text = "New..."
        Me.cmdAddField.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Please select unique-fields:"
        '
        'clbTableUniqueSelect
        '
        Me.clbTableUniqueSelect.FormattingEnabled = True
        Me.clbTableUniqueSelect.Location = New System.Drawing.Point(7, 48)
        Me.clbTableUniqueSelect.Name = "clbTableUniqueSelect"
        Me.clbTableUniqueSelect.Size = New System.Drawing.Size(145, 49)
        Me.clbTableUniqueSelect.TabIndex = 18
        '
        'rbtExistingTableReplace
        '
        Me.rbtExistingTableReplace.AutoSize = True
        Me.rbtExistingTableReplace.Location = New System.Drawing.Point(308, 12)
        Me.rbtExistingTableReplace.Name = "rbtExistingTableReplace"
        Me.rbtExistingTableReplace.Size = New System.Drawing.Size(65, 17)
        Me.rbtExistingTableReplace.TabIndex = 15
        Me.rbtExistingTableReplace.Text = "Replace"
        Me.rbtExistingTableReplace.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(239, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Please select the reference-fields:"
        '
        'rbtExistingTableUpdate
        '
        Me.rbtExistingTableUpdate.AutoSize = True
        Me.rbtExistingTableUpdate.Checked = True
        Me.rbtExistingTableUpdate.Location = New System.Drawing.Point(242, 12)
        Me.rbtExistingTableUpdate.Name = "rbtExistingTableUpdate"
        Me.rbtExistingTableUpdate.Size = New System.Drawing.Size(60, 17)
        Me.rbtExistingTableUpdate.TabIndex = 16
        Me.rbtExistingTableUpdate.TabStop = True
        Me.rbtExistingTableUpdate.Text = "Update"
        Me.rbtExistingTableUpdate.UseVisualStyleBackColor = True
        '
        'clbTableColumns
        '
        Me.clbTableColumns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbTableColumns.FormattingEnabled = True
        Me.clbTableColumns.Location = New System.Drawing.Point(242, 48)
        Me.clbTableColumns.Name = "clbTableColumns"
        Me.clbTableColumns.Size = New System.Drawing.Size(111, 49)
        Me.clbTableColumns.TabIndex = 17
        '
        'cboSchemaName
        '
        Me.cboSchemaName.FormattingEnabled = True
        Me.cboSchemaName.Location = New System.Drawing.Point(114, 57)
        Me.cboSchemaName.Name = "cboSchemaName"
        Me.cboSchemaName.Size = New System.Drawing.Size(119, 21)
        Me.cboSchemaName.TabIndex = 12
        '
        'lbCol
        '
        Me.lbCol.AutoSize = True
        Me.lbCol.Location = New System.Drawing.Point(3, 28)
        Me.lbCol.Name = "lbCol"
        Me.lbCol.Size = New System.Drawing.Size(50, 13)
        Me.lbCol.TabIndex = 11
        Me.lbCol.Text = "Datatype"
        '
        'txtDatatypeSize
        '
        Me.txtDatatypeSize.Location = New System.Drawing.Point(109, 45)
        Me.txtDatatypeSize.Name = "txtDatatypeSize"
        Me.txtDatatypeSize.Size = New System.Drawing.Size(64, 20)
        Me.txtDatatypeSize.TabIndex = 5
        '
        'cbxDatatype
        '
        Me.cbxDatatype.FormattingEnabled = True
        Me.cbxDatatype.Location = New System.Drawing.Point(6, 44)
        Me.cbxDatatype.Name = "cbxDatatype"
        Me.cbxDatatype.Size = New System.Drawing.Size(97, 21)
        Me.cbxDatatype.TabIndex = 4
        '
        'cmdDisplayRefresh
        '
        Me.cmdDisplayRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDisplayRefresh.Location = New System.Drawing.Point(387, 215)
        Me.cmdDisplayRefresh.Name = "cmdDisplayRefresh"
        Me.cmdDisplayRefresh.Size = New System.Drawing.Size(54, 18)
        Me.cmdDisplayRefresh.TabIndex = 7
        Me.cmdDisplayRefresh.Text = "Refresh"
        Me.cmdDisplayRefresh.UseVisualStyleBackColor = True
        Me.cmdDisplayRefresh.Visible = False
        '
        'cmdListColsIni
        '
        Me.cmdListColsIni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdListColsIni.Location = New System.Drawing.Point(374, 191)
        Me.cmdListColsIni.Name = "cmdListColsIni"
        Me.cmdListColsIni.Size = New System.Drawing.Size(54, 21)
        Me.cmdListColsIni.TabIndex = 9
        Me.cmdListColsIni.Text = "List Cols Ini"
        Me.cmdListColsIni.UseVisualStyleBackColor = True
        Me.cmdListColsIni.Visible = False
        '
        'cmdNewColDec
        '
        Me.cmdNewColDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNewColDec.Location = New System.Drawing.Point(417, 220)
        Me.cmdNewColDec.Name = "cmdNewColDec"
        Me.cmdNewColDec.Size = New System.Drawing.Size(54, 18)
        Me.cmdNewColDec.TabIndex = 10
        Me.cmdNewColDec.Text = "NewColDec"
        Me.cmdNewColDec.UseVisualStyleBackColor = True
        Me.cmdNewColDec.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdHelp)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Controls.Add(Me.cmdBack)
        Me.Panel2.Controls.Add(Me.cmdNewColDec)
        Me.Panel2.Controls.Add(Me.cmdForward)
        Me.Panel2.Controls.Add(Me.cmdListColsIni)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.cmdDisplayRefresh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 496)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(483, 257)
        Me.Panel2.TabIndex = 11
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Enabled = False
        Me.cmdHelp.Location = New System.Drawing.Point(296, 220)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(85, 23)
        Me.cmdHelp.TabIndex = 12
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(205, 220)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(85, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(23, 17)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(425, 168)
        Me.DataGridView1.TabIndex = 0
        '
        'pnlSchema
        '
        Me.pnlSchema.Controls.Add(Me.gbxCsvWithColNames)
        Me.pnlSchema.Controls.Add(Me.gbxImportSchema)
        Me.pnlSchema.Location = New System.Drawing.Point(23, 598)
        Me.pnlSchema.Name = "pnlSchema"
        Me.pnlSchema.Size = New System.Drawing.Size(423, 111)
        Me.pnlSchema.TabIndex = 12
        '
        'gbxCsvWithColNames
        '
        Me.gbxCsvWithColNames.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCsvWithColNames.Controls.Add(Me.rbtColNamesNotWith)
        Me.gbxCsvWithColNames.Controls.Add(Me.rbtColNamesWith)
        Me.gbxCsvWithColNames.Enabled = False
        Me.gbxCsvWithColNames.Location = New System.Drawing.Point(247, 3)
        Me.gbxCsvWithColNames.Name = "gbxCsvWithColNames"
        Me.gbxCsvWithColNames.Size = New System.Drawing.Size(173, 105)
        Me.gbxCsvWithColNames.TabIndex = 15
        Me.gbxCsvWithColNames.TabStop = False
        Me.gbxCsvWithColNames.Text = "Csv with Columnnames"
        '
        'rbtColNamesNotWith
        '
        Me.rbtColNamesNotWith.AutoSize = True
        Me.rbtColNamesNotWith.Location = New System.Drawing.Point(4, 58)
        Me.rbtColNamesNotWith.Name = "rbtColNamesNotWith"
        Me.rbtColNamesNotWith.Size = New System.Drawing.Size(39, 17)
        Me.rbtColNamesNotWith.TabIndex = 16
        Me.rbtColNamesNotWith.Text = "No"
        Me.rbtColNamesNotWith.UseVisualStyleBackColor = True
        '
        'rbtColNamesWith
        '
        Me.rbtColNamesWith.AutoSize = True
        Me.rbtColNamesWith.Checked = True
        Me.rbtColNamesWith.Location = New System.Drawing.Point(4, 32)
        Me.rbtColNamesWith.Name = "rbtColNamesWith"
        Me.rbtColNamesWith.Size = New System.Drawing.Size(43, 17)
        Me.rbtColNamesWith.TabIndex = 15
        Me.rbtColNamesWith.TabStop = True
        Me.rbtColNamesWith.Text = "Yes"
        Me.rbtColNamesWith.UseVisualStyleBackColor = True
        '
        'gbxImportSchema
        '
        Me.gbxImportSchema.Controls.Add(Me.rbtSchemaExistingSchema)
        Me.gbxImportSchema.Controls.Add(Me.rbtSchemaNewSchema)
        Me.gbxImportSchema.Controls.Add(Me.txtNewSchemaName)
        Me.gbxImportSchema.Controls.Add(Me.cboSchemaName)
        Me.gbxImportSchema.Location = New System.Drawing.Point(5, 3)
        Me.gbxImportSchema.Name = "gbxImportSchema"
        Me.gbxImportSchema.Size = New System.Drawing.Size(239, 105)
        Me.gbxImportSchema.TabIndex = 14
        Me.gbxImportSchema.TabStop = False
        Me.gbxImportSchema.Text = "Import-Schema"
        '
        'rbtSchemaExistingSchema
        '
        Me.rbtSchemaExistingSchema.AutoSize = True
        Me.rbtSchemaExistingSchema.Checked = True
        Me.rbtSchemaExistingSchema.Location = New System.Drawing.Point(4, 58)
        Me.rbtSchemaExistingSchema.Name = "rbtSchemaExistingSchema"
        Me.rbtSchemaExistingSchema.Size = New System.Drawing.Size(101, 17)
        Me.rbtSchemaExistingSchema.TabIndex = 16
        Me.rbtSchemaExistingSchema.TabStop = True
        Me.rbtSchemaExistingSchema.Text = "Existing schema"
        Me.rbtSchemaExistingSchema.UseVisualStyleBackColor = True
        '
        'rbtSchemaNewSchema
        '
        Me.rbtSchemaNewSchema.AutoSize = True
        Me.rbtSchemaNewSchema.Location = New System.Drawing.Point(4, 32)
        Me.rbtSchemaNewSchema.Name = "rbtSchemaNewSchema"
        Me.rbtSchemaNewSchema.Size = New System.Drawing.Size(87, 17)
        Me.rbtSchemaNewSchema.TabIndex = 15
        Me.rbtSchemaNewSchema.Text = "New schema"
        Me.rbtSchemaNewSchema.UseVisualStyleBackColor = True
        '
        'txtNewSchemaName
        '
        Me.txtNewSchemaName.Location = New System.Drawing.Point(114, 31)
        Me.txtNewSchemaName.Name = "txtNewSchemaName"
        Me.txtNewSchemaName.Size = New System.Drawing.Size(119, 20)
        Me.txtNewSchemaName.TabIndex = 13
        '
        'pnlColDef
        '
        Me.pnlColDef.Controls.Add(Me.gbxColDef)
        Me.pnlColDef.Location = New System.Drawing.Point(23, 512)
        Me.pnlColDef.Name = "pnlColDef"
        Me.pnlColDef.Size = New System.Drawing.Size(423, 77)
        Me.pnlColDef.TabIndex = 13
        '
        'gbxColDef
        '
        Me.gbxColDef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxColDef.Controls.Add(Me.lbColName)
        Me.gbxColDef.Controls.Add(Me.cbxDatatype)
        Me.gbxColDef.Controls.Add(Me.Label7)
        Me.gbxColDef.Controls.Add(Me.lbCol)
        Me.gbxColDef.Controls.Add(Me.txtDatatypeSize)
        Me.gbxColDef.Location = New System.Drawing.Point(5, 3)
        Me.gbxColDef.Name = "gbxColDef"
        Me.gbxColDef.Size = New System.Drawing.Size(415, 71)
        Me.gbxColDef.TabIndex = 13
        Me.gbxColDef.TabStop = False
        Me.gbxColDef.Text = "Column-Datatypes"
        '
        'lbColName
        '
        Me.lbColName.AutoSize = True
        Me.lbColName.Location = New System.Drawing.Point(3, 15)
        Me.lbColName.Name = "lbColName"
        Me.lbColName.Size = New System.Drawing.Size(10, 13)
        Me.lbColName.TabIndex = 13
        Me.lbColName.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(106, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Change size"
        '
        'FormCSVImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 753)
        Me.Controls.Add(Me.pnlColDef)
        Me.Controls.Add(Me.pnlSchema)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlTableSelect)
        Me.Controls.Add(Me.pnlDelimiterQualifier)
        Me.Controls.Add(Me.pnlDelimitedStyle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCSVImport"
        Me.Text = "FormCSVImport"
        Me.pnlDelimitedStyle.ResumeLayout(False)
        Me.gbxDelimitedStyle.ResumeLayout(False)
        Me.gbxDelimitedStyle.PerformLayout()
        Me.pnlDelimiterQualifier.ResumeLayout(False)
        Me.gbxDecimalSymbol.ResumeLayout(False)
        Me.gbxDecimalSymbol.PerformLayout()
        Me.gbxQualifier.ResumeLayout(False)
        Me.gbxQualifier.PerformLayout()
        Me.gbxDelimiter.ResumeLayout(False)
        Me.gbxDelimiter.PerformLayout()
        Me.pnlTableSelect.ResumeLayout(False)
        Me.gbxTableSelect.ResumeLayout(False)
        Me.gbxTableSelect.PerformLayout()
        Me.gbxExistingTableAction.ResumeLayout(False)
        Me.gbxExistingTableAction.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSchema.ResumeLayout(False)
        Me.gbxCsvWithColNames.ResumeLayout(False)
        Me.gbxCsvWithColNames.PerformLayout()
        Me.gbxImportSchema.ResumeLayout(False)
        Me.gbxImportSchema.PerformLayout()
        Me.pnlColDef.ResumeLayout(False)
        Me.gbxColDef.ResumeLayout(False)
        Me.gbxColDef.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDelimitedStyle As System.Windows.Forms.Panel
    Friend WithEvents rbtFixedLength As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDelimited As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdForward As System.Windows.Forms.Button
    Friend WithEvents gbxDelimitedStyle As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDelimiterQualifier As System.Windows.Forms.Panel
    Friend WithEvents gbxDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents rbtPipe As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents rbtComma As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pnlTableSelect As System.Windows.Forms.Panel
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents gbxQualifier As System.Windows.Forms.GroupBox
    Friend WithEvents rbtQualNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtQualQuot As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDisplayRefresh As System.Windows.Forms.Button
    Friend WithEvents txtOtherQualifier As System.Windows.Forms.TextBox
    Friend WithEvents rbtOtherQualifier As System.Windows.Forms.RadioButton
    Friend WithEvents txtOtherDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents rbtOtherDelimiter As System.Windows.Forms.RadioButton
    Friend WithEvents cbxDatatype As System.Windows.Forms.ComboBox
    Friend WithEvents cbxDecimal As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdListColsIni As System.Windows.Forms.Button
    Friend WithEvents txtDatatypeSize As System.Windows.Forms.TextBox
    Friend WithEvents cmdNewColDec As System.Windows.Forms.Button
    Friend WithEvents lbCol As System.Windows.Forms.Label
    Friend WithEvents txtMaxRowLength As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cboSchemaName As System.Windows.Forms.ComboBox
    Friend WithEvents rbtTableExistingTable As System.Windows.Forms.RadioButton
    Friend WithEvents rbtTableNewTable As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSchema As System.Windows.Forms.Panel
    Friend WithEvents cboExistingTables As System.Windows.Forms.ComboBox
    Friend WithEvents pnlColDef As System.Windows.Forms.Panel
    Friend WithEvents rbtExistingTableUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents rbtExistingTableReplace As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents clbTableColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents gbxTableSelect As System.Windows.Forms.GroupBox
    Friend WithEvents gbxExistingTableAction As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gbxImportSchema As System.Windows.Forms.GroupBox
    Friend WithEvents rbtSchemaExistingSchema As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSchemaNewSchema As System.Windows.Forms.RadioButton
    Friend WithEvents txtNewSchemaName As System.Windows.Forms.TextBox
    Friend WithEvents clbTableUniqueSelect As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbxColDef As System.Windows.Forms.GroupBox
    Friend WithEvents lbColName As System.Windows.Forms.Label
    Friend WithEvents gbxDecimalSymbol As System.Windows.Forms.GroupBox
    Friend WithEvents gbxCsvWithColNames As System.Windows.Forms.GroupBox
    Friend WithEvents rbtColNamesNotWith As System.Windows.Forms.RadioButton
    Friend WithEvents rbtColNamesWith As System.Windows.Forms.RadioButton
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAddField As System.Windows.Forms.Button
    Friend WithEvents cbxDeleteOldRows As System.Windows.Forms.CheckBox
End Class
