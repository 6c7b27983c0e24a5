Imports System.IO
Imports WindowsApplication1

''' <summary>
''' Runs rename, move, delete, quick replace and the column chooser from the music view, then checks
''' the disk, the grid rows and saved playlist XML. Most tests first make their own files in a new
''' folder, so none of them depend on another's leftovers.
''' </summary>
Public Class FileOperationsTests

    ''' <summary>The music view over a library of the given files, with the Artist and Title the scan gives a file without tags; the first one selected.</summary>
    Private Shared Function ViewOver(ByVal ParamArray Files() As String) As FormDataChooser
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        ' Each row holds the full path, the folder with a trailing "/", the bare name, ".mp3",
        ' then "Unknown" and the bare name as Artist and Title. For example, /d/x/old.mp3 gives
        ' "/d/x/", "old", ".mp3", "Unknown", "old".
        Dim library As DataTable = view.GetEmptyDT()
        For Each f As String In Files
            library.Rows.Add(f, Path.GetDirectoryName(f) & "/", Path.GetFileNameWithoutExtension(f), ".mp3", "Unknown", Path.GetFileNameWithoutExtension(f))
        Next
        ' The library is written before the filter is cleared and the view refreshed, so that the
        ' refresh shows only these rows.
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.ClearFilter()
        view.RefreshSub(True)
        ' The row is found by its place in the grid as shown, which need not follow the order of
        ' Files. A file missing from the grid gives index -1.
        TestProgram.SelectRow(view.dgvAll, LibraryPaths(view).IndexOf(Files(0)))
        Return view
    End Function

    Private Shared Function LibraryPaths(ByVal View As FormDataChooser) As List(Of String)
        ' Reads the FullPath cell of every grid row, in grid order. The tests compare these paths
        ' with paths built by Path.Combine.
        Return View.dgvAll.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("FullPath").Value.ToString).ToList
    End Function

    ''' <summary>A new folder with old.mp3, a music file without tags, and the template "Artist - Title".</summary>
    Private Shared Function FolderWithSong() As String
        ' A folder name made from a new Guid (the "N" form has no hyphens) keeps each test's
        ' old.mp3 apart from the others.
        Dim folder As String = Path.Combine(TestProgram.DataFolder, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' New Byte(999) has 1000 zero bytes, so the file carries no tags, and the scan's "Unknown"
        ' artist applies.
        File.WriteAllBytes(Path.Combine(folder, "old.mp3"), New Byte(999) {})
        ' The template's parts are quoted and separated by semicolons: Artist, the literal " - "
        ' and Title. With Artist "Unknown" and Title "old" this yields "Unknown - old", the name
        ' the rename tests expect.
        Call New CRegistry().SetKeyValue("Software", "DralatixEngineering\PlaylistManager\1.0\FilenameTemplates", "Default", """Artist"";"" - "";""Title""", CRegistry.eRegFolder.CurrentUser)
        Return folder
    End Function

    <Fact>
    Public Sub RenameBuildsTheNameFromTheRowOfAFileWithoutTagsAndTheRowsFollow()
        Dim folder As String = FolderWithSong()
        Dim oldFile As String = Path.Combine(folder, "old.mp3"), newFile As String = Path.Combine(folder, "Unknown - old.mp3")
        Dim view As FormDataChooser = ViewOver(oldFile)
        ' A saved playlist that lists the old path, so the test can check that renaming also
        ' rewrites playlists on disk.
        Dim playlist As DataTable = view.GetEmptyDT()
        playlist.Rows.Add(oldFile, folder & "/", "old", ".mp3")
        Dim playlistFile As String = Path.Combine(CMyApp.g_DralatixPlaylistsMusicFolderInPersonal, "Renamed.xml")
        view.SaveXML(playlist, playlistFile)

        view.RenameToolStripMenuItem.PerformClick()
        ' The rename finishes after PerformClick returns, so the test waits for the new path to
        ' appear in the grid before it checks the disk.
        TestProgram.WaitFor(Function() LibraryPaths(view).Contains(newFile))
        Assert.True(File.Exists(newFile))
        Dim ds As New DataSet
        ds.ReadXml(playlistFile)
        ' The playlist's FullPath takes the new name, while its Ext column still reads ".mp3".
        Assert.Equal(newFile, ds.Tables("FileList").Rows(0)("FullPath"))
        Assert.Equal(".mp3", ds.Tables("FileList").Rows(0)("Ext"))
    End Sub

    <Fact>
    Public Sub RenameOntoAnExistingFileLeavesFileAndRowAndSaysSo()
        Dim folder As String = FolderWithSong()
        Dim oldFile As String = Path.Combine(folder, "old.mp3")
        ' An empty file already holds the name the template builds, so the rename has to collide.
        File.WriteAllText(Path.Combine(folder, "Unknown - old.mp3"), "")
        Dim view As FormDataChooser = ViewOver(oldFile)
        ' AnswerDialogs returns how many dialogs came up while the action ran. Exactly one is
        ' expected here: the message about the existing file.
        Dim answered As Integer = TestProgram.AnswerDialogs(Sub()
                                                                view.RenameToolStripMenuItem.PerformClick()
                                                                TestProgram.WaitFor(Function() Not view.bgwRename.IsBusy)
                                                                ' The worker's end and its message come a moment later.
                                                                Dim until As DateTime = DateTime.Now.AddSeconds(1)
                                                                TestProgram.WaitFor(Function() DateTime.Now > until)
                                                            End Sub)
        Assert.Equal(1, answered)
        ' After the failed rename, the source file and its grid row both stay under the old path.
        Assert.True(File.Exists(oldFile))
        Assert.Contains(oldFile, LibraryPaths(view))
    End Sub

    <Fact>
    Public Sub MovePutsTheFileInTheTargetFolderAndTheRowFollows()
        Dim folder As String = FolderWithSong()
        Dim target As String = Path.Combine(folder, "target")
        Directory.CreateDirectory(target)
        Dim view As FormDataChooser = ViewOver(Path.Combine(folder, "old.mp3"))
        ' The folder browser's path is set beforehand, and the dialog is answered below without
        ' changing it, so the move goes to target.
        view.FolderBrowserDialog1.SelectedPath = target
        TestProgram.AnswerDialogs(Sub()
                                      view.MoveToolStripMenuItem.PerformClick()
                                      TestProgram.WaitFor(Function() LibraryPaths(view).Contains(Path.Combine(target, "old.mp3")))
                                  End Sub, Answer:=Sub(f) If f.GetType.Name = "DialogForm" Then f.AcceptButton.PerformClick())
        Assert.True(File.Exists(Path.Combine(target, "old.mp3")))
        Assert.False(File.Exists(Path.Combine(folder, "old.mp3")))
        ' The moved file's row takes the place of the old one; the library does not gain a second
        ' row.
        Assert.Single(LibraryPaths(view))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFileAndItsRow()
        Dim folder As String = FolderWithSong()
        ' A second file shows that the delete removes only the selected first row and its file.
        Dim file1 As String = Path.Combine(folder, "old.mp3"), file2 As String = Path.Combine(folder, "other.mp3")
        File.WriteAllText(file2, "")
        Dim view As FormDataChooser = ViewOver(file1, file2)
        ' Exactly one dialog comes up during the delete, and it is answered.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.DelteToolStripMenuItem.PerformClick()))
        Assert.False(File.Exists(file1))
        Assert.Equal({file2}, LibraryPaths(view))
    End Sub

    <Fact>
    Public Sub QuickReplaceChangesThePathInASavedPlaylist()
        Dim view As FormDataChooser = TestProgram.MusicView()
        Dim newFile As String = Path.Combine(TestProgram.DataFolder, "here.mp3")
        TestProgram.WriteMp3(newFile, "Here", "Band", 1)
        Dim playlist As DataTable = view.GetEmptyDT()
        ' The playlist points at /music/gone.mp3, which no test creates.
        playlist.Rows.Add("/music/gone.mp3", "/music/", "gone", ".mp3")
        Dim playlistFile As String = Path.Combine(CMyApp.g_DralatixPlaylistsMusicFolderInPersonal, "Replace.xml")
        view.SaveXML(playlist, playlistFile)
        ' The dialog's first box takes the path to replace and its second box the new path. OK
        ' confirms them.
        TestProgram.AnswerDialogs(Sub() view.QuickReplaceToolStripMenuItem.PerformClick(), Answer:=Sub(f)
                                                                                                     Dim replace As Form2Textboxes = TryCast(f, Form2Textboxes)
                                                                                                     If replace Is Nothing Then Exit Sub
                                                                                                     replace.txt1.Text = "/music/gone.mp3"
                                                                                                     replace.txt2.Text = newFile
                                                                                                     replace.cmdOK.PerformClick()
                                                                                                 End Sub)
        Dim ds As New DataSet
        ds.ReadXml(playlistFile)
        Assert.Equal(newFile, ds.Tables("FileList").Rows(0)("FullPath"))
        ' The Path column follows the new file: its folder with "/" appended, for example
        ' DataFolder & "/" for DataFolder/here.mp3.
        Assert.Equal(TestProgram.DataFolder & "/", ds.Tables("FileList").Rows(0)("Path"))
    End Sub

    <Fact>
    Public Sub ColumnChooserHidesAndOrdersTheColumns()
        Dim view As FormDataChooser = TestProgram.MusicView()
        TestProgram.AnswerDialogs(Sub() view.ColumnsChooserToolStripMenuItem.PerformClick(), Answer:=Sub(f)
                                                                                                         Dim chooser As FormColumnChooser = TryCast(f, FormColumnChooser)
                                                                                                         If chooser Is Nothing Then Exit Sub
                                                                                                         ' ToList copies the rows before any is removed, so
                                                                                                         ' RemoveCol does not change the sequence while it is
                                                                                                         ' being walked. The new-row placeholder is skipped
                                                                                                         ' because it names no column.
                                                                                                         For Each row As DataGridViewRow In chooser.dgvSelectedCols.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList
                                                                                                             If row.Cells(1).Value.ToString <> "Artist" AndAlso row.Cells(1).Value.ToString <> "Title" Then chooser.RemoveCol(row)
                                                                                                         Next
                                                                                                         ' "Title".Equals(value) is written this way so that
                                                                                                         ' a cell with no value gives False instead of an
                                                                                                         ' exception.
                                                                                                         Dim title As DataGridViewRow = chooser.dgvSelectedCols.Rows.Cast(Of DataGridViewRow).Single(Function(r) "Title".Equals(r.Cells(1).Value))
                                                                                                         ' Only Title's cell is left selected before the
                                                                                                         ' move, so Up moves that row, putting Title ahead of
                                                                                                         ' Artist.
                                                                                                         chooser.dgvSelectedCols.ClearSelection()
                                                                                                         title.Cells(1).Selected = True
                                                                                                         chooser.ChangePosition(FormColumnChooser.ePosChange.Up)
                                                                                                         chooser.cmdOk.PerformClick()
                                                                                                     End Sub)
        ' The dialog ended, the view can be used again.
        Assert.True(view.Enabled)
        ' The visible columns are read in display order, not collection order, since the chooser
        ' reorders them through DisplayIndex.
        Dim shown As String() = view.dgvAll.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray
        Assert.Equal({"Title", "Artist"}, shown)
        ' The same order after a full refresh shows the choice outlives a reload of the view.
        view.RefreshSub(True)
        shown = view.dgvAll.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray
        Assert.Equal({"Title", "Artist"}, shown)
    End Sub

End Class
