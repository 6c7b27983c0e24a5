Imports System.IO
Imports WindowsApplication1

Public Class PlayAndExportTests

    <Fact>
    Public Sub PlayAllHandsThePlaylistAsM3UToTheOpenerAndThePlayer()
        ' MusicView(2, 0) fills the playlist from library rows 2 and 0, so the playlist reads C
        ' then A, and the expected entries below must follow that playlist order rather than the
        ' library order.
        Dim view As FormDataChooser = TestProgram.MusicView(2, 0)
        Dim m3u As String = CMyApp.g_DralatixFolderInPersonal & "\Playlist.m3u"
        ' The expected result is the Playlist.m3u path in the personal folder, followed by one
        ' tab-indented entry per row, in playlist order.
        Assert.Equal({m3u, vbTab & TestProgram.MusicFolder & "C.mp3", vbTab & TestProgram.MusicFolder & "A.mp3"}, TestProgram.Opened(Sub() view.PlayAllToolStripMenuItem1.PerformClick(), 3))
        ' The Winamp item must hand over exactly what Play All does, so one expected array serves
        ' both.
        Assert.Equal({m3u, vbTab & TestProgram.MusicFolder & "C.mp3", vbTab & TestProgram.MusicFolder & "A.mp3"}, TestProgram.Opened(Sub() view.WinampToolStripMenuItem1.PerformClick(), 3))
    End Sub

    ''' <summary>
    ''' Selects the rows (the first one current) and presses Enter on the grid as the keyboard does:
    ''' a key-down message in the program's queue, which the message loop turns into KeyDown and KeyPress.
    ''' </summary>
    Private Shared Sub PressEnter(ByVal Grid As DataGridView, ByVal ParamArray Rows() As Integer)
        ' The first row is made current before the loop, so the loop only adds rows to the
        ' selection and does not move the current cell.
        TestProgram.SelectRow(Grid, Rows(0))
        For Each i As Integer In Rows
            Grid.Rows(i).Selected = True
        Next
        ' Focusing the grid lets it handle the key as the active control.
        Grid.Focus()
        ' Msg is not public, so it is looked up by name in the WinForms assembly, and its value is
        ' boxed with Enum.ToObject below.
        Dim msg As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Msg")
        ' PostMessage is found with non-public static binding and the exact parameter list, so no
        ' other overload can match.
        Dim post As Reflection.MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", _
            Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' The arguments are the grid's window handle, the key-down message, Enter as wParam, and
        ' lParam 1, which is a repeat count of one.
        post.Invoke(Nothing, {Grid.Handle, [Enum].ToObject(msg, &H100), New IntPtr(Keys.Enter), New IntPtr(1)})
        ' DoEvents pumps the queue, so the posted key is turned into KeyDown and KeyPress and
        ' handled before PressEnter returns.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub EnterAddsTheSelectedLibraryRowsAndOpensTheSelectedPlaylistFiles()
        Dim view As FormDataChooser = TestProgram.MusicView()
        ' Library rows 1 and 2 are B and C, so Enter should add them to the playlist in that
        ' order.
        PressEnter(view.dgvAll, 1, 2)
        Assert.Equal({"B", "C"}, TestProgram.Titles(view))
        ' Opened is told to expect two files; the order they arrive in is not asserted, so the
        ' result is sorted before it is compared.
        Dim opened As String() = TestProgram.Opened(Sub() PressEnter(view.dgvSelected, 0, 1), 2)
        Assert.Equal({TestProgram.MusicFolder & "B.mp3", TestProgram.MusicFolder & "C.mp3"}, opened.OrderBy(Function(f) f))
    End Sub

    <Fact>
    Public Sub ExportWritesThePlaylistsRows()
        Dim view As FormDataChooser = TestProgram.MusicView(2, 0)
        Dim m3u As String = Path.Combine(TestProgram.DataFolder, "export.m3u")
        ' The save dialog is answered with the target path, so the export runs without user input.
        TestProgram.AnswerDialogs(Sub() view.ExternalPlayerToolStripMenuItem1.PerformClick(), view.SaveFileDialog2, m3u)
        ' Unlike the Play All handoff, the exported file starts with an #EXTM3U header and has
        ' full paths without tab indentation.
        Assert.Equal({"#EXTM3U", TestProgram.MusicFolder & "C.mp3", TestProgram.MusicFolder & "A.mp3"}, File.ReadAllLines(m3u))
        Dim csv As String = Path.Combine(TestProgram.DataFolder, "export.csv")
        TestProgram.AnswerDialogs(Sub() view.OtherToolStripMenuItem.PerformClick(), view.SaveFileDialog2, csv)
        Dim lines() As String = File.ReadAllLines(csv)
        ' One header line plus one line per playlist row: 1 + 2 = 3.
        Assert.Equal(3, lines.Length)
        ' Lines are semicolon-separated, and only the first column of each is checked.
        Assert.StartsWith("FullPath;", lines(0))
        Assert.StartsWith(TestProgram.MusicFolder & "C.mp3;", lines(1))
        Assert.StartsWith(TestProgram.MusicFolder & "A.mp3;", lines(2))
    End Sub

    <Fact>
    Public Sub PlayAllOfAnEmptyPlaylistOnlySaysSo()
        Dim view As FormDataChooser = TestProgram.MusicView()
        ' A leftover Playlist.m3u from another test is removed first, so the check at the end
        ' proves that Play All wrote none.
        File.Delete(Path.Combine(CMyApp.g_DralatixFolderInPersonal, "Playlist.m3u"))
        ' With nothing to play, exactly one dialog, the message, is shown.
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() view.PlayAllToolStripMenuItem1.PerformClick()))
        Assert.False(File.Exists(Path.Combine(CMyApp.g_DralatixFolderInPersonal, "Playlist.m3u")))
    End Sub

End Class
