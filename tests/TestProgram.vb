Imports System.IO
Imports System.Reflection
Imports WindowsApplication1

''' <summary>
''' The program as the tests drive it: its application data in a folder of the test run, the
''' media views as FormDataMaster opens them, and the program's message boxes answered.
''' </summary>
Public Module TestProgram

    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "program-" & Guid.NewGuid.ToString("N"))

    Sub New()
        Directory.CreateDirectory(DataFolder)
        ' The program keeps its library, playlists and settings files in the application-data
        ' folder, which Mono takes from XDG_CONFIG_HOME.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", DataFolder)
        ' The desktop's opener and the media players are the opener stand-in, first on PATH.
        Environment.SetEnvironmentVariable("PATH", OpenerFolder & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public ReadOnly OpenerFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/Opener/bin/Debug/net48/path"))

    ''' <summary>Runs Action and returns what the opener stand-in logs for it: each file it opened, a list file's entries after a tab.</summary>
    Public Function Opened(ByVal Action As Action, Optional ByVal Lines As Integer = 1) As String()
        Dim log As String = Path.Combine(OpenerFolder, "..", "opener.log")
        File.Delete(log)
        Action()
        WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length >= Lines)
        Return File.ReadAllLines(log)
    End Function

    Friend Function Titles(ByVal View As FormDataChooser) As String()
        Return View.dgvSelected.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Title").Value.ToString).ToArray
    End Function

    Public Sub SelectRow(ByVal Grid As DataGridView, ByVal Index As Integer)
        Grid.ClearSelection()
        Grid.CurrentCell = Grid.Rows(Index).Cells(0)
        Grid.Rows(Index).Selected = True
    End Sub

    ''' <summary>The folder of the music view's songs.</summary>
    Public ReadOnly MusicFolder As String = Path.Combine(DataFolder, "music") & "/"

    ''' <summary>The music view over a library of songs A, B, C, D (sorted by title), with the rows PlaylistRows in a new playlist.</summary>
    Friend Function MusicView(ByVal ParamArray PlaylistRows() As Integer) As FormDataChooser
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        Dim library As DataTable = view.GetEmptyDT()
        Directory.CreateDirectory(MusicFolder)
        For Each t As String In {"A", "B", "C", "D"}
            File.WriteAllBytes(MusicFolder & t & ".mp3", New Byte(999) {})
            library.Rows.Add(MusicFolder & t & ".mp3", MusicFolder, t, ".mp3", "Artist", t)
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
        For Each i As Integer In PlaylistRows
            SelectRow(view.dgvAll, i)
            Raise(view, "cmdAdd_Click", EventArgs.Empty)
        Next
        Return view
    End Function


    ''' <summary>A music file with an ID3v1 tag (title, artist, album, year, track, genre).</summary>
    Public Sub WriteMp3(ByVal FileName As String, ByVal Title As String, ByVal Artist As String, ByVal Track As Byte)
        Dim tag(127) As Byte
        Text.Encoding.ASCII.GetBytes("TAG").CopyTo(tag, 0)
        Text.Encoding.ASCII.GetBytes(Title).CopyTo(tag, 3)
        Text.Encoding.ASCII.GetBytes(Artist).CopyTo(tag, 33)
        Text.Encoding.ASCII.GetBytes("Album").CopyTo(tag, 63)
        Text.Encoding.ASCII.GetBytes("2001").CopyTo(tag, 93)
        tag(126) = Track
        tag(127) = 17
        File.WriteAllBytes(FileName, New Byte(999) {}.Concat(tag).ToArray)
    End Sub

    ''' <summary>A media view set up as FormDataMaster.OpenForms sets it up, and shown.</summary>
    Friend Function OpenView(ByVal View As FormDataChooser, ByVal Format As FormDataChooser.eShowFormat) As FormDataChooser
        View.ShowFormat = Format
        View.Show()
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>Pumps the program's messages until Done, pressing OK on every message box meanwhile.</summary>
    Public Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 30)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(Seconds)
        Do Until Done() OrElse DateTime.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(Done(), "timed out")
    End Sub

    ''' <summary>Calls a private handler of a form with its event arguments, as the control's event does.</summary>
    Public Sub Raise(ByVal Target As Object, ByVal Handler As String, ByVal e As EventArgs)
        Target.GetType.GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, New Object() {Nothing, e})
    End Sub

    ''' <summary>
    ''' Runs Action while a timer answers each dialog that opens: the default button of a message
    ''' box, FileName (a full path, or Nothing to cancel) into the file dialog Dialog, the entry
    ''' Choice in a FormSelectOne, and Answer on each other open form; returns how many message
    ''' boxes and file dialogs it answered.
    ''' </summary>
    Friend Function AnswerDialogs(ByVal Action As Action, Optional ByVal Dialog As FileDialog = Nothing, Optional ByVal FileName As String = Nothing, Optional ByVal Choice As String = Nothing, Optional ByVal Answer As Action(Of Form) = Nothing) As Integer
        Dim answered As Integer = 0
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim openSave As Button = If(Dialog Is Nothing, Nothing, CType(field("openSaveButton"), Button))
                                   If openSave IsNot Nothing AndAlso openSave.FindForm IsNot Nothing AndAlso openSave.FindForm.Visible Then
                                       answered += 1
                                       If FileName Is Nothing Then
                                           CType(field("cancelButton"), Button).PerformClick()
                                       Else
                                           CType(field("fileNameComboBox"), ComboBox).Text = FileName
                                           openSave.PerformClick()
                                       End If
                                   End If
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.GetType.Name = "MessageBoxForm" AndAlso f.AcceptButton IsNot Nothing Then
                                           f.AcceptButton.PerformClick()
                                           answered += 1
                                       ElseIf Answer IsNot Nothing AndAlso f.Visible Then
                                           Answer(f)
                                       End If
                                       Dim selectOne As WindowsApplication1.FormSelectOne = TryCast(f, WindowsApplication1.FormSelectOne)
                                       If selectOne IsNot Nothing AndAlso selectOne.Visible Then
                                           selectOne.lbxSelection.SelectedItem = Choice
                                           selectOne.cmdOK.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            Action()
        Finally
            timer.Stop()
        End Try
        Return answered
    End Function

End Module
