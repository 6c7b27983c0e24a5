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
            If m_strCurrentPlayListName = "" Then
                SaveFormulaAs()
            Else
                SaveXML(m_dtSelected, PlaylistFolder() & "\" & m_strCurrentPlayListName & ".xml")
            End If
        End If
    End Sub

    ''' <summary>Asks for a playlist name and saves the playlist under it; it becomes the current playlist.</summary>
    Public Sub SaveFormulaAs()
        Using dlg As New SaveFileDialog
            dlg.Filter = "Playlists (*.xml)|*.xml"
            dlg.InitialDirectory = PlaylistFolder()
            dlg.FileName = m_strCurrentPlayListName
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SaveXML(m_dtSelected, dlg.FileName)
            m_strCurrentPlayListName = IO.Path.GetFileNameWithoutExtension(dlg.FileName)
            m_strFormulaName = m_strCurrentPlayListName
            dcwSelected.HeaderText = m_strCurrentPlayListName
        End Using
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

    ''' <summary>Enter puts the selected files into the playlist.</summary>
    Private Sub dgvAll_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvAll.KeyPress
        If e.KeyChar = ControlChars.Cr Then AddSelectedToPlaylist()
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
End Class
