Imports System.IO
Imports WindowsApplication1

''' <summary>
''' Drives the media views (FormDataChooser) and the folder scan (FormMyExplorer) through their
''' controls and handlers, as a user would, then checks the grids, the tree and the paging.
''' </summary>
Public Class MediaLibraryTests

    ''' <summary>
    ''' Returns one named column of the view's grid as strings, in the grid's current row order; a
    ''' cell whose Value is Nothing would throw on ToString.
    ''' </summary>
    Private Shared Function Column(ByVal View As FormDataChooser, ByVal Name As String) As List(Of String)
        Return View.dgvAll.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(Name).Value.ToString).ToList
    End Function

    ''' <summary>Scans a folder the way the start does (FormMyExplorer with the stored settings).</summary>
    Private Shared Function ScanFolder() As String
        ' Each call gets a fresh GUID-named folder, so a scan never sees files left by earlier
        ' runs.
        Dim folder As String = Path.Combine(TestProgram.DataFolder, "media-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        TestProgram.WriteMp3(Path.Combine(folder, "one.mp3"), "Song One", "Alpha", 1)
        TestProgram.WriteMp3(Path.Combine(folder, "two.mp3"), "Song Two", "Beta", 2)
        TestProgram.WriteMp3(Path.Combine(folder, "three.mp3"), "Song Three", "Alpha", 3)
        ' New Byte(99) has 100 elements; the .jpg extension alone puts this file in the picture
        ' view, and its content is not an image.
        File.WriteAllBytes(Path.Combine(folder, "picture.jpg"), New Byte(99) {})
        Dim reg As New CRegistry
        Dim key As String = "DralatixEngineering\FileSearcher\1.0\Forms\MyExplorer"
        ' The explorer starts from these stored settings, so the scan covers only this folder,
        ' takes both extensions and skips no file for its size.
        reg.SetKeyValue("Software", key, "SelectedNodesTags", folder, CRegistry.eRegFolder.CurrentUser)
        ' The extensions are stored as quoted entries joined by ";", here ".mp3" and ".jpg".
        reg.SetKeyValue("Software", key, "CheckedExtensions", """.mp3"";"".jpg""", CRegistry.eRegFolder.CurrentUser)
        reg.SetKeyValue("Software", key, "MinimumFileSize", "0", CRegistry.eRegFolder.CurrentUser)
        Dim explorer As New FormMyExplorer
        explorer.HideSearch = True
        ' AnswerDialogs runs the action and answers the dialogs it raises; the explorer disposing
        ' itself marks the end of the scan.
        TestProgram.AnswerDialogs(Sub()
                                           explorer.Show()
                                           TestProgram.WaitFor(Function() explorer.IsDisposed)
                                       End Sub)
        Return folder
    End Function

    <Fact>
    Public Sub ScanShowsTheFilesInTheMusicAndPictureViews()
        Dim music As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        Dim pictures As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserPicture, FormDataChooser.eShowFormat.Picture)
        ScanFolder()
        ' The titles are sorted before comparing, so this check does not depend on the order the
        ' scan added the rows.
        Assert.Equal({"Song One", "Song Three", "Song Two"}, Column(music, "Title").OrderBy(Function(t) t).ToArray)
        ' The File column shows the name without its extension.
        Assert.Equal({"picture"}, Column(pictures, "File").ToArray)

        ' A tree node filters the rows by its artist.
        Dim alpha As TreeNode = music.trvMain.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Alpha")
        ' Selecting the artist node filters the grid, and the search menu item then brings back
        ' all three rows.
        music.trvMain.SelectedNode = alpha
        Assert.Equal({"Alpha", "Alpha"}, Column(music, "Artist").ToArray)
        music.SearchInToolStripMenuItem.PerformClick()
        Assert.Equal(3, music.dgvAll.Rows.Count)

        ' "Search same" keeps the rows with the clicked cell's value; a header click sorts.
        Dim titleColumn As Integer = music.dgvAll.Columns("Title").Index
        ' A click sorts by the column; the next click on it turns the direction.
        Do
            ' The header is clicked until "Song One" comes first, because the direction of the
            ' first click is not fixed; ascending, the three titles start with "Song One".
            TestProgram.Raise(music, "dgvAll_ColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(titleColumn, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Loop Until Column(music, "Title")(0) = "Song One"
        Assert.Equal({"Song One", "Song Three", "Song Two"}, Column(music, "Title").ToArray)
        ' One more click turns the direction: Song Two, Song Three, Song One.
        TestProgram.Raise(music, "dgvAll_ColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(titleColumn, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal({"Song Two", "Song Three", "Song One"}, Column(music, "Title").ToArray)
        Dim artistColumn As Integer = music.dgvAll.Columns("Artist").Index
        ' The right-click records the cell that "Search same" uses; after the descending sort, row
        ' 0 is "Song Two", whose artist Beta leaves one row.
        TestProgram.Raise(music, "dgvAll_CellMouseDown", New DataGridViewCellMouseEventArgs(artistColumn, 0, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        music.SearchSameToolStripMenuItem.PerformClick()
        Assert.Equal({"Beta"}, Column(music, "Artist").ToArray)
        ' The menu's filter box: Enter keeps the rows whose clicked column holds its text, and the library takes the keys again.
        TestProgram.Raise(music, "dgvAll_CellMouseDown", New DataGridViewCellMouseEventArgs(titleColumn, 0, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        music.cmsAll.Show(music.dgvAll, Point.Empty)
        ' Among the three titles, only "Song Three" contains "Th".
        music.ToolStriptxtFilter.Text = "Th"
        music.ToolStriptxtFilter.Focus()
        TestProgram.Raise(music, "ToolStriptxtFilter_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"Song Three"}, Column(music, "Title").ToArray)
        ' After Enter the grid must have the focus again, so keys reach the library and not the
        ' filter box.
        Assert.True(music.dgvAll.Focused)
        music.FilterToolStripMenuItem.PerformClick()
        Assert.Equal(3, music.dgvAll.Rows.Count)
        ' Closed by Escape after the box had the keys, the menu gives them back as well.
        music.cmsAll.Show(music.dgvAll, Point.Empty)
        music.ToolStriptxtFilter.Focus()
        ' ToolStripDropDownCloseReason.Keyboard is the reason an Escape close gives.
        music.cmsAll.Close(ToolStripDropDownCloseReason.Keyboard)
        Assert.True(music.dgvAll.Focused)
    End Sub

    <Fact>
    Public Sub NextAndLastPageMoveThePage()
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserVideo, FormDataChooser.eShowFormat.Video)
        Dim library As DataTable = view.GetEmptyDT()
        ' 262 rows show as three pages with 62 on the last, which fits 100 rows a page (100 + 100
        ' + 62).
        For i As Integer = 1 To 262
            library.Rows.Add("/v/" & i & ".avi", "/v/", i.ToString, ".avi", "A", "T" & i.ToString("000"))
        Next
        ' RefreshSub(True) reloads the catalogue from this file.
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.RefreshSub(True)
        Assert.Equal("Page 1", view.txtPagin.Text)
        Assert.Equal("of {3}", view.lblPaging.Text)
        ' As the asserts show, ToolStripButton2 moves to the next page, ToolStripButton8 to the
        ' last and ToolStripButton7 to the first.
        view.ToolStripButton2.PerformClick()
        Assert.Equal("Page 2", view.txtPagin.Text)
        ' The last page holds the last rows.
        view.ToolStripButton8.PerformClick()
        Assert.Equal("Page 3", view.txtPagin.Text)
        Assert.Equal(62, view.dgvAll.Rows.Count)
        ' Past the last page "next" stays on it.
        view.ToolStripButton2.PerformClick()
        Assert.Equal("Page 3", view.txtPagin.Text)
        view.ToolStripButton7.PerformClick()
        Assert.Equal("Page 1", view.txtPagin.Text)
        ' A saved catalogue without its table reloads as an empty one.
        File.WriteAllText(CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml", "<NewDataSet />")
        ' The reload answers no dialog and leaves one empty page.
        Assert.Equal(0, TestProgram.AnswerDialogs(Sub() view.RefreshSub(True)))
        Assert.Equal("of {1}", view.lblPaging.Text)
        Assert.Equal(0, view.dgvAll.Rows.Count)
    End Sub

    <Fact>
    Public Sub SearchWithoutFileTypesIsRefused()
        Dim explorer As New FormMyExplorer
        explorer.Show()
        ' With every extension unchecked and import-all off, the search has no file type to look
        ' for.
        For i As Integer = 0 To explorer.clbExtList.Items.Count - 1
            explorer.clbExtList.SetItemChecked(i, False)
        Next
        explorer.chkImportAllFiles.Checked = False
        Dim answered As Integer = TestProgram.AnswerDialogs(Sub()
                                                                    explorer.cmdSearch.PerformClick()
                                                                    ' The one-second wait lets a dialog raised after the
                                                                    ' click still be answered; exactly one is expected,
                                                                    ' and the background search must not be running.
                                                                    Dim until As DateTime = DateTime.Now.AddSeconds(1)
                                                                    TestProgram.WaitFor(Function() DateTime.Now > until)
                                                                End Sub)
        Assert.Equal(1, answered)
        Assert.False(explorer.bgwFileSearch.IsBusy)
        explorer.Close()
    End Sub

End Class
