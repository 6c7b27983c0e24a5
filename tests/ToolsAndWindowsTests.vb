Imports System.IO
Imports WindowsApplication1

Public Class ToolsAndWindowsTests

    <Fact>
    Public Sub ResetWindowLayoutDocksThePanesBack()
        ' The tree and selected panes are first moved off their usual docks, so the asserts below
        ' prove that the reset menu item put them back.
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
        ' A one-row library is saved as AllFiles.xml and reloaded, so row 0 of dgvAll is the
        ' target file.
        Dim library As DataTable = view.GetEmptyDT()
        library.Rows.Add(target, TestProgram.DataFolder & "/", "tool", ".mp3", "Artist", "Title")
        view.SaveXML(library, CMyApp.g_DralatixFolderInPersonal & "\AllFiles.xml")
        view.ClearFilter()
        view.RefreshSub(True)

        ' The tool is kept in My Tools, and the view's My Tools menu shows it.
        Dim tools As New FormDataExterneTools
        tools.Show()
        ' The grid is cleared first, so the only tool is "Open" and it runs xdg-open from the
        ' opener folder, which TestProgram puts first on PATH.
        tools.dgvTools.Rows.Clear()
        tools.dgvTools.Rows.Add("Open", Path.Combine(TestProgram.OpenerFolder, "xdg-open"))
        ' OK saves the tool list. The view's menu must then hold exactly one "Open" item, because
        ' Single throws on none or on two, and the "no items" entry is hidden.
        tools.cmdOK.PerformClick()
        Dim item As ToolStripItem = view.ExternalToolsToolStripMenuItem1.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Open")
        Assert.False(view.NoItemsToolStripMenuItem.Visible)

        view.dgvAll.Rows(0).Selected = True
        ' Opened deletes the opener's log, runs the click and waits for a log line. A single line
        ' equal to the target path shows the tool was started on the selected file.
        Assert.Equal({target}, TestProgram.Opened(Sub() item.PerformClick()))
    End Sub

    <Fact>
    Public Sub ReportWritesXmlAndStyleSheetWithThePlaylistsRows()
        ' MusicView(2) adds row 2 of the title-sorted library, which is song C, to a new playlist.
        ' The report must therefore contain C and must not contain A.
        Dim view As FormDataChooser = TestProgram.MusicView(2)
        view.ReportDesignToolStripMenuItem.PerformClick()
        Dim report As FormDataReportDialog = Application.OpenForms.OfType(Of FormDataReportDialog).Last
        ' Before any choice, the report has its two start columns.
        Assert.Equal({"Artist", "Title"}, report.lbxCols.Items.Cast(Of String))
        ' Sending the report to the browser writes Report.xml and ReportStyle.xsl to the personal
        ' folder, and Report.xml names the stylesheet.
        report.cmdSendToBrowser.PerformClick()
        report.Close()
        Dim xml As String = File.ReadAllText(CMyApp.g_DralatixFolderInPersonal & "\Report.xml")
        Assert.Contains(TestProgram.MusicFolder & "C.mp3", xml)
        Assert.DoesNotContain(TestProgram.MusicFolder & "A.mp3", xml)
        Assert.Contains("ReportStyle.xsl", xml)
        Assert.Contains("xsl:stylesheet", File.ReadAllText(CMyApp.g_DralatixFolderInPersonal & "\ReportStyle.xsl"))
    End Sub

    <Fact>
    Public Sub RssViewShowsTheItemsOfTheFeedFileToTheLast()
        ' The program reads its feed from dradio.txt beside it.
        Dim feed As String = Path.Combine(New CMyApp().GetInstallationPath(), "dradio.txt")
        ' The feed has three items, and the third has no link, which separates the grid's result
        ' from GetFeed's result.
        File.WriteAllText(feed,
            "<rss><channel><title>Radio news</title><link>http://127.0.0.1/</link><description>News</description>" &
            "<item><title>First story</title><link>http://127.0.0.1/1</link><description>One</description></item>" &
            "<item><title>Second story</title><link>http://127.0.0.1/2</link><description>Two</description></item>" &
            "<item><title>Third story</title><description>Three</description></item></channel></rss>")
        TestProgram.OpenView(CMyApp.g_frmDataChooserRss, FormDataChooser.eShowFormat.Rss)
        Dim rss As New CRss
        Try
            ' The Finally block deletes the feed file even when the click handler or GetFeed
            ' throws.
            TestProgram.Raise(New FormDataMaster, "cmdRss_Click", EventArgs.Empty)
            rss.GetFeed(feed)
        Finally
            File.Delete(feed)
        End Try
        ' The items, to the last one, which no item follows, and not the channel's own title.
        Dim rows = CMyApp.g_frmDataChooserRss.dgvAll.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Title").Value.ToString & "|" & r.Cells("Link").Value.ToString)
        ' The grid keeps all three items, with an empty Link for the third one.
        Assert.Equal({"First story|http://127.0.0.1/1", "Second story|http://127.0.0.1/2", "Third story|"}, rows)
        ' GetFeed reads the items of the feed's channel, and leaves out those without a link.
        Assert.Equal({"First story|http://127.0.0.1/1", "Second story|http://127.0.0.1/2"}, rss.ValueDT.Rows.Cast(Of DataRow).Select(Function(r) r("Title").ToString & "|" & r("Link").ToString))
    End Sub

    <Fact>
    Public Sub HelpPageBesideTheProgramAndAboutsLinksGoToTheDesktop()
        ' Opened returns what the opener logged. Here the help click must log only the page's file
        ' name.
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserMusic, FormDataChooser.eShowFormat.Music)
        ' The program runs in its own folder, where the help page lies.
        Assert.Equal({"PlaylistManager_OnlineHelp.html"}, TestProgram.Opened(Sub() TestProgram.Raise(view, "cmdHelp_Click", EventArgs.Empty)))
        Dim about As New FormDataAbout
        Assert.Equal({"mailto: contact@mail.example"}, TestProgram.Opened(Sub() TestProgram.Raise(about, "LinkLabelEmail_LinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))))
    End Sub

    <Fact>
    Public Sub AddressThatIsNoAddressIsRefusedWithAMessage()
        Dim view As FormDataChooser = TestProgram.OpenView(CMyApp.g_frmDataChooserWebBrowser, FormDataChooser.eShowFormat.WebBrowser)
        view.txtUrl.Text = "http://"
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() TestProgram.Raise(view, "txtUrl_KeyPress", New KeyPressEventArgs(ControlChars.Cr))))
    End Sub

End Class
