<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.cmdMySysTables = New System.Windows.Forms.Button
        Me.cmdNeueTabelle = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdAddColum = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.cmdDate = New System.Windows.Forms.Button
        Me.cmdDropColumn = New System.Windows.Forms.Button
        Me.cmdInsertInto = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdInsertSelect = New System.Windows.Forms.Button
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.cmdSelectInto = New System.Windows.Forms.Button
        Me.cmdSelectWhere = New System.Windows.Forms.Button
        Me.cmdSelect2 = New System.Windows.Forms.Button
        Me.cmdUserSQL = New System.Windows.Forms.Button
        Me.cmdTest = New System.Windows.Forms.Button
        Me.cmdCSVImport = New System.Windows.Forms.Button
        Me.cmdProcedure = New System.Windows.Forms.Button
        Me.cmdAsync = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdCSVImportThread = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdRenameColumn = New System.Windows.Forms.Button
        Me.cmdUpdateTable = New System.Windows.Forms.Button
        Me.cmdUpdateTableVorbereitung = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmdAlterColumn = New System.Windows.Forms.Button
        Me.cmdTableSplit = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.cmdGrow = New System.Windows.Forms.Button
        Me.cmdCSVSplit = New System.Windows.Forms.Button
        Me.cmdCheckedCSV = New System.Windows.Forms.Button
        Me.cmdMultiUpdate = New System.Windows.Forms.Button
        Me.cmdMultiUpdatePreWork = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.cmdFormCSVImport = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.cmdDeleteOldRows = New System.Windows.Forms.Button
        Me.trvTest = New System.Windows.Forms.TreeView
        Me.cmdTreeview = New System.Windows.Forms.Button
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdMySysTables
        '
        Me.cmdMySysTables.Location = New System.Drawing.Point(22, 30)
        Me.cmdMySysTables.Name = "cmdMySysTables"
        Me.cmdMySysTables.Size = New System.Drawing.Size(155, 38)
        Me.cmdMySysTables.TabIndex = 1
        Me.cmdMySysTables.Text = "MySysTables"
        Me.cmdMySysTables.UseVisualStyleBackColor = True
        '
        'cmdNeueTabelle
        '
        Me.cmdNeueTabelle.Location = New System.Drawing.Point(22, 74)
        Me.cmdNeueTabelle.Name = "cmdNeueTabelle"
        Me.cmdNeueTabelle.Size = New System.Drawing.Size(155, 38)
        Me.cmdNeueTabelle.TabIndex = 2
        Me.cmdNeueTabelle.Text = "NeueTabelle"
        Me.cmdNeueTabelle.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(417, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Label1"
        '
        'cmdAddColum
        '
        Me.cmdAddColum.Location = New System.Drawing.Point(22, 118)
        Me.cmdAddColum.Name = "cmdAddColum"
        Me.cmdAddColum.Size = New System.Drawing.Size(155, 38)
        Me.cmdAddColum.TabIndex = 4
        Me.cmdAddColum.Text = "AddColumn"
        Me.cmdAddColum.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(183, 114)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(659, 174)
        Me.DataGridView1.TabIndex = 5
        '
        'cmdDate
        '
        Me.cmdDate.Location = New System.Drawing.Point(22, 558)
        Me.cmdDate.Name = "cmdDate"
        Me.cmdDate.Size = New System.Drawing.Size(155, 38)
        Me.cmdDate.TabIndex = 6
        Me.cmdDate.Text = "Date"
        Me.cmdDate.UseVisualStyleBackColor = True
        '
        'cmdDropColumn
        '
        Me.cmdDropColumn.Location = New System.Drawing.Point(22, 162)
        Me.cmdDropColumn.Name = "cmdDropColumn"
        Me.cmdDropColumn.Size = New System.Drawing.Size(155, 38)
        Me.cmdDropColumn.TabIndex = 7
        Me.cmdDropColumn.Text = "DropColumn"
        Me.cmdDropColumn.UseVisualStyleBackColor = True
        '
        'cmdInsertInto
        '
        Me.cmdInsertInto.Location = New System.Drawing.Point(22, 206)
        Me.cmdInsertInto.Name = "cmdInsertInto"
        Me.cmdInsertInto.Size = New System.Drawing.Size(155, 38)
        Me.cmdInsertInto.TabIndex = 8
        Me.cmdInsertInto.Text = "InsertInto"
        Me.cmdInsertInto.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(22, 250)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(155, 38)
        Me.cmdDelete.TabIndex = 9
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdInsertSelect
        '
        Me.cmdInsertSelect.Location = New System.Drawing.Point(22, 294)
        Me.cmdInsertSelect.Name = "cmdInsertSelect"
        Me.cmdInsertSelect.Size = New System.Drawing.Size(155, 38)
        Me.cmdInsertSelect.TabIndex = 10
        Me.cmdInsertSelect.Text = "Insert Select"
        Me.cmdInsertSelect.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(22, 338)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(155, 38)
        Me.cmdUpdate.TabIndex = 11
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdSelectInto
        '
        Me.cmdSelectInto.Location = New System.Drawing.Point(22, 382)
        Me.cmdSelectInto.Name = "cmdSelectInto"
        Me.cmdSelectInto.Size = New System.Drawing.Size(155, 38)
        Me.cmdSelectInto.TabIndex = 12
        Me.cmdSelectInto.Text = "SelectInto"
        Me.cmdSelectInto.UseVisualStyleBackColor = True
        '
        'cmdSelectWhere
        '
        Me.cmdSelectWhere.Location = New System.Drawing.Point(22, 426)
        Me.cmdSelectWhere.Name = "cmdSelectWhere"
        Me.cmdSelectWhere.Size = New System.Drawing.Size(155, 38)
        Me.cmdSelectWhere.TabIndex = 13
        Me.cmdSelectWhere.Text = "SelectWhere"
        Me.cmdSelectWhere.UseVisualStyleBackColor = True
        '
        'cmdSelect2
        '
        Me.cmdSelect2.Location = New System.Drawing.Point(22, 470)
        Me.cmdSelect2.Name = "cmdSelect2"
        Me.cmdSelect2.Size = New System.Drawing.Size(155, 38)
        Me.cmdSelect2.TabIndex = 14
        Me.cmdSelect2.Text = "SelectWhere2"
        Me.cmdSelect2.UseVisualStyleBackColor = True
        '
        'cmdUserSQL
        '
        Me.cmdUserSQL.Location = New System.Drawing.Point(22, 514)
        Me.cmdUserSQL.Name = "cmdUserSQL"
        Me.cmdUserSQL.Size = New System.Drawing.Size(155, 38)
        Me.cmdUserSQL.TabIndex = 15
        Me.cmdUserSQL.Text = "UserSQL"
        Me.cmdUserSQL.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(183, 338)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(155, 38)
        Me.cmdTest.TabIndex = 16
        Me.cmdTest.Text = "CSVtoDataTable"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'cmdCSVImport
        '
        Me.cmdCSVImport.Location = New System.Drawing.Point(183, 382)
        Me.cmdCSVImport.Name = "cmdCSVImport"
        Me.cmdCSVImport.Size = New System.Drawing.Size(155, 38)
        Me.cmdCSVImport.TabIndex = 19
        Me.cmdCSVImport.Text = "CSVImport"
        Me.cmdCSVImport.UseVisualStyleBackColor = True
        '
        'cmdProcedure
        '
        Me.cmdProcedure.Location = New System.Drawing.Point(183, 294)
        Me.cmdProcedure.Name = "cmdProcedure"
        Me.cmdProcedure.Size = New System.Drawing.Size(155, 38)
        Me.cmdProcedure.TabIndex = 20
        Me.cmdProcedure.Text = "Procedure erstellen und aufrufen"
        Me.cmdProcedure.UseVisualStyleBackColor = True
        '
        'cmdAsync
        '
        Me.cmdAsync.Location = New System.Drawing.Point(183, 426)
        Me.cmdAsync.Name = "cmdAsync"
        Me.cmdAsync.Size = New System.Drawing.Size(155, 38)
        Me.cmdAsync.TabIndex = 21
        Me.cmdAsync.Text = "Asynchrones Update"
        Me.cmdAsync.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(344, 514)
        Me.ProgressBar1.Maximum = 1000
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(337, 38)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 22
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(183, 470)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(155, 38)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Mit allgemeinen Threads arbeiten"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdCSVImportThread
        '
        Me.cmdCSVImportThread.Location = New System.Drawing.Point(183, 514)
        Me.cmdCSVImportThread.Name = "cmdCSVImportThread"
        Me.cmdCSVImportThread.Size = New System.Drawing.Size(155, 38)
        Me.cmdCSVImportThread.TabIndex = 24
        Me.cmdCSVImportThread.Text = "CSVImport Asynchroner Thread (BackgroundWorker)"
        Me.cmdCSVImportThread.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        '
        'Timer1
        '
        '
        'cmdRenameColumn
        '
        Me.cmdRenameColumn.Location = New System.Drawing.Point(183, 74)
        Me.cmdRenameColumn.Name = "cmdRenameColumn"
        Me.cmdRenameColumn.Size = New System.Drawing.Size(155, 38)
        Me.cmdRenameColumn.TabIndex = 26
        Me.cmdRenameColumn.Text = "Rename Column"
        Me.cmdRenameColumn.UseVisualStyleBackColor = True
        '
        'cmdUpdateTable
        '
        Me.cmdUpdateTable.Location = New System.Drawing.Point(344, 338)
        Me.cmdUpdateTable.Name = "cmdUpdateTable"
        Me.cmdUpdateTable.Size = New System.Drawing.Size(155, 38)
        Me.cmdUpdateTable.TabIndex = 27
        Me.cmdUpdateTable.Text = "UpdateTable"
        Me.cmdUpdateTable.UseVisualStyleBackColor = True
        '
        'cmdUpdateTableVorbereitung
        '
        Me.cmdUpdateTableVorbereitung.Location = New System.Drawing.Point(344, 294)
        Me.cmdUpdateTableVorbereitung.Name = "cmdUpdateTableVorbereitung"
        Me.cmdUpdateTableVorbereitung.Size = New System.Drawing.Size(155, 38)
        Me.cmdUpdateTableVorbereitung.TabIndex = 28
        Me.cmdUpdateTableVorbereitung.Text = "UpdateTableVorbereitung"
        Me.cmdUpdateTableVorbereitung.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(555, 294)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 51)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdAlterColumn
        '
        Me.cmdAlterColumn.Location = New System.Drawing.Point(344, 382)
        Me.cmdAlterColumn.Name = "cmdAlterColumn"
        Me.cmdAlterColumn.Size = New System.Drawing.Size(155, 38)
        Me.cmdAlterColumn.TabIndex = 30
        Me.cmdAlterColumn.Text = "AlterColumn"
        Me.cmdAlterColumn.UseVisualStyleBackColor = True
        '
        'cmdTableSplit
        '
        Me.cmdTableSplit.Location = New System.Drawing.Point(344, 426)
        Me.cmdTableSplit.Name = "cmdTableSplit"
        Me.cmdTableSplit.Size = New System.Drawing.Size(155, 38)
        Me.cmdTableSplit.TabIndex = 31
        Me.cmdTableSplit.Text = "TableSplit"
        Me.cmdTableSplit.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(183, 30)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(155, 40)
        Me.Button3.TabIndex = 32
        Me.Button3.Text = "CopyTable"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdGrow
        '
        Me.cmdGrow.Location = New System.Drawing.Point(683, 54)
        Me.cmdGrow.Name = "cmdGrow"
        Me.cmdGrow.Size = New System.Drawing.Size(72, 41)
        Me.cmdGrow.TabIndex = 33
        Me.cmdGrow.Text = "Button4"
        Me.cmdGrow.UseVisualStyleBackColor = True
        '
        'cmdCSVSplit
        '
        Me.cmdCSVSplit.Location = New System.Drawing.Point(344, 470)
        Me.cmdCSVSplit.Name = "cmdCSVSplit"
        Me.cmdCSVSplit.Size = New System.Drawing.Size(155, 38)
        Me.cmdCSVSplit.TabIndex = 34
        Me.cmdCSVSplit.Text = "CSVSplit"
        Me.cmdCSVSplit.UseVisualStyleBackColor = True
        '
        'cmdCheckedCSV
        '
        Me.cmdCheckedCSV.Location = New System.Drawing.Point(505, 470)
        Me.cmdCheckedCSV.Name = "cmdCheckedCSV"
        Me.cmdCheckedCSV.Size = New System.Drawing.Size(155, 38)
        Me.cmdCheckedCSV.TabIndex = 35
        Me.cmdCheckedCSV.Text = "CheckedCSV"
        Me.cmdCheckedCSV.UseVisualStyleBackColor = True
        '
        'cmdMultiUpdate
        '
        Me.cmdMultiUpdate.Location = New System.Drawing.Point(666, 470)
        Me.cmdMultiUpdate.Name = "cmdMultiUpdate"
        Me.cmdMultiUpdate.Size = New System.Drawing.Size(155, 38)
        Me.cmdMultiUpdate.TabIndex = 36
        Me.cmdMultiUpdate.Text = "MultiUpdate"
        Me.cmdMultiUpdate.UseVisualStyleBackColor = True
        '
        'cmdMultiUpdatePreWork
        '
        Me.cmdMultiUpdatePreWork.Location = New System.Drawing.Point(666, 426)
        Me.cmdMultiUpdatePreWork.Name = "cmdMultiUpdatePreWork"
        Me.cmdMultiUpdatePreWork.Size = New System.Drawing.Size(155, 38)
        Me.cmdMultiUpdatePreWork.TabIndex = 37
        Me.cmdMultiUpdatePreWork.Text = "MultiUpdatePreWork"
        Me.cmdMultiUpdatePreWork.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(687, 514)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(155, 38)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "TEstMulti"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdFormCSVImport
        '
        Me.cmdFormCSVImport.Location = New System.Drawing.Point(489, 54)
        Me.cmdFormCSVImport.Name = "cmdFormCSVImport"
        Me.cmdFormCSVImport.Size = New System.Drawing.Size(72, 41)
        Me.cmdFormCSVImport.TabIndex = 39
        Me.cmdFormCSVImport.Text = "FormCSVImport"
        Me.cmdFormCSVImport.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(567, 54)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 41)
        Me.Button5.TabIndex = 40
        Me.Button5.Text = "ExportCSV"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'cmdDeleteOldRows
        '
        Me.cmdDeleteOldRows.Location = New System.Drawing.Point(749, 294)
        Me.cmdDeleteOldRows.Name = "cmdDeleteOldRows"
        Me.cmdDeleteOldRows.Size = New System.Drawing.Size(93, 41)
        Me.cmdDeleteOldRows.TabIndex = 41
        Me.cmdDeleteOldRows.Text = "DeleteOldRows"
        Me.cmdDeleteOldRows.UseVisualStyleBackColor = True
        '
        'trvTest
        '
        Me.trvTest.Location = New System.Drawing.Point(905, 40)
        Me.trvTest.Name = "trvTest"
        Me.trvTest.Size = New System.Drawing.Size(176, 336)
        Me.trvTest.TabIndex = 42
        '
        'cmdTreeview
        '
        Me.cmdTreeview.Location = New System.Drawing.Point(905, 397)
        Me.cmdTreeview.Name = "cmdTreeview"
        Me.cmdTreeview.Size = New System.Drawing.Size(176, 38)
        Me.cmdTreeview.TabIndex = 43
        Me.cmdTreeview.Text = "Treeview"
        Me.cmdTreeview.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.Color.White
        Me.NumericUpDown1.Location = New System.Drawing.Point(779, 47)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(89, 20)
        Me.NumericUpDown1.TabIndex = 44
        Me.NumericUpDown1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1145, 610)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.cmdTreeview)
        Me.Controls.Add(Me.trvTest)
        Me.Controls.Add(Me.cmdDeleteOldRows)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.cmdFormCSVImport)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.cmdMultiUpdatePreWork)
        Me.Controls.Add(Me.cmdMultiUpdate)
        Me.Controls.Add(Me.cmdCheckedCSV)
        Me.Controls.Add(Me.cmdCSVSplit)
        Me.Controls.Add(Me.cmdGrow)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdTableSplit)
        Me.Controls.Add(Me.cmdAlterColumn)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdUpdateTableVorbereitung)
        Me.Controls.Add(Me.cmdUpdateTable)
        Me.Controls.Add(Me.cmdRenameColumn)
        Me.Controls.Add(Me.cmdCSVImportThread)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdAsync)
        Me.Controls.Add(Me.cmdProcedure)
        Me.Controls.Add(Me.cmdCSVImport)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdUserSQL)
        Me.Controls.Add(Me.cmdSelect2)
        Me.Controls.Add(Me.cmdSelectWhere)
        Me.Controls.Add(Me.cmdSelectInto)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdInsertSelect)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdInsertInto)
        Me.Controls.Add(Me.cmdDropColumn)
        Me.Controls.Add(Me.cmdDate)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cmdAddColum)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdNeueTabelle)
        Me.Controls.Add(Me.cmdMySysTables)
        Me.Name = "Form2"
        Me.Text = "Form2"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdMySysTables As System.Windows.Forms.Button
    Friend WithEvents cmdNeueTabelle As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAddColum As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdDate As System.Windows.Forms.Button
    Friend WithEvents cmdDropColumn As System.Windows.Forms.Button
    Friend WithEvents cmdInsertInto As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdInsertSelect As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdSelectInto As System.Windows.Forms.Button
    Friend WithEvents cmdSelectWhere As System.Windows.Forms.Button
    Friend WithEvents cmdSelect2 As System.Windows.Forms.Button
    Friend WithEvents cmdUserSQL As System.Windows.Forms.Button
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents cmdCSVImport As System.Windows.Forms.Button
    Friend WithEvents cmdProcedure As System.Windows.Forms.Button
    Friend WithEvents cmdAsync As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdCSVImportThread As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdRenameColumn As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateTable As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateTableVorbereitung As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdAlterColumn As System.Windows.Forms.Button
    Friend WithEvents cmdTableSplit As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdGrow As System.Windows.Forms.Button
    Friend WithEvents cmdCSVSplit As System.Windows.Forms.Button
    Friend WithEvents cmdCheckedCSV As System.Windows.Forms.Button
    Friend WithEvents cmdMultiUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdMultiUpdatePreWork As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdFormCSVImport As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteOldRows As System.Windows.Forms.Button
    Friend WithEvents trvTest As System.Windows.Forms.TreeView
    Friend WithEvents cmdTreeview As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

End Class
