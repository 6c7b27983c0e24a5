Imports System.IO
Imports WindowsApplication1

Public Class PlaylistTests

    Private Shared Function Titles(ByVal View As FormDataChooser) As String()
        Return View.dgvSelected.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Title").Value.ToString).ToArray
    End Function

    Private Shared Sub SelectRow(ByVal Grid As DataGridView, ByVal Index As Integer)
        Grid.ClearSelection()
        Grid.CurrentCell = Grid.Rows(Index).Cells(0)
        Grid.Rows(Index).Selected = True
    End Sub

    ''' <summary>The music view over a library of songs A, B, C, D (sorted by title).</summary>
    Private Shared Function MusicView() As FormDataChooser
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        Dim library As DataTable = view.GetEmptyDT()
        For Each t As String In {"A", "B", "C", "D"}
            library.Rows.Add("/music/" & t & ".mp3", "/music/", t, ".mp3", "Artist", t)
        Next
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.ClearFilter()
        view.RefreshSub(True)
        ' Sorted by title, ascending (a header click turns the direction of an earlier sort).
        Dim titleColumn As Integer = view.dgvAll.Columns("Title").Index
        Do
            TestProgram.Raise(view, "dgvAll_ColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(titleColumn, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Loop Until view.dgvAll.Rows(0).Cells("Title").Value.ToString = "A"
        view.ClearListToolStripMenuItem.PerformClick()
        TestProgram.AnswerDialogs(Sub() view.NewToolStripMenuItem.PerformClick(), view.SaveFileDialog1)
        Return view
    End Function

    <Fact>
    Public Sub PlaylistIsBuiltSavedAndOpenedAgain()
        Dim view As FormDataChooser = MusicView()
        For i As Integer = 0 To 2
            SelectRow(view.dgvAll, i)
            TestProgram.Raise(view, "cmdAdd_Click", EventArgs.Empty)
        Next
        Assert.Equal({"A", "B", "C"}, Titles(view))
        SelectRow(view.dgvSelected, 2)
        TestProgram.Raise(view, "Button1_Click", EventArgs.Empty)
        Assert.Equal({"A", "C", "B"}, Titles(view))
        SelectRow(view.dgvSelected, 0)
        TestProgram.Raise(view, "Button2_Click", EventArgs.Empty)
        Assert.Equal({"C", "A", "B"}, Titles(view))
        SelectRow(view.dgvSelected, 1)
        view.DeleteToolStripMenuItem.PerformClick()
        Assert.Equal({"C", "B"}, Titles(view))

        Dim file As String = Path.Combine(CMyApp.g_DralatixPlaylistsMusicFolderInPersonal, "Mix.xml")
        ' "Save" without a name asks for one.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.SaveToolStripMenuItem.PerformClick(), view.SaveFileDialog1, file))
        Assert.True(System.IO.File.Exists(file))
        view.ClearListToolStripMenuItem.PerformClick()
        Assert.Empty(Titles(view))
        TestProgram.AnswerDialogs(Sub() view.LoadFormulaToolStripMenuItem.PerformClick(), view.SaveFileDialog1, Nothing, "Mix")
        Assert.Equal({"C", "B"}, Titles(view))
        Assert.Equal("Mix", view.dcwSelected.HeaderText)
    End Sub

    <Fact>
    Public Sub CancelledSaveAsKeepsThePlaylistUnnamed()
        Dim view As FormDataChooser = MusicView()
        SelectRow(view.dgvAll, 3)
        TestProgram.Raise(view, "cmdAdd_Click", EventArgs.Empty)
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.SaveToolStripMenuItem1.PerformClick(), view.SaveFileDialog1, Nothing))
        Assert.Equal("Playlist", view.dcwSelected.HeaderText)
    End Sub

End Class
