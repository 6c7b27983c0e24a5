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
End Class
