Imports ControlLibrary
Imports System.IO.File
Imports System.ComponentModel
Imports Microsoft.Win32


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDataChooser
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExternalPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalPlayerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlayAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Private m_strFullPath As String
    Private m_strPath As String
    Private m_strFile As String
    Private m_strExt As String
    Private _MyParentForm As FormMain
    Private m_strPathXmlAll As String
    Private m_strPathXmlSelectedTemp As String
    Private m_strPathXmlSelectedCurrentPartlist As String
    Public Enum eShowFormat
        Music
        Video
        Picture
        Rss
        WebBrowser
        XML
        Other
    End Enum

    ''' <summary>The playlist table; Form2Textboxes edits it as f_dtSelected.</summary>
    Private Property m_dtSelected() As DataTable
        Get
            Return f_dtSelected
        End Get
        Set(ByVal value As DataTable)
            f_dtSelected = value
        End Set
    End Property

    Private Const m_strRegBase As String = "Software"
    Private Const m_strRegFolder As String = "DralatixEngineering\PlaylistManager\1.0\Forms\DataChooser"

    ''' <summary>The folder of this view's playlists.</summary>
    Private Function PlaylistFolder() As String
        Select Case ShowFormat
            Case eShowFormat.Music
                Return CMyApp.g_DralatixPlaylistsMusicFolderInPersonal
            Case eShowFormat.Video
                Return CMyApp.g_DralatixPlaylistsVideosFolderInPersonal
            Case eShowFormat.Picture
                Return CMyApp.g_DralatixPlaylistsPicturesFolderInPersonal
            Case Else
                Return CMyApp.g_DralatixPlaylistsOtherFolderInPersonal
        End Select
    End Function

    ''' <summary>Writes a table as the table FileList of an XML file, with its schema.</summary>
    Public Sub SaveXML(ByVal dt As DataTable, ByVal FullPath As String)
        If dt Is Nothing OrElse FullPath Is Nothing OrElse FullPath = "" Then Exit Sub
        Try
            dt.TableName = "FileList"
            dt.WriteXml(FullPath, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>Asks whether the playlist is to be saved, and saves it (under a new name where it has none).</summary>
    Public Sub SaveQuestion()
        Dim strName As String = If(m_strCurrentPlayListName = "", "the playlist", "'" & m_strCurrentPlayListName & "'")
        If MessageBox.Show("Save " & strName & "?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SaveToolStripMenuItem_Click(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>Asks for a playlist name and saves the playlist under it; it becomes the current playlist.</summary>
    Public Sub SaveFormulaAs()
        SaveFileDialog1.Filter = "Playlists (*.xml)|*.xml"
        SaveFileDialog1.InitialDirectory = PlaylistFolder()
        SaveFileDialog1.FileName = m_strCurrentPlayListName
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        SaveXML(m_dtSelected, SaveFileDialog1.FileName)
        m_strCurrentPlayListName = IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
        m_strFormulaName = m_strCurrentPlayListName
        dcwSelected.HeaderText = m_strCurrentPlayListName
    End Sub

    ''' <summary>Keeps the current playlist's name, so that the next start opens it again.</summary>
    Public Sub WriteRegistryEntries(ByVal PlayListName As String)
        Dim reg As New CRegistry
        reg.SetKeyValue(m_strRegBase, m_strRegFolder & ShowFormat.ToString, "PlayListName", PlayListName, CRegistry.eRegFolder.CurrentUser)
    End Sub

    ''' <summary>Opens the playlist that was current when the view was last closed.</summary>
    Public Sub ReadRegistryEntries()
        Dim reg As New CRegistry
        reg.AddNewKey(m_strRegBase, m_strRegFolder & ShowFormat.ToString, "PlayListName", "", CRegistry.eRegFolder.CurrentUser)
        Dim strName As String = reg.GetKeyValue(m_strRegBase, m_strRegFolder & ShowFormat.ToString, "PlayListName", CRegistry.eRegFolder.CurrentUser)
        Dim strFile As String = PlaylistFolder() & "\" & strName & ".xml"
        If strName <> "" AndAlso IO.File.Exists(strFile) Then
            FillSelectedDgv(strFile)
            m_strCurrentPlayListName = strName
            dcwSelected.HeaderText = strName
        End If
    End Sub

    ''' <summary>Sets up the playlist pane: with KeepRows the current playlist is shown again, else an empty one.</summary>
    Public Sub StartSel(ByVal KeepRows As Boolean)
        If KeepRows AndAlso m_dtSelected.Columns.Count > 0 Then
            SetBindingControls(m_dtSelected)
            HideDgvCols()
        Else
            FillSelectedDgv("")
            m_strCurrentPlayListName = ""
        End If
    End Sub

    Public Sub SetBindingControls(ByVal dt As DataTable)
        BindingSource1.DataSource = dt
        BindingNavigator1.BindingSource = BindingSource1
        dgvSelected.DataSource = BindingSource1
    End Sub

    ''' <summary>The playlist counterpart of HideDgvColsAll: programmatic sort and the column widths.</summary>
    Public Sub HideDgvCols()
        For Each col As DataGridViewColumn In dgvSelected.Columns
            col.SortMode = DataGridViewColumnSortMode.Programmatic
            Select Case col.Name
                Case "FullPath", "Path"
                    col.Width = 300
                Case "Ext", "Year", "TrackNr"
                    col.Width = 50
                Case Else
                    col.Width = 100
            End Select
        Next
        ShowColumns(dgvSelected, m_arlDgvSelCols)
    End Sub

    ''' <summary>Fills the tree with the values of one library column (each once, sorted), within the view's file types.</summary>
    Public Sub FillTree(ByVal ColumnName As String)
        m_strTreeFilterColumn = ColumnName
        trvMain.BeginUpdate()
        trvMain.Nodes.Clear()
        Dim root As TreeNode = trvMain.Nodes.Add(ColumnName)
        If m_dtAll.Columns.Contains(ColumnName) Then
            Dim values As New SortedSet(Of String)
            For Each row As DataRow In m_dtAll.Rows
                If m_arlLocalExtensions.Count > 0 AndAlso Not New CString().IsInArl(m_arlLocalExtensions, row("Ext").ToString, False) Then Continue For
                values.Add(row(ColumnName).ToString)
            Next
            For Each value As String In values
                root.Nodes.Add(value).Tag = value
            Next
        End If
        root.Expand()
        trvMain.EndUpdate()
    End Sub

    ''' <summary>Shows the library again, read anew from its file where Reload is set, with the current sort, filters and page.</summary>
    Public Sub RefreshSub(ByVal Reload As Boolean)
        FillDgvAll(Reload, m_strDgvAllSort, m_strDgvAllFilter, m_strTreeTagFilter, m_intPagingStep, m_arlLocalExtensions, False)
    End Sub

    ''' <summary>Docks the panes back: the tree on the left, the playlist on the right, the library between them.</summary>
    Public Sub ResetWindowLayout()
        If ShowFormat = eShowFormat.WebBrowser Then Exit Sub
        dcwTree.Dock = DockStyle.Left
        dcwTree.Width = Me.ClientSize.Width \ 5
        dcwSelected.Dock = DockStyle.Right
        dcwSelected.Width = Me.ClientSize.Width \ 3
        dcwLibrary.Dock = DockStyle.Fill
        dcwLibrary.BringToFront()
    End Sub

    ''' <summary>The user's own programs ("My Tools", kept by FormDataExterneTools) in both My Tools menus.</summary>
    Public Sub AddExternalToolsList()
        Dim tools As ArrayList = FormDataExterneTools.ReadTools()
        For Each menu As ToolStripMenuItem In New ToolStripMenuItem() {ExternalToolsToolStripMenuItem1, ExternalToolsToolStripMenuItem}
            For Each item As ToolStripItem In menu.DropDownItems.OfType(Of ToolStripItem)().ToList
                If item IsNot NoItemsToolStripMenuItem Then menu.DropDownItems.Remove(item)
            Next
            If menu Is ExternalToolsToolStripMenuItem1 Then NoItemsToolStripMenuItem.Visible = (tools.Count = 0)
            For i As Integer = 0 To tools.Count - 2 Step 2
                Dim item As New ToolStripMenuItem(tools(i).ToString)
                item.Tag = tools(i + 1).ToString
                AddHandler item.Click, AddressOf ExternalTool_Click
                menu.DropDownItems.Add(item)
            Next
        Next
    End Sub

    ''' <summary>Starts the chosen tool with the selected library files.</summary>
    Private Sub ExternalTool_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim files As New List(Of String)
        For Each row As DataGridViewRow In dgvAll.SelectedRows
            files.Add("""" & row.Cells("FullPath").Value.ToString & """")
        Next
        Try
            Process.Start(CType(sender, ToolStripMenuItem).Tag.ToString, String.Join(" ", files.ToArray))
        Catch ex As Exception
            MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#Region "Library: tree, filter, sort, paging"

    ''' <summary>A literal for a DataView filter: the text in quotes, its quotes doubled.</summary>
    Private Shared Function FilterLiteral(ByVal Value As String) As String
        Return "'" & Value.Replace("'", "''") & "'"
    End Function

    ''' <summary>Shows the library again from the first page, without reading its file anew.</summary>
    Private Sub RefreshFirstPage()
        m_intPagingStep = 0
        RefreshSub(False)
    End Sub

    Private Sub TreeSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArtistToolStripMenuItem.Click, _
            AlbumToolStripMenuItem.Click, GenreToolStripMenuItem.Click, YearToolStripMenuItem.Click, TracknrToolStripMenuItem.Click
        Dim strColumn As String = "Artist"
        If sender Is AlbumToolStripMenuItem Then strColumn = "Album"
        If sender Is GenreToolStripMenuItem Then strColumn = "Genre"
        If sender Is YearToolStripMenuItem Then strColumn = "Year"
        If sender Is TracknrToolStripMenuItem Then strColumn = "TrackNr"
        m_strTreeTagFilter = ""
        FillTree(strColumn)
        RefreshFirstPage()
    End Sub

    ''' <summary>A value node of the tree filters the library by its value; the top node shows all.</summary>
    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        If e.Node.Tag Is Nothing Then
            m_strTreeTagFilter = ""
        Else
            m_strTreeTagFilter = "[" & m_strTreeFilterColumn & "] = " & FilterLiteral(e.Node.Tag.ToString)
        End If
        RefreshFirstPage()
    End Sub

    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        If trvMain.SelectedNode IsNot Nothing Then trvMain_AfterSelect(trvMain, New TreeViewEventArgs(trvMain.SelectedNode))
    End Sub

    ''' <summary>A double click on a value node puts its files into the playlist.</summary>
    Private Sub trvMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvMain.DoubleClick
        If trvMain.SelectedNode Is Nothing OrElse trvMain.SelectedNode.Tag Is Nothing Then Exit Sub
        AddToPlaylist(m_dtAll.Select("[" & m_strTreeFilterColumn & "] = " & FilterLiteral(trvMain.SelectedNode.Tag.ToString)))
    End Sub

    Private Sub SearchInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchInToolStripMenuItem.Click
        m_strTreeTagFilter = ""
        RefreshFirstPage()
    End Sub

    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click
        ClearFilter()
        RefreshFirstPage()
    End Sub

    ''' <summary>The filter box starts with the value of the clicked cell.</summary>
    Private Sub ToolStriptxtFilter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStriptxtFilter.MouseDown
        If ToolStriptxtFilter.Text = "" AndAlso dgvAll.CurrentCell IsNot Nothing Then ToolStriptxtFilter.Text = dgvAll.CurrentCell.FormattedValue.ToString
    End Sub

    Private Sub ToolStriptxtFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStriptxtFilter.Click
        ToolStriptxtFilter.SelectAll()
    End Sub

    ''' <summary>Enter in the filter box shows the rows whose remembered column holds its text.</summary>
    Private Sub ToolStriptxtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStriptxtFilter.KeyDown
        If e.KeyCode <> Keys.Enter OrElse m_strDgvAllCurrentColName = "" Then Exit Sub
        m_strDgvAllFilter = "[" & m_strDgvAllCurrentColName & "] LIKE " & FilterLiteral("%" & ToolStriptxtFilter.Text.Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]") & "%")
        cmsAll.Close()
        RefreshFirstPage()
    End Sub

    ''' <summary>
    ''' However the menu closes (Enter in its filter box, Escape, a click elsewhere), the library takes the
    ''' keys again: under Mono only an item's click takes them from the closed menu, whose filter box keeps the focus.
    ''' </summary>
    Private Sub cmsAll_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles cmsAll.Closed
        FilterTitleToolStripMenuItem1.PerformClick()
        dgvAll.Focus()
    End Sub

    ''' <summary>"Search same": the rows that hold the clicked cell's value in its column.</summary>
    Private Sub SearchSameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSameToolStripMenuItem.Click
        If dgvAll.CurrentCell Is Nothing OrElse m_strDgvAllCurrentColName = "" Then Exit Sub
        m_strDgvAllFilter = "[" & m_strDgvAllCurrentColName & "] = " & FilterLiteral(dgvAll.CurrentCell.FormattedValue.ToString)
        RefreshFirstPage()
    End Sub

    ''' <summary>A header click sorts by that column; a second click on it turns the direction.</summary>
    Private Sub dgvAll_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvAll.ColumnHeaderMouseClick
        Dim strColumn As String = dgvAll.Columns(e.ColumnIndex).DataPropertyName
        If strColumn = "" Then Exit Sub
        If m_strDgvAllSort = "[" & strColumn & "] ASC" Then
            m_strDgvAllSort = "[" & strColumn & "] DESC"
        Else
            m_strDgvAllSort = "[" & strColumn & "] ASC"
        End If
        RefreshFirstPage()
    End Sub

    ''' <summary>Remembers the clicked cell's column; a right click selects its row for the menu, a left click shows its details.</summary>
    Private Sub dgvAll_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvAll.CellMouseDown
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        m_blnDgvAllCellMouseDown = True
        m_strDgvAllCurrentColName = dgvAll.Columns(e.ColumnIndex).DataPropertyName
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not dgvAll.Rows(e.RowIndex).Selected Then dgvAll.ClearSelection()
            dgvAll.CurrentCell = dgvAll.Rows(e.RowIndex).Cells(e.ColumnIndex)
            dgvAll.Rows(e.RowIndex).Selected = True
        Else
            m_intCountTimerShow = e.RowIndex
            TimerShowPicDetail.Start()
        End If
    End Sub

    ''' <summary>The rows selected as Enter goes down: the grid moves to the next row before its KeyPress comes.</summary>
    Private m_lstRowsAtEnter As New List(Of DataGridViewRow)

    Private Sub Grids_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvAll.KeyDown, dgvSelected.KeyDown
        If e.KeyCode = Keys.Enter Then m_lstRowsAtEnter = SelectedRows(CType(sender, DataGridView))
    End Sub

    ''' <summary>Enter puts the selected files into the playlist.</summary>
    Private Sub dgvAll_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvAll.KeyPress
        If e.KeyChar = ControlChars.Cr Then AddToPlaylist(m_lstRowsAtEnter.Select(Function(row) CType(row.DataBoundItem, DataRowView).Row))
    End Sub

    ''' <summary>Enter opens the selected playlist files.</summary>
    Private Sub dgvSelected_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvSelected.KeyPress
        If e.KeyChar = ControlChars.Cr Then OpenFiles(m_lstRowsAtEnter.Select(Function(row) row.Cells("FullPath").Value.ToString).ToList)
    End Sub

    Private Sub cmsAll_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsAll.Opening
        SearchSameToolStripMenuItem.Enabled = (dgvAll.CurrentCell IsNot Nothing)
        FilterToolStripMenuItem.Enabled = (m_strDgvAllFilter <> "")
        ToolStriptxtFilter.Text = ""
        AddExternalToolsList()
    End Sub

    Private Sub PageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click, ToolStripButton1.Click, _
            ToolStripButton2.Click, ToolStripButton8.Click
        If sender Is ToolStripButton7 Then m_intPagingStep = 0
        If sender Is ToolStripButton1 Then m_intPagingStep = Math.Max(0, m_intPagingStep - 1)
        If sender Is ToolStripButton2 Then m_intPagingStep = Math.Min(m_intPagingStepMax, m_intPagingStep + 1)
        If sender Is ToolStripButton8 Then m_intPagingStep = m_intPagingStepMax
        RefreshSub(False)
    End Sub

    ''' <summary>"Refresh view": the library read anew in the background, behind the wait picture.</summary>
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        If bgwFillDgvAll.IsBusy Then Exit Sub
        ShowReflexPic()
        bgwFillDgvAll.RunWorkerAsync()
    End Sub

    Private Sub bgwFillDgvAll_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwFillDgvAll.DoWork
        m_dtAllFilteredInBgw = FillDgvAll(True, m_strDgvAllSort, m_strDgvAllFilter, m_strTreeTagFilter, m_intPagingStep, m_arlLocalExtensions, True)
    End Sub

    Private Sub bgwFillDgvAll_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwFillDgvAll.RunWorkerCompleted
        lblPaging.Text = m_strlblPaging
        txtPagin.Text = m_strtxtPagin
        lblFileCount.Text = m_strlblFileCount
        SetBindingControlsAll(m_dtAllFilteredInBgw)
        HideDgvColsAll()
        m_frmReflex.Hide()
    End Sub

    ''' <summary>"Refresh library": the scan with the stored settings, as the start runs it.</summary>
    Private Sub FileSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSearchToolStripMenuItem.Click
        Dim explorer As New FormMyExplorer
        explorer.HideSearch = True
        explorer.Show()
    End Sub

    ''' <summary>"Search Options...": the scan's window with its settings.</summary>
    Private Sub SearchOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchOptionsToolStripMenuItem.Click
        Dim explorer As New FormMyExplorer
        explorer.Show()
    End Sub

    ''' <summary>The details of the clicked row: its picture in picPreview, its fields in dgvDetails.</summary>
    Private Sub TimerShowPicDetail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerShowPicDetail.Tick
        TimerShowPicDetail.Stop()
        If m_intCountTimerShow < 0 OrElse m_intCountTimerShow >= dgvAll.Rows.Count Then Exit Sub
        Dim row As DataRowView = TryCast(dgvAll.Rows(m_intCountTimerShow).DataBoundItem, DataRowView)
        If row Is Nothing Then Exit Sub
        If ShowFormat = eShowFormat.Picture Then Call New CPaint().ShowThumbnail(picPreview, row("FullPath").ToString)
        Dim dtDetails As New DataTable
        dtDetails.Columns.Add("Name")
        dtDetails.Columns.Add("Value")
        For Each col As DataColumn In row.Row.Table.Columns
            dtDetails.Rows.Add(col.ColumnName, row(col.ColumnName).ToString)
        Next
        dgvDetails.DataSource = dtDetails
    End Sub

    Private Sub dgvDetails_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Resize
        dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
    End Sub

#End Region

#Region "Playlist"

    ''' <summary>Puts library rows at the end of the playlist; a file already in it isn't added twice.</summary>
    Private Sub AddToPlaylist(ByVal Rows As IEnumerable(Of DataRow))
        If m_dtSelected.Columns.Count = 0 Then StartSel(False)
        For Each row As DataRow In Rows
            If m_dtSelected.Select("FullPath = " & FilterLiteral(row("FullPath").ToString)).Length > 0 Then Continue For
            Dim newRow As DataRow = m_dtSelected.NewRow
            For Each col As DataColumn In m_dtSelected.Columns
                If row.Table.Columns.Contains(col.ColumnName) Then newRow(col.ColumnName) = row(col.ColumnName)
            Next
            m_dtSelected.Rows.Add(newRow)
        Next
    End Sub

    Private Sub AddSelectedToPlaylist()
        Dim rows As New List(Of DataRow)
        For Each gridRow As DataGridViewRow In dgvAll.SelectedRows
            Dim view As DataRowView = TryCast(gridRow.DataBoundItem, DataRowView)
            If view IsNot Nothing Then rows.Insert(0, view.Row)
        Next
        AddToPlaylist(rows)
    End Sub

#End Region
#Region "Playlist: files, rows, drag and drop"

    Private Function CurrentPlaylistFile() As String
        Return PlaylistFolder() & "\" & m_strCurrentPlayListName & ".xml"
    End Function

    Private Sub ShowPlaylist(ByVal dt As DataTable, ByVal Name As String)
        m_dtSelected = dt
        m_strCurrentPlayListName = Name
        m_strFormulaName = Name
        dcwSelected.HeaderText = If(Name = "", "Playlist", Name)
        SetBindingControls(m_dtSelected)
        HideDgvCols()
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        If m_dtSelected.Rows.Count > 0 OrElse m_strCurrentPlayListName <> "" Then SaveQuestion()
        ShowPlaylist(GetEmptyDT(), "")
    End Sub

    ''' <summary>"Open Playlist...": one of the view's playlists, chosen by name.</summary>
    Private Sub LoadFormulaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFormulaToolStripMenuItem.Click
        Dim frm As New FormSelectOne
        For Each strFile As String In IO.Directory.GetFiles(PlaylistFolder(), "*.xml")
            frm.Input.Add(IO.Path.GetFileNameWithoutExtension(strFile))
            frm.Input.Add(strFile)
        Next
        frm.ShowDialog(Me)
        If frm.Output Is Nothing OrElse frm.Output = "" Then Exit Sub
        FillSelectedDgv(PlaylistFolder() & "\" & frm.Output & ".xml")
        ShowPlaylist(m_dtSelected, frm.Output)
    End Sub

    ''' <summary>"Save": under the playlist's name; a playlist without one asks for it.</summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripMenuItem1.Click
        If m_strCurrentPlayListName = "" Then
            SaveFormulaAs()
        Else
            SaveXML(m_dtSelected, CurrentPlaylistFile())
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click, ToolStripMenuItem18.Click
        SaveFormulaAs()
    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearListToolStripMenuItem.Click
        m_dtSelected.Rows.Clear()
    End Sub

    ''' <summary>The selected rows leave the playlist.</summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click, cmdRemove.Click
        Dim rows As New ArrayList
        For Each gridRow As DataGridViewRow In dgvSelected.SelectedRows
            rows.Add(gridRow.Index)
        Next
        If rows.Count = 0 Then Exit Sub
        RemoveLinesX(rows)
        m_dtSelected.AcceptChanges()
        SetBindingControls(m_dtSelected)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, dgvAll.CellDoubleClick, dgvAll.DoubleClick
        AddSelectedToPlaylist()
    End Sub

    ''' <summary>Moves the selected playlist row one place up (Up) or down, the selection with it.</summary>
    Private Sub MoveSelectedRow(ByVal Up As Boolean)
        If dgvSelected.CurrentRow Is Nothing Then Exit Sub
        Dim intI As Integer = dgvSelected.CurrentRow.Index
        Dim intJ As Integer = If(Up, intI - 1, intI + 1)
        If intJ < 0 OrElse intJ >= m_dtSelected.Rows.Count Then Exit Sub
        Dim values() As Object = m_dtSelected.Rows(intI).ItemArray
        m_dtSelected.Rows(intI).ItemArray = m_dtSelected.Rows(intJ).ItemArray
        m_dtSelected.Rows(intJ).ItemArray = values
        dgvSelected.ClearSelection()
        dgvSelected.CurrentCell = dgvSelected.Rows(intJ).Cells(dgvSelected.CurrentCell.ColumnIndex)
        dgvSelected.Rows(intJ).Selected = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button1.DoubleClick
        MoveSelectedRow(True)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MoveSelectedRow(False)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>"Exit": the program closes; each view saves as it closes.</summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        If Me.MdiParent IsNot Nothing Then Me.MdiParent.Close() Else Me.Close()
    End Sub

    Private Sub cmsSelected_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSelected.Opening
        Dim blnRows As Boolean = (m_dtSelected.Rows.Count > 0)
        DeleteToolStripMenuItem.Enabled = blnRows
        ClearListToolStripMenuItem.Enabled = blnRows
    End Sub

    ''' <summary>Remembers the pressed playlist row; a right click selects it for the menu.</summary>
    Private Sub dgvSelected_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelected.CellMouseDown
        If e.RowIndex < 0 Then Exit Sub
        m_blnDgvSelectedCellMouseDown = True
        m_intMouseDown = e.RowIndex
        If e.Button = Windows.Forms.MouseButtons.Right Then
            dgvSelected.ClearSelection()
            dgvSelected.Rows(e.RowIndex).Selected = True
        Else
            m_blnMouseDown = True
        End If
    End Sub

    ''' <summary>Moving with the button held drags the pressed row (to another place in the list, or onto the library to take it out).</summary>
    Private Sub dgvSelected_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvSelected.MouseMove
        If Not m_blnMouseDown OrElse e.Button <> Windows.Forms.MouseButtons.Left OrElse m_intMouseDown < 0 Then Exit Sub
        m_blnMouseDown = False
        dgvSelected.DoDragDrop(m_intMouseDown, DragDropEffects.Move)
    End Sub

    Private Sub dgvSelected_ResetMouse(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSelected.MouseUp, dgvSelected.Leave, dgvSelected.MouseLeave
        m_blnMouseDown = False
        m_blnDgvSelectedCellMouseDown = False
    End Sub

    ''' <summary>The playlist takes files from the file manager and its own rows.</summary>
    Private Sub dgvSelected_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvSelected.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        ElseIf e.Data.GetDataPresent(GetType(Integer)) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub dgvSelected_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvSelected.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim cs As New CString
            Dim rows As New List(Of DataRow)
            For Each strFile As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
                Dim found() As DataRow = m_dtAll.Select("FullPath = " & FilterLiteral(strFile))
                If found.Length > 0 Then
                    rows.Add(found(0))
                Else
                    Dim strPath As String = "", strName As String = "", strExt As String = ""
                    cs.FileSplit(strFile, strPath, strName, strExt)
                    Dim row As DataRow = GetEmptyDT().NewRow
                    row("FullPath") = strFile
                    row("Path") = strPath
                    row("File") = strName
                    row("Ext") = "." & strExt
                    rows.Add(row)
                End If
            Next
            AddToPlaylist(rows)
        ElseIf e.Data.GetDataPresent(GetType(Integer)) Then
            Dim target As DataGridView.HitTestInfo = dgvSelected.HitTest(dgvSelected.PointToClient(New Point(e.X, e.Y)).X, dgvSelected.PointToClient(New Point(e.X, e.Y)).Y)
            Dim intFrom As Integer = CInt(e.Data.GetData(GetType(Integer)))
            Dim intTo As Integer = If(target.RowIndex < 0, m_dtSelected.Rows.Count - 1, target.RowIndex)
            If intTo = intFrom Then Exit Sub
            Dim values() As Object = m_dtSelected.Rows(intFrom).ItemArray
            m_dtSelected.Rows.RemoveAt(intFrom)
            Dim row As DataRow = m_dtSelected.NewRow
            row.ItemArray = values
            m_dtSelected.Rows.InsertAt(row, intTo)
        End If
    End Sub

    ''' <summary>The library takes playlist rows dropped on it out of the playlist.</summary>
    Private Sub dgvAll_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvAll.DragEnter
        If e.Data.GetDataPresent(GetType(Integer)) Then e.Effect = DragDropEffects.Move
    End Sub

    Private Sub dgvAll_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvAll.DragDrop
        If Not e.Data.GetDataPresent(GetType(Integer)) Then Exit Sub
        m_dtSelected.Rows.RemoveAt(CInt(e.Data.GetData(GetType(Integer))))
    End Sub

#End Region
#Region "Playing, opening and exporting"

    ''' <summary>A grid's selected rows, in the grid's order.</summary>
    Private Function SelectedRows(ByVal dgv As DataGridView) As List(Of DataGridViewRow)
        Return dgv.Rows.Cast(Of DataGridViewRow).Where(Function(row) row.Selected AndAlso Not row.IsNewRow).ToList
    End Function

    ''' <summary>The full paths of a grid's selected rows, in the grid's order.</summary>
    Private Function SelectedFullPaths(ByVal dgv As DataGridView) As List(Of String)
        Return SelectedRows(dgv).Select(Function(row) row.Cells("FullPath").Value.ToString).ToList
    End Function

    ''' <summary>Opens each file with Program, or with the program the desktop has for it where Program is empty.</summary>
    Private Sub OpenFiles(ByVal Files As List(Of String), Optional ByVal Program As String = "")
        For Each strFile As String In Files
            Try
                If Program = "" Then CFile.OpenWithDesktop(strFile) Else Process.Start(Program, """" & strFile & """")
            Catch ex As Exception
                MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Next
    End Sub

    ''' <summary>Writes the playlist to a file in the format its extension names: .wpl, .csv, .xml, else .m3u.</summary>
    Private Sub WritePlaylistFile(ByVal FileName As String)
        Select Case IO.Path.GetExtension(FileName).ToLower
            Case ".wpl"
                Call New CFile().WriteFormatedFile(m_dtSelected, m_dtSelected.Columns.IndexOf("FullPath"), IO.Path.GetDirectoryName(FileName), _
                                                   IO.Path.GetFileNameWithoutExtension(FileName), CFile.eFileFormat.WPL)
            Case ".csv"
                Call New CString().DataTableToCSV(m_dtSelected, FileName, ";"c, """"c, CString.eCharacterFormat.UTF8, CString.eIfCsvExist.Replace, True)
            Case ".xml"
                SaveXML(m_dtSelected, FileName)
            Case Else
                Dim lines As New List(Of String) From {"#EXTM3U"}
                For Each row As DataRow In m_dtSelected.Rows
                    lines.Add(row("FullPath").ToString)
                Next
                IO.File.WriteAllLines(FileName, lines)
        End Select
    End Sub

    ''' <summary>The playlist as an .m3u file beside the library, for the players; Nothing when the playlist is empty.</summary>
    Private Function PlaylistAsM3U() As String
        If m_dtSelected.Rows.Count = 0 Then
            MessageBox.Show("The playlist is empty.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Nothing
        End If
        Dim strFile As String = CMyApp.g_DralatixFolderInPersonal & "\" & If(m_strCurrentPlayListName = "", "Playlist", m_strCurrentPlayListName) & ".m3u"
        WritePlaylistFile(strFile)
        Return strFile
    End Function

    Private Sub PlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayToolStripMenuItem.Click
        OpenFiles(SelectedFullPaths(dgvSelected))
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenFiles(SelectedFullPaths(dgvAll))
    End Sub

    ''' <summary>"Play all", "Default M3U-Player": the playlist as an .m3u, opened by the desktop.</summary>
    Private Sub PlayAllToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayAllToolStripMenuItem1.Click, DefaultM3UPlayerToolStripMenuItem.Click
        Dim strFile As String = PlaylistAsM3U()
        If strFile IsNot Nothing Then OpenFiles(New List(Of String) From {strFile})
    End Sub

    ''' <summary>The playlist in the player the item names.</summary>
    Private Sub PlayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MediaPlayerToolStripMenuItem.Click, RealPlayerToolStripMenuItem.Click, WinampToolStripMenuItem1.Click
        Dim strProgram As String = "winamp.exe"
        If sender Is MediaPlayerToolStripMenuItem Then strProgram = "wmplayer.exe"
        If sender Is RealPlayerToolStripMenuItem Then strProgram = "realplay.exe"
        Dim strFile As String = PlaylistAsM3U()
        If strFile IsNot Nothing Then OpenFiles(New List(Of String) From {strFile}, strProgram)
    End Sub

    ''' <summary>"Add to › Winamp": the selected entries join Winamp's own list.</summary>
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Dim files As New List(Of String)
        For Each strFile As String In SelectedFullPaths(dgvSelected)
            files.Add("""" & strFile & """")
        Next
        Try
            Process.Start("winamp.exe", "/ADD " & String.Join(" ", files.ToArray))
        Catch ex As Exception
            MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OpenWithToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenWithToolStripMenuItem.Click
        Dim frmApplicationSelect As New FormApplicationSelect
        frmApplicationSelect.ShowDialog(Me)
        If frmApplicationSelect.Output <> "" Then OpenFiles(SelectedFullPaths(dgvAll), frmApplicationSelect.Output)
    End Sub

    ''' <summary>A double click opens the playlist entry; in the picture view it shows it in the image viewer.</summary>
    Private Sub dgvSelected_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelected.CellDoubleClick
        If e.RowIndex < 0 OrElse e.RowIndex >= m_dtSelected.Rows.Count Then Exit Sub
        If ShowFormat = eShowFormat.Picture Then
            ImageViewerToolStripMenuItem_Click(sender, e)
            m_frmImageViewer.lbxFiles.SelectedIndex = e.RowIndex
        Else
            OpenFiles(New List(Of String) From {m_dtSelected.Rows(e.RowIndex)("FullPath").ToString})
        End If
    End Sub

    ''' <summary>"Image-Viewer": the playlist's pictures.</summary>
    Private Sub ImageViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageViewerToolStripMenuItem.Click
        If m_frmImageViewer.IsDisposed Then m_frmImageViewer = New FormDataImageViewer
        m_frmImageViewer.lbxFiles.Items.Clear()
        For Each row As DataRow In m_dtSelected.Rows
            m_frmImageViewer.lbxFiles.Items.Add(row("FullPath").ToString)
        Next
        m_frmImageViewer.Show()
        If m_frmImageViewer.lbxFiles.Items.Count > 0 Then m_frmImageViewer.lbxFiles.SelectedIndex = 0
    End Sub

    ''' <summary>"Export to...": its two kinds of export.</summary>
    Private Sub ExportAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportAsToolStripMenuItem.Click
        ExportAsToolStripMenuItem.ShowDropDown()
    End Sub

    ''' <summary>"External Player...": the playlist as a player's list file; "Other...": in the program's other formats.</summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExternalPlayerToolStripMenuItem.Click, _
            ExternalPlayerToolStripMenuItem1.Click, OtherToolStripMenuItem.Click, OtherToolStripMenuItem1.Click
        If sender Is OtherToolStripMenuItem OrElse sender Is OtherToolStripMenuItem1 Then
            SaveFileDialog2.Filter = "CSV files (*.csv)|*.csv|XML files (*.xml)|*.xml"
        Else
            SaveFileDialog2.Filter = "M3U playlists (*.m3u)|*.m3u|Windows Media playlists (*.wpl)|*.wpl"
        End If
        SaveFileDialog2.FilterIndex = 1
        SaveFileDialog2.FileName = m_strCurrentPlayListName
        If SaveFileDialog2.ShowDialog(Me) = DialogResult.OK Then WritePlaylistFile(SaveFileDialog2.FileName)
    End Sub

#End Region
#Region "Library file operations and columns"

    ''' <summary>The library and the playlists follow files that have a new full path: pairs of old and new full path.</summary>
    Private Sub FollowNewPaths(ByVal Moved As List(Of String()))
        Dim cs As New CString
        For Each pair() As String In Moved
            Dim strPath As String = "", strName As String = "", strExt As String = ""
            cs.FileSplit(pair(1), strPath, strName, strExt)
            For Each row As DataRow In m_dtAll.Select("FullPath = " & FilterLiteral(pair(0)))
                row("FullPath") = pair(1)
                row("Path") = strPath
                row("File") = strName
            Next
            Call New Form2Textboxes().ReplaceFullPath("FullPath", pair(0), pair(1))
        Next
        SaveXML(m_dtAll, m_strPathXmlAll)
        RefreshSub(False)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim files As List(Of String) = SelectedFullPaths(dgvAll)
        If files.Count > 0 Then Clipboard.SetText(String.Join(Environment.NewLine, files.ToArray))
    End Sub

    ''' <summary>"Explorer...": the folder of the selected file in the desktop's file manager.</summary>
    Private Sub OpenFileFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileFolderToolStripMenuItem.Click
        Dim files As List(Of String) = SelectedFullPaths(dgvAll)
        If files.Count > 0 Then OpenFiles(New List(Of String) From {IO.Path.GetDirectoryName(files(0))})
    End Sub

    ''' <summary>"Delete": after a confirmation the selected files go, and their rows leave the library.</summary>
    Private Sub DelteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelteToolStripMenuItem.Click
        Dim files As List(Of String) = SelectedFullPaths(dgvAll)
        If files.Count = 0 Then Exit Sub
        If MessageBox.Show("Delete " & files.Count.ToString & " file(s) from the disk?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        For Each strFile As String In files
            Try
                IO.File.Delete(strFile)
                For Each row As DataRow In m_dtAll.Select("FullPath = " & FilterLiteral(strFile))
                    m_dtAll.Rows.Remove(row)
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Next
        SaveXML(m_dtAll, m_strPathXmlAll)
        RefreshSub(False)
    End Sub

    ''' <summary>"Rename...": each selected file gets the name the filename template builds from its row's columns.</summary>
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        If bgwRename.IsBusy Then Exit Sub
        Dim cs As New CString
        Dim pieces As ArrayList = cs.CSVLineToArraylist(New FormDataFormulaEditor().GetSchemaRegistryEntries("Default"), ";"c, """"c, 0)
        Dim renames As New List(Of String())
        For Each row As DataGridViewRow In SelectedRows(dgvAll)
            Dim strFile As String = row.Cells("FullPath").Value.ToString
            Dim strPath As String = "", strName As String = "", strExt As String = ""
            cs.FileSplit(strFile, strPath, strName, strExt)
            Dim strNewName As String = ""
            For Each piece As String In pieces
                Select Case piece
                    Case "Artist", "Title", "Album", "TrackNr", "Year", "Genre", "Comment"
                        strNewName &= If(row.Cells(piece).Value, "").ToString.Trim
                    Case "File"
                        strNewName &= strName
                    Case Else
                        strNewName &= piece
                End Select
            Next
            renames.Add(New String() {strFile, strPath & strNewName & If(strExt = "", "", "." & strExt)})
        Next
        If renames.Count > 0 Then bgwRename.RunWorkerAsync(renames)
    End Sub

    ''' <summary>Moves each (old, new) pair of the list; the result holds the pairs done and the messages of those that failed.</summary>
    Private Sub bgwRename_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRename.DoWork
        Dim done As New List(Of String())
        Dim failed As New List(Of String)
        For Each pair() As String In CType(e.Argument, List(Of String()))
            Try
                IO.File.Move(pair(0), pair(1))
                done.Add(pair)
            Catch ex As Exception
                failed.Add(pair(0) & ": " & ex.Message)
            End Try
        Next
        e.Result = New Object() {done, failed}
    End Sub

    ''' <summary>The renamed or moved files' rows follow them; the files that failed are named.</summary>
    Private Sub bgwRename_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRename.RunWorkerCompleted, bgwCopyFiles.RunWorkerCompleted
        Dim result() As Object = CType(e.Result, Object())
        FollowNewPaths(CType(result(0), List(Of String())))
        Dim failed As List(Of String) = CType(result(1), List(Of String))
        If failed.Count > 0 Then MessageBox.Show(String.Join(Environment.NewLine, failed.ToArray), CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>"Move...", "Move Files": the selected files go to the folder the user picks.</summary>
    Private Sub MoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToolStripMenuItem.Click, ToolStripMenuItem24.Click
        If bgwCopyFiles.IsBusy Then Exit Sub
        Dim files As List(Of String) = SelectedFullPaths(If(sender Is ToolStripMenuItem24, dgvSelected, dgvAll))
        If files.Count = 0 OrElse FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        m_arlCopyFileMapping.Clear()
        For Each strFile As String In files
            m_arlCopyFileMapping.Add(New String() {strFile, IO.Path.Combine(FolderBrowserDialog1.SelectedPath, IO.Path.GetFileName(strFile))})
        Next
        m_blnDeleteSourceFiles = True
        bgwCopyFiles.RunWorkerAsync()
    End Sub

    ''' <summary>Copies each file of m_arlCopyFileMapping to its target, and deletes the source where m_blnDeleteSourceFiles is set.</summary>
    Private Sub bgwCopyFiles_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCopyFiles.DoWork
        Dim done As New List(Of String())
        Dim failed As New List(Of String)
        For Each pair() As String In m_arlCopyFileMapping
            Try
                IO.File.Copy(pair(0), pair(1))
                If m_blnDeleteSourceFiles Then IO.File.Delete(pair(0))
                done.Add(pair)
            Catch ex As Exception
                failed.Add(pair(0) & ": " & ex.Message)
            End Try
        Next
        e.Result = New Object() {If(m_blnDeleteSourceFiles, done, New List(Of String())), failed}
    End Sub

    ''' <summary>"MP3-Tag-Editor" for the selected file.</summary>
    Private Sub TagEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TagEditorToolStripMenuItem.Click
        Dim files As List(Of String) = SelectedFullPaths(dgvAll)
        If files.Count = 0 Then Exit Sub
        Dim frmTagEditor As New FormTagEditor
        frmTagEditor.Text = "MP3-Tag-Editor - " & files(0)
        frmTagEditor.Show()
    End Sub

    ''' <summary>"Quick replace...": a path, the current playlist entry's to begin with, replaced in every playlist.</summary>
    Private Sub QuickReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickReplaceToolStripMenuItem.Click
        Dim frmReplace As New Form2Textboxes
        frmReplace.ShowFormat = Form2Textboxes.eShowFormat.QuickReplace
        If dgvSelected.CurrentRow IsNot Nothing Then frmReplace.OldFullPath = dgvSelected.CurrentRow.Cells("FullPath").Value.ToString
        frmReplace.TextColor = CMyApp.g_colFontBackColor
        frmReplace.BackgroundImage = CMyApp.g_bmpBackImageV
        frmReplace.BackgroundImageLayout = ImageLayout.Stretch
        frmReplace.ShowDialog(Me)
        SetBindingControls(m_dtSelected)
    End Sub

    ''' <summary>A grid's visible columns in display order, as ("", name) pairs, the column chooser's layout.</summary>
    Private Shared Function VisibleColumns(ByVal dgv As DataGridView) As ArrayList
        Dim arl As New ArrayList
        For Each col As DataGridViewColumn In dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex)
            arl.Add("")
            arl.Add(col.Name)
        Next
        Return arl
    End Function

    ''' <summary>Shows the list's columns of SelectedCols ("", name pairs) in their order and hides its other ones; an empty choice shows all.</summary>
    Private Sub ShowColumns(ByVal dgv As DataGridView, ByVal SelectedCols As ArrayList)
        If SelectedCols.Count = 0 Then Exit Sub
        Dim listColumns As DataColumnCollection = GetEmptyDT().Columns
        Dim intFirst As Integer = dgv.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Frozen)
        For Each col As DataGridViewColumn In dgv.Columns
            If listColumns.Contains(col.Name) Then col.Visible = SelectedCols.Contains(col.Name)
        Next
        For i As Integer = SelectedCols.Count - 1 To 1 Step -2
            If dgv.Columns.Contains(SelectedCols(i).ToString) Then dgv.Columns(SelectedCols(i).ToString).DisplayIndex = intFirst
        Next
    End Sub

    ''' <summary>FormColumnChooser with the list's columns; the grid then shows the chosen ones in the chosen order.</summary>
    Private Sub ManageColumns(ByVal dgv As DataGridView, ByRef SelectedCols As ArrayList)
        Dim arlAllCols As New ArrayList
        For Each col As DataColumn In GetEmptyDT().Columns
            arlAllCols.Add("")
            arlAllCols.Add(col.ColumnName)
        Next
        Dim frmChoose As New FormColumnChooser
        With frmChoose
            .Text = "Manage Columns"
            .AllColumns = arlAllCols
            .SelectedColumns = VisibleColumns(dgv)
            .DefaultButtonOn = False
            .cmdAddFormula.Visible = False
            .BackgroundImage = CMyApp.g_bmpBackImageV
            .BackgroundImageLayout = ImageLayout.Stretch
            .ShowDialog(Me)
            SelectedCols = .SelectedColumns
        End With
        ShowColumns(dgv, SelectedCols)
    End Sub

    Private Sub LibraryColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnsChooserToolStripMenuItem.Click, _
            ManageColumnsToolStripMenuItem.Click, LibraryToolStripMenuItem.Click
        ManageColumns(dgvAll, m_arlDgvAllCols)
    End Sub

    Private Sub PlaylistColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaylistToolStripMenuItem.Click, ToolStripMenuItem23.Click
        ManageColumns(dgvSelected, m_arlDgvSelCols)
    End Sub

#End Region
#Region "Options, tools and windows"

    Private Sub ResetWindowLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetWindowLayoutToolStripMenuItem.Click
        ResetWindowLayout()
    End Sub

    ''' <summary>"My Tools": the user's own programs.</summary>
    Private Sub ExternalToolsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExternalToolsToolStripMenuItem1.Click
        FormDataExterneTools.ShowTools()
    End Sub

    ''' <summary>"Filename...": the filename template, as FormDataOptions opens it.</summary>
    Private Sub FilenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilenameToolStripMenuItem.Click
        Dim frmFormulaEditor As New FormDataFormulaEditor
        frmFormulaEditor.BackgroundImage = CMyApp.g_bmpBackImageV
        frmFormulaEditor.BackgroundImageLayout = ImageLayout.Stretch
        frmFormulaEditor.ShowDialog(Me)
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        CMyApp.g_FormSettings.Show()
        CMyApp.g_FormSettings.BringToFront()
    End Sub

    Private Sub ColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorToolStripMenuItem.Click
        CMyApp.g_FormSettings.OpenColorDialag()
    End Sub

    Private Sub AboutSEMediaBaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutSEMediaBaseToolStripMenuItem.Click
        Dim frmAbout As New FormDataAbout
        frmAbout.ShowDialog(Me)
    End Sub

    ''' <summary>"Hide Modus": the main window goes to the tray icon, which brings it back with a double click.</summary>
    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        Dim frmMaster As FormDataMaster = TryCast(Me.MdiParent, FormDataMaster)
        If frmMaster Is Nothing Then Exit Sub
        frmMaster.NotifyIcon1.Visible = True
        frmMaster.Visible = False
    End Sub


    ''' <summary>"No mdi": the view leaves the main window and stands on its own.</summary>
    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        Me.MdiParent = Nothing
    End Sub

    ''' <summary>Maximising and restoring raise no ResizeEnd: the panes are docked anew after each change of size.</summary>
    Private Sub FormDataChooser_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.WindowState <> FormWindowState.Minimized Then ResetWindowLayout()
    End Sub

    ''' <summary>The developer's "test" item, the address box's text, the details' cell clicks, a separator's click and the docking windows' own events: nothing to do.</summary>
    Private Sub NothingToDo(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click, txtUrl.TextChanged, dcwLibrary.Load, _
            dcwSelected.Enter, dcwSelected.Load, dcwSelected.MouseEnter, dcwSelected.MouseHover, dcwSelected.MouseMove, dcwSelected.Move, _
            dgvDetails.CellContentClick, ToolStripMenuItem1.Click
    End Sub

    ''' <summary>"Report Designer": FormDataReportDialog with the playlist's rows, or the library's where the playlist is empty.</summary>
    Private Sub ReportDesignToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportDesignToolStripMenuItem.Click
        Dim frmReport As New FormDataReportDialog
        frmReport.MyDT = If(m_dtSelected.Rows.Count > 0, m_dtSelected, m_dtAll)
        frmReport.Show()
    End Sub

    ''' <summary>Enter in the address box goes to the typed address.</summary>
    Private Sub txtUrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUrl.KeyPress
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        Try
            wbbMain.Url = New Uri(txtUrl.Text.Trim)
        Catch ex As UriFormatException
            MessageBox.Show(ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region
#Region "Help"

    Private Sub CustomerFeedbackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerFeedbackToolStripMenuItem.Click
        OpenFiles(New List(Of String) From {"mailto:contact@mail.example"})
    End Sub

    Private Sub TechnicalSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TechnicalSupportToolStripMenuItem.Click
        OpenFiles(New List(Of String) From {"http://www.media-site.example"})
    End Sub

    ''' <summary>"News and Updates", as the main window's News/Updates item shows them.</summary>
    Private Sub NewsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewsToolStripMenuItem.Click
        Dim frmMaster As FormDataMaster = TryCast(Me.MdiParent, FormDataMaster)
        If frmMaster IsNot Nothing Then frmMaster.NewsUpdatesToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' The help page lies beside the program; where it can't be opened, nothing happens.
            CFile.OpenWithDesktop("PlaylistManager_OnlineHelp.html")
        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class
