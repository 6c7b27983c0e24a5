Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.ComponentModel
Imports WindowControls
Imports Microsoft.Win32
Imports controllibrary
Imports System.Drawing.Imaging


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Property ShowFormat() As FormColumnMapping.MyShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As FormColumnMapping.MyShowFormat)
            _ShowFormat = value
        End Set
    End Property

    ''' <summary>Every column the view can show or filter by, as (table, column) pairs.</summary>
    Public Property AllColumns() As ArrayList
        Get
            Return _AllColumns
        End Get
        Set(ByVal value As ArrayList)
            _AllColumns = value
        End Set
    End Property

    ''' <summary>The registry folder of this view: the CAD library's parts or the parts stock.</summary>
    Private Function RegFolder() As String
        Return m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & _ShowFormat.ToString
    End Function

    ''' <summary>
    ''' The filter properties: one row for each column of AllColumns, "table.column" and the name
    ''' shown (the CAD library's own columns marked "CADSTAR"). Without FullList the key and
    ''' standard columns are left out.
    ''' </summary>
    Public Function CreatePropertyTable(ByVal FullList As Boolean) As DataTable
        Dim dtNew As New DataTable("Attributes")
        dtNew.Columns.Add("Table", GetType(String))
        dtNew.Columns.Add("Property", GetType(String))
        If _AllColumns Is Nothing Then Return dtNew
        For i As Integer = 0 To _AllColumns.Count - 2 Step 2
            Dim strTable As String = _AllColumns(i).ToString
            Dim strColumn As String = _AllColumns(i + 1).ToString
            If Not FullList AndAlso (strColumn.StartsWith("SYSTEM_MRPLINK_") OrElse strColumn.StartsWith("FK_") OrElse strColumn = "SubIndex") Then Continue For
            dtNew.Rows.Add(strTable & "." & strColumn, If(strTable = m_strTabParts, "CADSTAR " & strColumn, strColumn))
        Next
        Return dtNew
    End Function

    Public Function Searching_CadStarParts(ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Return SearchTable(m_strTabParts, ShowMsgBox, OnlyReturnSQL_String, WithoutID)
    End Function

    Public Function Searching_PartsStock(ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Return SearchTable("PartsStock", ShowMsgBox, OnlyReturnSQL_String, WithoutID)
    End Function

    ''' <summary>
    ''' Builds the search over the base table and the other tables of the chosen columns (joined on
    ''' the part name and library), with the filter grid's conditions and order, the checked tree
    ''' nodes, and at most Max_Result rows; the values go in as the parameters @p0, @p1 ... Unless
    ''' OnlyReturnSQL_String the rows are searched (bgwSearch), shown and counted (bgwRowCounter).
    ''' </summary>
    Private Function SearchTable(ByVal BaseTable As String, ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Dim db As New CDbCom_L1
        Dim nr As Integer = CDbCom.g_Providernummer, psn As String = CDbCom.g_ProviderSystemName, constr As String = CDbCom.g_ConnectionString
        Dim tables As New List(Of String)(New String() {BaseTable})
        Dim cols As New List(Of String)
        Dim where As String = "", order As New List(Of String), values As New List(Of Object)
        Dim colName = Function(t As String, c As String) "[" & db.GetRealName(nr, psn, constr, t) & "].[" & db.GetRealName(nr, psn, constr, t, c) & "]"
        Dim aliased = Function(t As String, c As String) colName(t, c) & " AS [" & c & "]"
        Dim param = Function(v As Object) As String
                        values.Add(v)
                        Return "@p" & (values.Count - 1)
                    End Function

        If Not WithoutID Then cols.Add(aliased(BaseTable, m_strID))
        For i As Integer = 0 To g_arlSelectedCols.Count - 2 Step 2
            Dim t As String = g_arlSelectedCols(i).ToString, c As String = g_arlSelectedCols(i + 1).ToString
            If Not tables.Contains(t) Then tables.Add(t)
            cols.Add(aliased(t, c))
        Next
        ' With no columns chosen, all of the base table's columns, by their alias names.
        If g_arlSelectedCols.Count < 2 Then cols.AddRange(db.GetAllColumnAliasFromTable(nr, psn, constr, New ArrayList From {BaseTable}, False, False).Cast(Of String).Select(Function(c) aliased(BaseTable, c)))

        For Each row As DataGridViewRow In dgvFilter.Rows
            If row.IsNewRow OrElse row.Cells("Property").Value Is Nothing OrElse row.Cells("Property").Value.ToString = "" Then Continue For
            Dim pair() As String = row.Cells("Property").Value.ToString.Split(New Char() {"."c}, 2)
            If Not tables.Contains(pair(0)) Then tables.Add(pair(0))
            Dim strComparator As String = If(row.Cells("Comparator").Value, "=").ToString
            Dim strValue As String = If(row.Cells("Value").Value, "").ToString
            If strComparator = "LIKE" Then strValue = strValue.Replace("*", "%")
            If where <> "" Then where &= " " & If(row.Cells("Bool").Value, "AND").ToString & " "
            where &= colName(pair(0), pair(1)) & " " & strComparator & " " & param(strValue)
            Dim strOrder As String = If(row.Cells("Order").Value, "NONE").ToString
            If strOrder <> "NONE" Then order.Add(colName(pair(0), pair(1)) & " " & strOrder)
        Next

        ' Checked tree nodes: the parts of those names, or the parts-stock rows of those reference values.
        Dim checkedNames As List(Of String) = CMyApp.g_insLibTree.CheckedNodes(trvLibTree.Nodes).Select(Function(n) n.Text).ToList
        Dim strTreeColumn As String = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, New CPartsStock().GetTreeReferenceColumns(nr, psn, constr), m_strColPartName)
        If checkedNames.Count > 0 AndAlso strTreeColumn <> "" Then
            If where <> "" Then where = "(" & where & ") AND "
            where &= colName(BaseTable, strTreeColumn) & " IN (" & String.Join(", ", checkedNames.Select(Function(n) param(n)).ToArray) & ")"
        End If

        Dim strBase As String = db.GetRealName(nr, psn, constr, BaseTable)
        Dim strFrom As String = "[" & strBase & "]"
        For Each t As String In tables
            If t = BaseTable Then Continue For
            strFrom &= " LEFT OUTER JOIN [" & db.GetRealName(nr, psn, constr, t) & "] ON " & colName(t, m_strColPartName) & " = " & colName(BaseTable, m_strColPartName) & _
                       " AND " & colName(t, "FK_Lib_Infos") & " = " & colName(BaseTable, "FK_Lib_Infos")
        Next
        If where <> "" Then strFrom &= " WHERE " & where
        Dim strSql As String = "SELECT TOP " & ReadMaxResult() & " " & String.Join(", ", cols.ToArray) & " FROM " & strFrom
        If order.Count > 0 Then strSql &= " ORDER BY " & String.Join(", ", order.ToArray)
        If OnlyReturnSQL_String OrElse bgwSearch.IsBusy Then Return strSql

        bgwSearch.RunWorkerAsync(New Object() {strSql, values})
        While bgwSearch.IsBusy
            Application.DoEvents()
        End While
        ' Bound anew, so that Mono's grid builds the columns of this search; unbound while the rows change,
        ' as its current cell in the new row of an empty result would add a blank row to them.
        dgvData.DataSource = Nothing
        BindingSource1.DataSource = m_dtData
        BindingNavigator1.BindingSource = BindingSource1
        dgvData.DataSource = BindingSource1
        tslTime.Text = m_dtData.Rows.Count & " parts"
        While bgwRowCounter.IsBusy
            Application.DoEvents()
        End While
        bgwRowCounter.RunWorkerAsync(New Object() {"SELECT COUNT(*) FROM " & strFrom, values})
        If ShowMsgBox AndAlso m_dtData.Rows.Count = 0 Then
            MessageBox.Show("No parts found.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return strSql
    End Function

    ''' <summary>Runs a query of the search ({SQL, values of @p0 ...}) on the current connection.</summary>
    Private Function RunQuery(ByVal Query As Object()) As DataTable
        Dim factory As Common.DbProviderFactory = Common.DbProviderFactories.GetFactory(CDbCom.g_ProviderSystemName)
        Dim dt As New DataTable
        Using con As Common.DbConnection = factory.CreateConnection()
            con.ConnectionString = CDbCom.g_ConnectionString
            con.Open()
            Dim cmd As Common.DbCommand = con.CreateCommand()
            cmd.CommandText = Query(0).ToString
            Dim values As List(Of Object) = CType(Query(1), List(Of Object))
            For i As Integer = 0 To values.Count - 1
                Dim p As Common.DbParameter = cmd.CreateParameter()
                p.ParameterName = "@p" & i
                p.Value = values(i)
                cmd.Parameters.Add(p)
            Next
            dt.Load(cmd.ExecuteReader())
        End Using
        Return dt
    End Function

    Private Sub bgwSearch_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwSearch.DoWork
        Try
            m_dtData = RunQuery(CType(e.Argument, Object()))
        Catch ex As Exception
            m_dtData = New DataTable
        End Try
    End Sub

    Private Sub bgwRowCounter_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwRowCounter.DoWork
        e.Result = RunQuery(CType(e.Argument, Object())).Rows(0)(0)
    End Sub

    Private Sub bgwRowCounter_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwRowCounter.RunWorkerCompleted
        If e.Error Is Nothing Then tslRecCount.Text = e.Result.ToString & " found"
    End Sub

    Private Function ReadMaxResult() As Integer
        Dim reg As New CRegistry
        reg.AddNewKey(m_strSoftware, RegFolder(), m_strKeyMaxResult, "1000", CRegistry.eRegFolder.CurrentUser)
        Return CInt(Val(reg.GetKeyValue(m_strSoftware, RegFolder(), m_strKeyMaxResult, CRegistry.eRegFolder.CurrentUser)))
    End Function

    ''' <summary>Shows the view's tree: the CAD library tree or the parts-stock tree.</summary>
    Public Sub FillTree()
        Dim tree As ControlLibrary.CControls.CadstarTree = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, CMyApp.g_insPartsStockTree, CMyApp.g_insLibTree)
        tree.Providernumber = CDbCom.g_Providernummer
        tree.ProviderSystemname = CDbCom.g_ProviderSystemName
        tree.ConnectionString = CDbCom.g_ConnectionString
        tree.SourceTable = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, CMyApp.g_PartsStockTreeTable, CMyApp.g_LibTreeTable)
        tree.Initialize(trvLibTree, Nothing, "", "")
        tree.FillTree()
    End Sub

    ''' <summary>Reads the chosen columns (a CSV line of table and column names) of this view.</summary>
    Public Sub ReadRegistryEntries()
        Dim reg As New CRegistry
        Dim strDefault As String = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, "", _
            """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component""")
        reg.AddNewKey(m_strSoftware, RegFolder(), m_strKeyColumns, strDefault, CRegistry.eRegFolder.CurrentUser)
        g_arlSelectedCols = New CString().CSVLineToArraylist(reg.GetKeyValue(m_strSoftware, RegFolder(), m_strKeyColumns, CRegistry.eRegFolder.CurrentUser), ";"c, """"c, 0)
        If g_arlSelectedCols.Count = 1 AndAlso g_arlSelectedCols(0).ToString = "" Then g_arlSelectedCols.Clear()
        g_frmColumnChooser.SelectedColumns = g_arlSelectedCols
    End Sub

    Public Sub WriteRegistryEntries()
        Dim reg As New CRegistry
        reg.SetKeyValue(m_strSoftware, RegFolder(), m_strKeyColumns, New CString().ArrayListToCsvLine(g_arlSelectedCols, ";"c, """"c), CRegistry.eRegFolder.CurrentUser)
    End Sub

    ''' <summary>Gives a filter row the default comparator, link and order; a row is added where the grid has none.</summary>
    Public Sub SetDefaultValuesInFilterRow(ByVal RowIndex As Integer)
        If dgvFilter.Columns.Count = 0 Then Exit Sub
        If dgvFilter.Rows.Count <= RowIndex OrElse dgvFilter.Rows(RowIndex).IsNewRow Then dgvFilter.Rows.Add()
        With dgvFilter.Rows(RowIndex)
            .Cells("Comparator").Value = "LIKE"
            .Cells("Bool").Value = "AND"
            .Cells("Order").Value = "NONE"
        End With
    End Sub

    ''' <summary>Drops the chosen columns that are no longer among AllColumns.</summary>
    Public Sub DeleteSelectedColsWhichAreNotInAllCols()
        If _AllColumns Is Nothing Then Exit Sub
        Dim kept As New ArrayList
        For i As Integer = 0 To g_arlSelectedCols.Count - 2 Step 2
            For k As Integer = 0 To _AllColumns.Count - 2 Step 2
                If _AllColumns(k).ToString = g_arlSelectedCols(i).ToString AndAlso _AllColumns(k + 1).ToString = g_arlSelectedCols(i + 1).ToString Then
                    kept.Add(g_arlSelectedCols(i))
                    kept.Add(g_arlSelectedCols(i + 1))
                    Exit For
                End If
            Next
        Next
        g_arlSelectedCols = kept
    End Sub

    ''' <summary>The window as it starts: maximised, the tree on the left, the filter above the parts.</summary>
    Public Sub DefaultWindowStyle()
        Me.WindowState = FormWindowState.Maximized
        dcwTree.Dock = DockStyle.Left
        dcwFilter.Dock = DockStyle.Top
        dcwData.Dock = DockStyle.Fill
        dcwData.BringToFront()
    End Sub
#Region "Event Methods"
    ''' <summary>The wiring the designer leaves out: the context menus and the tree's check boxes (the dialogs get their parent where they open).</summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        dgvData.ContextMenuStrip = cmsRightButData
        trvLibTree.ContextMenuStrip = cmsRightButTree
        dgvFilter.ContextMenuStrip = cmsRightButFilter
        pnlPartDetails.ContextMenuStrip = cmsRightButPartDetails
        picSCM.ContextMenuStrip = cmsRightButSCM
        picPCB.ContextMenuStrip = cmsRightButPCB
        ToolStrip1.ContextMenuStrip = cmsRightButDataProperties
        m_strMainFormTitle = Text
        trvLibTree.CheckBoxes = True
        cbxSelectSubfolders.Checked = True
    End Sub

    ''' <summary>The view shown last is the section FormMaster opens again.</summary>
    Private Sub FormMain_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        CMyApp.g_strCurrentSection = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, "PS", "LS")
    End Sub

    Private Sub FormMain_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then Searching(True, False, False)
    End Sub

    Private Sub FormMain_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragEnter, dcwData.DragEnter, dgvData.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        ElseIf e.Data.GetDataPresent(GetType(String())) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub NoJob(ByVal sender As Object, ByVal e As EventArgs) Handles dgvData.CellContentClick, dgvFilter.CellContentClick, dgvFilter.SelectionChanged, _
        trvLibTree.AfterSelect, dcwData.Leave, dcwData.Load, dcwData.MouseEnter, dcwData.MouseMove, dcwFilter.Load, dcwTree.Load
    End Sub

    Private Sub Search_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchToolStripMenuItem.Click, tsbSearch.Click, SearchFilterToolStripMenuItem.Click
        ' A toolbar button takes no focus: the cell being edited is committed first.
        dgvFilter.EndEdit()
        Searching(True, False, False)
    End Sub

    Private Sub AddPart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddPartToolStripMenuItem.Click, AddSymbolToolStripMenuItem.Click, _
        AddComponentToolStripMenuItem.Click, AddSymboleToolStripMenuItem.Click, AddComponentToolStripMenuItem1.Click
        FormAddPart_ws.Show()
    End Sub

    Private Sub EditPart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditPartToolStripMenuItem.Click, EditSymboleToolStripMenuItem.Click, _
        EditComponentToolStripMenuItem.Click, EditPartPartDetailsToolStripMenuItem.Click, EditSymboleSCMToolStripMenuItem.Click, EditComponentPCBToolStripMenuItem.Click
        FormLibEditor.Show()
    End Sub

    Private Sub ColumnChooserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnChooserToolStripMenuItem.Click, PropertiesToolStripMenuItem1.Click
        g_frmColumnChooser.MyParentForm = Me
        g_frmColumnChooser.AllColumns = _AllColumns
        g_frmColumnChooser.SelectedColumns = g_arlSelectedCols
        g_frmColumnChooser.ShowDialog()
    End Sub

    ''' <summary>Shows the details of the current part: its columns and the pictures of its symbols.</summary>
    Private Sub PartDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PartDetailsToolStripMenuItem.Click, PartDetailsTreeToolStripMenuItem.Click, _
        PartDetailsPartDetailsToolStripMenuItem.Click, PartDetailsSCMToolStripMenuItem.Click, PartDetailsPCBToolStripMenuItem.Click
        pnlAllDetails.Visible = True
        If dgvData.CurrentRow Is Nothing Then Exit Sub
        Dim cell = Function(name As String) If(dgvData.Columns.Contains(name), If(dgvData.CurrentRow.Cells(name).Value, "").ToString, "")
        txtPartName.Text = cell(m_strColPartName)
        txtPartNumber.Text = cell("Partnumber")
        txtDescription.Text = cell("Description")
        txtComponent.Text = cell("Component")
        txtAltComponent.Text = cell("Alternate-Component")
        txtSymbol.Text = cell("Symbol")
        txtAltSymbol.Text = cell("Alternate-Symbol")
        ' The pictures come from the CAD application, as in FormGetImageSymbole.
        Dim cad As New CCSvb_CadstarApp_L1
        Dim strVersion As String = cad.Get_Cadstar_Version()
        Try
            picSCM.Load(cad.Get_Cadstar_ImageSymbol(strVersion, txtSymbol.Text, CCSvb_CadstarApp_L1.eLibraryType.SCM, CMyApp.g_strPicPathSCM, "", ""))
            picPCB.Load(cad.Get_Cadstar_ImageSymbol(strVersion, txtComponent.Text, CCSvb_CadstarApp_L1.eLibraryType.PCB, CMyApp.g_strPicPathPCB, "", ""))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The part and symbol items only where a part of the CAD library is chosen.</summary>
    Private Sub cmsRightButData_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmsRightButData.Opening
        Dim blnCadstar As Boolean = _ShowFormat = FormColumnMapping.MyShowFormat.CadstarParts
        For Each item As ToolStripItem In New ToolStripItem() {AddPartToolStripMenuItem, AddSymbolToolStripMenuItem, AddComponentToolStripMenuItem, EditToolStripMenuItem, LinksToolStripMenuItem}
            item.Visible = blnCadstar
        Next
        EditToolStripMenuItem.Enabled = dgvData.CurrentRow IsNot Nothing
        PartDetailsToolStripMenuItem.Enabled = dgvData.CurrentRow IsNot Nothing
        CopyToolStripMenuItem.Enabled = dgvData.CurrentRow IsNot Nothing
    End Sub

    Private Sub Grid_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvData.CellMouseDown, dgvFilter.CellMouseDown
        'rowselect for rightmousebutton-Contextmenüpunkt
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then dgv.CurrentCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If dgv Is dgvData Then m_blnCellMouseDown = e.Button = MouseButtons.Left
    End Sub

    ''' <summary>A part dragged out of the grid goes as its name, to be dropped into another program.</summary>
    Private Sub dgvData_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles dgvData.MouseLeave, dcwData.MouseLeave
        If m_blnCellMouseDown AndAlso dgvData.CurrentRow IsNot Nothing AndAlso dgvData.Columns.Contains(m_strColPartName) Then
            m_blnCellMouseDown = False
            dgvData.DoDragDrop(If(dgvData.CurrentRow.Cells(m_strColPartName).Value, "").ToString, DragDropEffects.Copy)
        End If
        m_blnCellMouseDown = False
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem.Click
        If dgvData.GetCellCount(DataGridViewElementStates.Selected) > 0 Then Clipboard.SetDataObject(dgvData.GetClipboardContent())
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        ColorDialog1.Color = dgvData.BackgroundColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then dgvData.BackgroundColor = ColorDialog1.Color
    End Sub

    ''' <summary>Writes the parts shown to a CSV file the user names.</summary>
    Private Sub ExportCurrentView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbExportCurrentView.Click, ExportCurrentViewToolStripMenuItem1.Click
        Dim dlg As New SaveFileDialog With {.Filter = "CSV (*.csv)|*.csv", .DefaultExt = "csv"}
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim values As New ArrayList
        For Each col As DataColumn In m_dtData.Columns
            values.Add(col.ColumnName)
        Next
        For Each row As DataRow In m_dtData.Rows
            values.AddRange(row.ItemArray)
        Next
        Call New CString().ArrayListToCSV(values, dlg.FileName, m_dtData.Columns.Count, ";"c, """"c, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
    End Sub

    ''' <summary>The filter grid as the CSV the saved queries keep: property;comp.;value;bool;order for each row.</summary>
    Private Function FilterCsv() As String
        Dim values As New ArrayList
        For Each row As DataGridViewRow In dgvFilter.Rows
            If row.IsNewRow Then Continue For
            For Each name As String In New String() {"Property", "Comparator", "Value", "Bool", "Order"}
                values.Add(If(row.Cells(name).Value, "").ToString)
            Next
        Next
        Return New CString().ArrayListToCsvLine(values, ";"c, """"c)
    End Function

    Private Sub OpenQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadFilterToolStripMenuItem.Click, tsbFavorites.Click
        ShowFilterChooser(FormFilterChooser.eFormat.Load)
    End Sub

    Private Sub SaveQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click
        m_frmFilterChooser.SaveStringFilter = If(dgvFilter.Rows.Cast(Of DataGridViewRow).Any(Function(r) Not r.IsNewRow), FilterCsv(), "")
        m_frmFilterChooser.SaveStringColumns = New CString().ArrayListToCsvLine(g_arlSelectedCols, ";"c, """"c)
        ShowFilterChooser(FormFilterChooser.eFormat.Save)
    End Sub

    ''' <summary>Opens the saved queries of this view (open, save, delete, favourites).</summary>
    Private Sub ShowFilterChooser(ByVal Format As FormFilterChooser.eFormat)
        m_frmFilterChooser.MyParentForm = Me
        m_frmFilterChooser.FilterType = _ShowFormat.ToString
        m_frmFilterChooser.ShowFormat = Format
        m_frmFilterChooser.Show()
        m_frmFilterChooser.Start()
    End Sub

    Private Sub CopyFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem1.Click
        Clipboard.SetText(FilterCsv())
    End Sub

    Private Sub PasteFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem.Click
        If Clipboard.ContainsText() Then m_frmFilterChooser.MyParentForm = Me : m_frmFilterChooser.LoadFilter(Clipboard.GetText(), dgvFilter, True)
    End Sub

    Private Sub DeleteFilterRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteFilterRowToolStripMenuItem.Click
        ' A missing current row, or removing the uncommitted new row, throws here. The catch
        ' leaves the grid unchanged.
        Try
            dgvFilter.Rows.RemoveAt(dgvFilter.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearFilterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearFilterToolStripMenuItem.Click
        dgvFilter.CurrentCell = Nothing
        dgvFilter.Rows.Clear()
        SetDefaultValuesInFilterRow(0)
    End Sub

    Private Sub dgvFilter_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvFilter.CellValueChanged
        If e.RowIndex < 0 OrElse dgvFilter.Columns(e.ColumnIndex).Name <> "Property" OrElse dgvFilter.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' Mono's combo cell commits the property's text, or "" where none is chosen: the cell keeps the property's Table value.
        Dim cell As DataGridViewCell = dgvFilter.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim strTable As String = If(FilterProperty(cell.Value, "Property", "Table"), "").ToString
        If strTable = "" Then Exit Sub
        If Not strTable.Equals(cell.Value) Then
            cell.Value = strTable
            Exit Sub
        End If
        ' A value set in code while the cell is edited goes into the editing control, which the next commit reads.
        If dgvFilter.IsCurrentCellInEditMode AndAlso dgvFilter.CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex) Then CType(dgvFilter.EditingControl, ComboBox).SelectedValue = strTable
        If dgvFilter.Rows(e.RowIndex).Cells("Comparator").Value Is Nothing Then SetDefaultValuesInFilterRow(e.RowIndex)
    End Sub

    ''' <summary>A row begun in the new row is added as its edit ends: its property is read as its cell is left.</summary>
    Private Sub dgvFilter_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvFilter.CellLeave
        dgvFilter_CellValueChanged(sender, e)
    End Sub

    ''' <summary>The From value of a property (its Table value or its Property text) as its To value; Value itself where no property has it.</summary>
    Private Function FilterProperty(ByVal Value As Object, ByVal From As String, ByVal [To] As String) As Object
        Dim row As DataRow = g_dtProperties.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r(From).Equals(Value))
        Return If(row Is Nothing, Value, row([To]))
    End Function

    ''' <summary>Mono's combo cell shows the cell's value: the Property cell shows its property's text.</summary>
    Private Sub dgvFilter_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvFilter.CellFormatting
        If e.RowIndex >= 0 AndAlso dgvFilter.Columns(e.ColumnIndex).Name = "Property" AndAlso e.Value IsNot Nothing Then e.Value = FilterProperty(e.Value, "Table", "Property") : e.FormattingApplied = True
    End Sub

    ''' <summary>Mono's combo editing control selects its list's first item: it selects the cell's own property, or none.</summary>
    Private Sub dgvFilter_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvFilter.EditingControlShowing
        Dim combo As ComboBox = TryCast(e.Control, ComboBox)
        If combo Is Nothing OrElse combo.DataSource Is Nothing Then Exit Sub
        ' Its own list position, not the one the last edited cell left in the form's.
        combo.BindingContext = New BindingContext
        combo.SelectedIndex = -1
        If dgvFilter.CurrentCell.Value IsNot Nothing Then combo.SelectedValue = dgvFilter.CurrentCell.Value
    End Sub

    Private Sub dgvFilter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvFilter.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Not dgvFilter.IsCurrentCellInEditMode Then DeleteFilterRow_Click(sender, e)
    End Sub

    Private Sub dgvFilter_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles dgvFilter.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Searching(True, False, False)
        End If
    End Sub

    Private Sub dgvFilter_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles dgvFilter.Resize
        ' Resize can come before LoadFilterDgv has added the columns; the widths keep its 200:60:130:60:60.
        Try
            Dim widths() As Integer = {200, 60, 130, 60, 60}
            For i As Integer = 0 To 4
                dgvFilter.Columns(i).Width = CInt((dgvFilter.Width - 50) * widths(i) / 510)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dcwFilter_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles dcwFilter.LostFocus
        dgvFilter.EndEdit()
    End Sub

    Private Sub trvLibTree_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvLibTree.AfterCheck
        ' Setting Checked on the nodes below raises AfterCheck again; the flag keeps those calls out.
        If m_blnAfterSelect Then Exit Sub
        m_blnAfterSelect = True
        If m_blnCheckSubFolder Then CMyApp.g_insLibTree.SetSubFolderValues(e.Node, e.Node.Checked)
        m_blnAfterSelect = False
    End Sub

    Private Sub cbxSelectSubfolders_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxSelectSubfolders.CheckedChanged
        m_blnCheckSubFolder = cbxSelectSubfolders.Checked
        SelectSubfoldersToolStripMenuItem.Checked = m_blnCheckSubFolder
    End Sub

    Private Sub SelectSubfoldersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectSubfoldersToolStripMenuItem.Click
        cbxSelectSubfolders.Checked = Not cbxSelectSubfolders.Checked
    End Sub

    Private Sub ExpandAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExpandAllToolStripMenuItem.Click
        trvLibTree.ExpandAll()
    End Sub

    Private Sub CollapseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CollapseAllToolStripMenuItem.Click
        trvLibTree.CollapseAll()
    End Sub

    Private Sub SearchInAllFolders_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchInAllFoldersToolStripMenuItem.Click
        m_blnAfterSelect = True
        For Each node As TreeNode In trvLibTree.Nodes
            node.Checked = False
            CMyApp.g_insLibTree.SetSubFolderValues(node, False)
        Next
        m_blnAfterSelect = False
        Searching(True, False, False)
    End Sub
#End Region
End Class
