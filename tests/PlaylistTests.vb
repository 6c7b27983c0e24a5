Imports System.IO
Imports WindowsApplication1

Public Class PlaylistTests

    <Fact>
    Public Sub PlaylistIsBuiltSavedAndOpenedAgain()
        ' Library rows 0, 1 and 2 give the playlist A, B, C.
        Dim view As FormDataChooser = TestProgram.MusicView(0, 1, 2)
        Assert.Equal({"A", "B", "C"}, TestProgram.Titles(view))
        TestProgram.SelectRow(view.dgvSelected, 2)
        ' Button1_Click moves the current row up one: C at index 2 goes above B, giving A, C, B.
        TestProgram.Raise(view, "Button1_Click", EventArgs.Empty)
        Assert.Equal({"A", "C", "B"}, TestProgram.Titles(view))
        TestProgram.SelectRow(view.dgvSelected, 0)
        ' Button2_Click moves the current row down one: A at index 0 goes below C, giving C, A, B.
        TestProgram.Raise(view, "Button2_Click", EventArgs.Empty)
        Assert.Equal({"C", "A", "B"}, TestProgram.Titles(view))
        TestProgram.SelectRow(view.dgvSelected, 1)
        ' Deleting the current row 1, A, leaves C, B.
        view.DeleteToolStripMenuItem.PerformClick()
        Assert.Equal({"C", "B"}, TestProgram.Titles(view))

        Dim file As String = Path.Combine(CMyApp.g_DralatixPlaylistsMusicFolderInPersonal, "Mix.xml")
        ' "Save" without a name asks for one.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.SaveToolStripMenuItem.PerformClick(), view.SaveFileDialog1, file))
        Assert.True(System.IO.File.Exists(file))
        ' After clearing, the order C, B can come back only from the saved file.
        view.ClearListToolStripMenuItem.PerformClick()
        Assert.Empty(TestProgram.Titles(view))
        ' SaveFileDialog1 is answered with Nothing and the further prompt with the name "Mix". The
        ' restored order and the column header then show that the saved playlist was loaded by
        ' name.
        TestProgram.AnswerDialogs(Sub() view.LoadFormulaToolStripMenuItem.PerformClick(), view.SaveFileDialog1, Nothing, "Mix")
        Assert.Equal({"C", "B"}, TestProgram.Titles(view))
        Assert.Equal("Mix", view.dcwSelected.HeaderText)
    End Sub

    <Fact>
    Public Sub CancelledSaveAsKeepsThePlaylistUnnamed()
        Dim view As FormDataChooser = TestProgram.MusicView(3)
        ' Nothing cancels the Save As dialog, which should be the only dialog shown.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.SaveToolStripMenuItem1.PerformClick(), view.SaveFileDialog1, Nothing))
        ' The column header keeps the default name "Playlist" when no name is given.
        Assert.Equal("Playlist", view.dcwSelected.HeaderText)
    End Sub

End Class
