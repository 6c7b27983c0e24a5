Imports WindowsApplication1
Imports System.IO

Namespace Global.ControlLibrary.CControls

    ''' <summary>The database connection a control class keeps its table in.</summary>
    Public MustInherit Class DbConnectionControl

        Protected _Providernumber As Integer
        Protected _ProviderSystemname As String
        Protected _ConnectionString As String

        Public Property Providernumber() As Integer
            Get
                Return _Providernumber
            End Get
            Set(ByVal value As Integer)
                _Providernumber = value
            End Set
        End Property

        Public Property ProviderSystemname() As String
            Get
                Return _ProviderSystemname
            End Get
            Set(ByVal value As String)
                _ProviderSystemname = value
            End Set
        End Property

        Public Property ConnectionString() As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A navigation kept in a database table (SourceTable): one row an entry, with its number
    ''' (ID), the number of the entry it stands under (ParentID, 0 at the top), the text shown
    ''' (Name) and the window it opens (Action, a form's class name). The table is filled from a
    ''' CSV file with the header ID;ParentID;Name;Action and shown as a menu or a tree.
    ''' </summary>
    Public Class MenuControls
        Inherits DbConnectionControl

        Private _SourceTable As String
        Protected m_trv As TreeView
        Protected m_mnu As MenuStrip
        Private m_strStartNode As String = ""

        Public Property SourceTable() As String
            Get
                Return _SourceTable
            End Get
            Set(ByVal value As String)
                _SourceTable = value
            End Set
        End Property

        Private Function OneList(ByVal ParamArray Items() As String) As ArrayList
            Return New ArrayList(Items)
        End Function

        ''' <summary>Creates the navigation table where it is missing. True when the table exists afterwards.</summary>
        Public Function CreateNavigationTable() As Boolean
            Dim db As New CDbCom_L1
            Dim tables As ArrayList = OneList(_SourceTable)
            If db.TableExist(_Providernumber, _ProviderSystemname, _ConnectionString, tables) Then Return True
            db.CreateDefaultTable(_Providernumber, _ProviderSystemname, _ConnectionString, tables, False)
            db.AddColumns(_Providernumber, _ProviderSystemname, _ConnectionString, tables, _
                          OneList(_SourceTable, "ID", "int", "Default 0", _SourceTable, "ParentID", "int", "Default 0", _
                                  _SourceTable, "Name", "varchar(1024)", "Default ''", _SourceTable, "Action", "varchar(1024)", "Default ''"))
            Return db.TableExist(_Providernumber, _ProviderSystemname, _ConnectionString, tables)
        End Function

        ''' <summary>Replaces the rows of the navigation table with the entries of a CSV file (";" and '"').</summary>
        Public Sub ImportNavigationCSV(ByVal CsvPath As String, ByVal CsvFileName As String)
            Dim fileName As String = Path.Combine(CsvPath, CsvFileName)
            If Not File.Exists(fileName) Then
                MessageBox.Show("Cannot find '" & fileName & "'.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim cs As New CString
            Dim db As New CDbCom_L1
            Dim tables As ArrayList = OneList(_SourceTable)
            Dim lines As ArrayList = cs.TextFileToArraylist(fileName, CString.eCharacterFormat.ANSI)
            Dim header As ArrayList = cs.CSVLineToArraylist(lines(0).ToString, ";"c, """"c, 0)
            db.DeleteWhere(_Providernumber, _ProviderSystemname, _ConnectionString, tables, Nothing)
            For i As Integer = 1 To lines.Count - 1
                If lines(i).ToString.Trim = "" Then Continue For
                Dim fields As ArrayList = cs.CSVLineToArraylist(lines(i).ToString, ";"c, """"c, 0)
                Dim values As New ArrayList
                For k As Integer = 0 To Math.Min(header.Count, fields.Count) - 1
                    Dim column As String = header(k).ToString.Trim
                    values.Add(_SourceTable)
                    values.Add(column)
                    If column = "ID" OrElse column = "ParentID" Then
                        values.Add(CInt(Val(fields(k))).ToString)
                    Else
                        values.Add("'" & fields(k).ToString.Replace("'", "''") & "'")
                    End If
                Next
                db.InsertInto(_Providernumber, _ProviderSystemname, _ConnectionString, tables, values)
            Next
        End Sub

        ''' <summary>
        ''' Sets the tree and the menu the navigation is shown in (either may be Nothing). Where
        ''' StartNodeName names an entry, the entries below it form the top level.
        ''' </summary>
        Public Sub Initialize(ByVal Tree As TreeView, ByVal Menu As MenuStrip, ByVal StartNodeName As String, ByVal Filter As String)
            m_trv = Tree
            m_mnu = Menu
            m_strStartNode = StartNodeName
            m_strFilter = Filter
        End Sub
        Private m_strFilter As String = ""

        ''' <summary>The entries of the table, in ID order; entries whose Name doesn't start with the filter are left out.</summary>
        Protected Function ReadEntries() As DataTable
            Dim db As New CDbCom_L1
            Dim dt As DataTable = db.SelectWhere(_Providernumber, _ProviderSystemname, _ConnectionString, OneList(_SourceTable), _
                                                 OneList(_SourceTable, "*"), Nothing, OneList(_SourceTable, "ID", "ASC"), Nothing)
            If dt Is Nothing Then Return New DataTable
            If m_strFilter <> "" Then
                For Each row As DataRow In dt.Select()
                    If Not row("Name").ToString.Trim.StartsWith(m_strFilter) Then row.Delete()
                Next
                dt.AcceptChanges()
            End If
            Return dt
        End Function

        Private Function TopID(ByVal dt As DataTable) As Integer
            If m_strStartNode = "" Then Return 0
            For Each row As DataRow In dt.Rows
                If row("Name").ToString.Trim = m_strStartNode Then Return CInt(row("ID"))
            Next
            Return 0
        End Function

        Protected Function Children(ByVal dt As DataTable, ByVal ParentID As Integer) As DataRow()
            Return dt.Select("ParentID = " & ParentID, "ID ASC")
        End Function

        Private Sub AddMenuItems(ByVal dt As DataTable, ByVal ParentID As Integer, ByVal Items As ToolStripItemCollection)
            For Each row As DataRow In Children(dt, ParentID)
                Dim item As New ToolStripMenuItem(row("Name").ToString.Trim)
                item.Tag = CInt(row("ID"))
                AddHandler item.Click, AddressOf MenuItem_Click
                AddMenuItems(dt, CInt(row("ID")), item.DropDownItems)
                Items.Add(item)
            Next
        End Sub

        Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            If item.DropDownItems.Count = 0 Then MenuSelect(CInt(item.Tag))
        End Sub

        Protected Function NewNode(ByVal row As DataRow) As TreeNode
            Dim node As New TreeNode(row("Name").ToString.Trim)
            node.Tag = CInt(row("ID"))
            Return node
        End Function

        Protected Sub AddTreeNodes(ByVal dt As DataTable, ByVal ParentID As Integer, ByVal Nodes As TreeNodeCollection, ByVal AllLevels As Boolean)
            For Each row As DataRow In Children(dt, ParentID)
                Dim node As TreeNode = NewNode(row)
                If AllLevels Then AddTreeNodes(dt, CInt(row("ID")), node.Nodes, True)
                Nodes.Add(node)
            Next
        End Sub

        ''' <summary>Fills the menu with the entries of the table, and the tree where no menu is set.</summary>
        Public Sub FillMenu()
            Dim dt As DataTable = ReadEntries()
            If m_mnu IsNot Nothing Then
                For Each item As ToolStripItem In m_mnu.Items.OfType(Of ToolStripItem)().Where(Function(i) TypeOf i.Tag Is Integer).ToList
                    m_mnu.Items.Remove(item)
                Next
                AddMenuItems(dt, TopID(dt), m_mnu.Items)
            ElseIf m_trv IsNot Nothing Then
                m_trv.Nodes.Clear()
                AddTreeNodes(dt, TopID(dt), m_trv.Nodes, True)
            End If
        End Sub

        ''' <summary>Fills the tree with the top level of the navigation only.</summary>
        Public Sub FirstTreeNodes()
            Dim dt As DataTable = ReadEntries()
            m_trv.Nodes.Clear()
            AddTreeNodes(dt, TopID(dt), m_trv.Nodes, False)
        End Sub

        ''' <summary>Adds the entries below the selected tree node, where it has none yet.</summary>
        Public Sub NextTreeNodes()
            Dim node As TreeNode = m_trv.SelectedNode
            If node Is Nothing OrElse node.Nodes.Count > 0 Then Exit Sub
            AddTreeNodes(ReadEntries(), CInt(node.Tag), node.Nodes, False)
            node.Expand()
        End Sub

        ''' <summary>Opens the window that the chosen entry names, as a child of the menu's form where that is an MDI container.</summary>
        Public Sub MenuSelect(ByVal ID As Integer)
            Dim rows() As DataRow = ReadEntries().Select("ID = " & ID)
            If rows.Length = 0 Then Exit Sub
            Dim action As String = rows(0)("Action").ToString.Trim
            If action = "" Then Exit Sub
            Dim formType As Type = GetType(MenuControls).Assembly.GetTypes.FirstOrDefault(Function(t) t.Name = action AndAlso GetType(Form).IsAssignableFrom(t))
            If formType Is Nothing Then
                MessageBox.Show("No window '" & action & "' found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As Form = CType(Activator.CreateInstance(formType), Form)
            Dim parent As Form = Nothing
            If m_mnu IsNot Nothing Then parent = m_mnu.FindForm
            If m_trv IsNot Nothing AndAlso parent Is Nothing Then parent = m_trv.FindForm
            If parent IsNot Nothing AndAlso parent.IsMdiContainer Then frm.MdiParent = parent
            frm.Show()
        End Sub

    End Class

    ''' <summary>The navigation of the CAD-library and parts-stock trees: a MenuControls shown as a tree with check boxes.</summary>
    Public Class CadstarTree
        Inherits MenuControls

        ''' <summary>Fills the tree with all levels of the navigation.</summary>
        Public Sub FillTree()
            m_trv.Nodes.Clear()
            AddTreeNodes(ReadEntries(), 0, m_trv.Nodes, True)
        End Sub

        ''' <summary>Checks or unchecks every node below Node.</summary>
        Public Sub SetSubFolderValues(ByVal Node As TreeNode, ByVal Checked As Boolean)
            For Each child As TreeNode In Node.Nodes
                child.Checked = Checked
                SetSubFolderValues(child, Checked)
            Next
        End Sub

        ''' <summary>The Tags of the checked nodes of a tree, at every level.</summary>
        Public Function GetCheckedNodeIDs(ByVal Tree As TreeView) As ArrayList
            Return New ArrayList(CheckedNodes(Tree.Nodes).Select(Function(node) node.Tag).ToArray)
        End Function

        ''' <summary>The checked nodes among Nodes and below them, at every level.</summary>
        Public Function CheckedNodes(ByVal Nodes As TreeNodeCollection) As List(Of TreeNode)
            Dim result As New List(Of TreeNode)
            For Each node As TreeNode In Nodes
                If node.Checked Then result.Add(node)
                result.AddRange(CheckedNodes(node.Nodes))
            Next
            Return result
        End Function

    End Class

    ''' <summary>Saves the open child windows of a form (name, place, size, state) in RecoveryTable and opens them again.</summary>
    Public Class FormsRecovery
        Inherits DbConnectionControl

        Private _RecoveryTable As String
        Private m_frmParent As Form

        Public Property RecoveryTable() As String
            Get
                Return _RecoveryTable
            End Get
            Set(ByVal value As String)
                _RecoveryTable = value
            End Set
        End Property

        ''' <summary>The form whose child windows are saved and restored.</summary>
        Public Sub ParentForm(ByVal Parent As Form)
            m_frmParent = Parent
        End Sub

        Public Sub CreateRecoveryTable()
            Dim db As New CDbCom_L1
            Dim tables As New ArrayList(New String() {_RecoveryTable})
            If db.TableExist(_Providernumber, _ProviderSystemname, _ConnectionString, tables) Then Exit Sub
            db.CreateDefaultTable(_Providernumber, _ProviderSystemname, _ConnectionString, tables, False)
            Dim cols As New ArrayList
            For Each col As String In New String() {"FormName", "Left", "Top", "Width", "Height", "WindowState"}
                cols.Add(_RecoveryTable)
                cols.Add(col)
                cols.Add(If(col = "FormName", "varchar(1024)", "int"))
                cols.Add(If(col = "FormName", "Default ''", "Default 0"))
            Next
            db.AddColumns(_Providernumber, _ProviderSystemname, _ConnectionString, tables, cols)
        End Sub

        Public Sub SaveForms()
            Dim db As New CDbCom_L1
            Dim tables As New ArrayList(New String() {_RecoveryTable})
            db.DeleteWhere(_Providernumber, _ProviderSystemname, _ConnectionString, tables, Nothing)
            For Each frm As Form In m_frmParent.MdiChildren
                If Not frm.Visible Then Continue For
                Dim values As New ArrayList
                values.AddRange(New Object() {_RecoveryTable, "FormName", "'" & frm.GetType.Name & "'"})
                values.AddRange(New Object() {_RecoveryTable, "Left", frm.Left.ToString, _RecoveryTable, "Top", frm.Top.ToString})
                values.AddRange(New Object() {_RecoveryTable, "Width", frm.Width.ToString, _RecoveryTable, "Height", frm.Height.ToString})
                values.AddRange(New Object() {_RecoveryTable, "WindowState", CInt(frm.WindowState).ToString})
                db.InsertInto(_Providernumber, _ProviderSystemname, _ConnectionString, tables, values)
            Next
        End Sub

        ''' <summary>Opens each saved window as a child of the parent form, where and as it was.</summary>
        Public Sub LoadForms()
            Dim db As New CDbCom_L1
            Dim tables As New ArrayList(New String() {_RecoveryTable})
            Dim dt As DataTable = db.SelectWhere(_Providernumber, _ProviderSystemname, _ConnectionString, tables, _
                                                 New ArrayList(New String() {_RecoveryTable, "*"}), Nothing, Nothing, Nothing)
            If dt Is Nothing Then Exit Sub
            For Each row As DataRow In dt.Rows
                Dim name As String = row("FormName").ToString.Trim
                Dim formType As Type = m_frmParent.GetType.Assembly.GetTypes.FirstOrDefault(Function(t) t.Name = name AndAlso GetType(Form).IsAssignableFrom(t))
                If formType Is Nothing Then Continue For
                Dim frm As Form = CType(Activator.CreateInstance(formType), Form)
                frm.MdiParent = m_frmParent
                frm.StartPosition = FormStartPosition.Manual
                frm.Show()
                frm.WindowState = CType(CInt(row("WindowState")), FormWindowState)
                If frm.WindowState = FormWindowState.Normal Then
                    frm.Bounds = New Rectangle(CInt(row("Left")), CInt(row("Top")), CInt(row("Width")), CInt(row("Height")))
                End If
            Next
        End Sub

    End Class

    Public Class CDataGridView

        ''' <summary>
        ''' Fills a grid with the rows of an alias select (as CDbCom_L1.SelectWhere takes it), the
        ''' alias names as headers. From StartRow on, at most MaxRows rows (0: all).
        ''' </summary>
        Public Sub Fill(ByVal Dgv As DataGridView, ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                        ByVal Tables As ArrayList, ByVal Columns As ArrayList, ByVal Constraints As ArrayList, ByVal Orderby As ArrayList, _
                        ByVal SelectProperty As ArrayList, ByVal StartRow As Integer, ByVal MaxRows As Integer, ByVal AutoSizeColumns As Boolean)
            Dim dt As DataTable = New CDbCom_L1().SelectWhere(ProviderNr, ProviderSystemname, constr, Tables, Columns, Constraints, Orderby, SelectProperty)
            Dgv.CurrentCell = Nothing
            Dgv.DataSource = Nothing
            Dgv.Columns.Clear()
            If dt Is Nothing Then Exit Sub
            ' Bound, not added row by row: Mono raises CellValueChanged for each added value, and the
            ' grids' CellValueChanged handlers fill them again.
            Dim shown As DataTable = dt.Clone
            Dim lastRow As Integer = dt.Rows.Count - 1
            If MaxRows > 0 Then lastRow = Math.Min(lastRow, StartRow + MaxRows - 1)
            For i As Integer = StartRow To lastRow
                shown.ImportRow(dt.Rows(i))
            Next
            Dgv.DataSource = shown
            If AutoSizeColumns Then Dgv.AutoResizeColumns()
        End Sub

    End Class

    Public Class FormsDocking

        ''' <summary>Shows a form as a pane of its MDI parent: a tool window without control box.</summary>
        Public Shared Sub ChildForm(ByVal f As Form)
            f.ControlBox = False
            f.FormBorderStyle = FormBorderStyle.SizableToolWindow
        End Sub

    End Class

End Namespace
