Imports System.IO
Imports WindowsApplication1

Public Class ToolsAndWindowsTests

    <Fact>
    Public Sub ResetWindowLayoutDocksThePanesBack()
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserVideo, FormDataChooser.eShowFormat.Video)
        view.dcwTree.Dock = DockStyle.None
        view.dcwSelected.Dock = DockStyle.Top
        view.ResetWindowLayoutToolStripMenuItem.PerformClick()
        Assert.Equal(DockStyle.Left, view.dcwTree.Dock)
        Assert.Equal(DockStyle.Right, view.dcwSelected.Dock)
        Assert.Equal(DockStyle.Fill, view.dcwLibrary.Dock)
    End Sub

    <Fact>
    Public Sub ToolSavedInMyToolsIsStartedOnTheSelectedFile()
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        Dim target As String = Path.Combine(TestProgram.DataFolder, "tool.mp3")
        File.WriteAllText(target, "")
        Dim library As DataTable = view.GetEmptyDT()
        library.Rows.Add(target, TestProgram.DataFolder & "/", "tool", ".mp3", "Artist", "Title")
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.ClearFilter()
        view.RefreshSub(True)

        ' The tool is kept in My Tools, and the view's My Tools menu shows it.
        Dim tools As New FormDataExterneTools
        tools.Show()
        tools.dgvTools.Rows.Clear()
        tools.dgvTools.Rows.Add("Open", Path.Combine(TestProgram.OpenerFolder, "xdg-open"))
        tools.cmdOK.PerformClick()
        Dim item As ToolStripItem = view.ExternalToolsToolStripMenuItem1.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Open")
        Assert.False(view.NoItemsToolStripMenuItem.Visible)

        view.dgvAll.Rows(0).Selected = True
        Assert.Equal({target}, TestProgram.Opened(Sub() item.PerformClick()))
    End Sub

End Class
