Imports System.IO
Imports WindowsApplication1

Public Class PlayAndExportTests

    <Fact>
    Public Sub PlayAllHandsThePlaylistAsM3UToTheOpenerAndThePlayer()
        Dim view As FormDataChooser = TestProgram.MusicView(2, 0)
        Dim m3u As String = CMyApp.g_DralatixFolderInPersonal & "\Playlist.m3u"
        Assert.Equal({m3u, vbTab & "/music/C.mp3", vbTab & "/music/A.mp3"}, TestProgram.Opened(Sub() view.PlayAllToolStripMenuItem1.PerformClick(), 3))
        Assert.Equal({m3u, vbTab & "/music/C.mp3", vbTab & "/music/A.mp3"}, TestProgram.Opened(Sub() view.WinampToolStripMenuItem1.PerformClick(), 3))
    End Sub

    <Fact>
    Public Sub ExportWritesThePlaylistsRows()
        Dim view As FormDataChooser = TestProgram.MusicView(2, 0)
        Dim m3u As String = Path.Combine(TestProgram.DataFolder, "export.m3u")
        TestProgram.AnswerDialogs(Sub() view.ExternalPlayerToolStripMenuItem1.PerformClick(), view.SaveFileDialog2, m3u)
        Assert.Equal({"#EXTM3U", "/music/C.mp3", "/music/A.mp3"}, File.ReadAllLines(m3u))
        Dim csv As String = Path.Combine(TestProgram.DataFolder, "export.csv")
        TestProgram.AnswerDialogs(Sub() view.OtherToolStripMenuItem.PerformClick(), view.SaveFileDialog2, csv)
        Dim lines() As String = File.ReadAllLines(csv)
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("FullPath;", lines(0))
        Assert.StartsWith("/music/C.mp3;", lines(1))
        Assert.StartsWith("/music/A.mp3;", lines(2))
    End Sub

    <Fact>
    Public Sub PlayAllOfAnEmptyPlaylistOnlySaysSo()
        Dim view As FormDataChooser = TestProgram.MusicView()
        File.Delete(Path.Combine(CMyApp.g_DralatixFolderInPersonal, "Playlist.m3u"))
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.PlayAllToolStripMenuItem1.PerformClick()))
        Assert.False(File.Exists(Path.Combine(CMyApp.g_DralatixFolderInPersonal, "Playlist.m3u")))
    End Sub

End Class
