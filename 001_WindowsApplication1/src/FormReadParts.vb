''' <summary>
''' The parts window of the CAD libraries. In its DbTree format it shows the library tree kept in
''' the database (CMyApp.g_LibTreeTable); its menu imports the parts libraries of the CAD
''' application's library folders, exports or removes the library of the selected node, and opens
''' the import and export of their symbols and components.
''' </summary>
Public Class FormReadParts

    Public Enum eShowFormat
        DbTree
    End Enum

    Private _ShowFormat As eShowFormat = eShowFormat.DbTree
    Private m_tree As New ControlLibrary.CControls.CadstarTree

    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
        End Set
    End Property

    Private Sub FormReadParts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _ShowFormat = eShowFormat.DbTree Then
            m_tree.Providernumber = CDbCom.g_Providernummer
            m_tree.ProviderSystemname = CDbCom.g_ProviderSystemName
            m_tree.ConnectionString = CDbCom.g_ConnectionString
            m_tree.SourceTable = CMyApp.g_LibTreeTable
            m_tree.Initialize(trvLibTree, Nothing, "", "")
            m_tree.FillTree()
        End If
    End Sub

    ''' <summary>Imports the parts libraries that the Partlibs.lst of each library folder of the CAD application lists.</summary>
    Private Sub ImportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        Dim cad As New CCadstarCom
        cad.TempFolder = CMyApp.g_TempFolder
        Dim app As New CCSvb_CadstarApp_L1
        For Each libPath As String In app.Get_Cadstar_LibrariePaths(app.Get_Cadstar_Version)
            cad.CadstarParts_Import(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, libPath, cad.Read_Partlibs_lst(libPath), False, True)
        Next
        ShowResult(cad)
    End Sub

    ''' <summary>Exports the library of the selected node into, or removes it from the database for, each library folder of the CAD application the database has it from.</summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click, RemoveToolStripMenuItem.Click
        Dim node As TreeNode = trvLibTree.SelectedNode
        If node Is Nothing Then Exit Sub
        Do Until node.Parent Is Nothing
            node = node.Parent
        Loop
        Dim cad As New CCadstarCom
        cad.TempFolder = CMyApp.g_TempFolder
        Dim app As New CCSvb_CadstarApp_L1
        Dim libraries As New CCSvb_Libraries_L1
        Dim strVersion As String = app.Get_Cadstar_Version
        For Each libPath As String In app.Get_Cadstar_LibrariePaths(strVersion)
            Dim strAlias As String = libraries.Get_Cadstar_LibraryDisplayName(strVersion, libPath)
            If cad.GetPathInfos(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "Cadstar", strAlias, node.Text, libPath, CCadstarCom.ePathInfoSelection.PathID) = "" Then Continue For
            If sender Is ExportToolStripMenuItem Then
                cad.CadstarParts_Export(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, libPath, New ArrayList From {node.Text})
            Else
                cad.DeleteLibsAndFiles(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strAlias, New ArrayList From {node.Text})
            End If
        Next
        ShowResult(cad)
    End Sub

    ''' <summary>Opens the window of the symbols and components (FormReadPics) to import or to export them.</summary>
    Private Sub ImportPicsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportPicsToolStripMenuItem.Click, ExportPicsToolStripMenuItem.Click
        Dim frm As New FormReadPics
        frm.ShowFormat = If(sender Is ImportPicsToolStripMenuItem, FormReadPics.eShowFormat.Import, FormReadPics.eShowFormat.Export)
        frm.Show()
    End Sub

    ''' <summary>Shows the notes of the libraries that were locked or empty, and the tree as it is now.</summary>
    Private Sub ShowResult(ByVal Cad As CCadstarCom)
        If Cad.MessageString <> "" Then MessageBox.Show(Cad.MessageString.Replace(";", vbCrLf), CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        m_tree.FillTree()
    End Sub

End Class
