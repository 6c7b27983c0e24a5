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
        Dim target As String = Path.Combine(TestProgram.DataFolder, "touched-" & Guid.NewGuid.ToString("N") & ".mp3")
        Dim library As DataTable = view.GetEmptyDT()
        library.Rows.Add(target, TestProgram.DataFolder & "/", "touched", ".mp3", "Artist", "Title")
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.ClearFilter()
        view.RefreshSub(True)

        ' The tool is kept in My Tools, and the view's My Tools menu shows it.
        Dim tools As New FormDataExterneTools
        tools.Show()
        tools.dgvTools.Rows.Clear()
        tools.dgvTools.Rows.Add("Touch", "/usr/bin/touch")
        tools.cmdOK.PerformClick()
        Dim item As ToolStripItem = view.ExternalToolsToolStripMenuItem1.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Touch")
        Assert.False(view.NoItemsToolStripMenuItem.Visible)

        view.dgvAll.Rows(0).Selected = True
        item.PerformClick()
        TestProgram.WaitFor(Function() File.Exists(target))
    End Sub

End Class
