' Shows the favorites folder as a tree and lets the user delete entries from it. Loading the form
' runs FillTree, which calls FirstTreeNodes to clear the tree, add one top-level node per
' subfolder (filled recursively by AddFiles) and then one per loose file. Every node keeps its
' full disk path in Tag, which cmdDelete_Click reads back to remove the item before rebuilding the
' whole tree.
Imports System.IO
Partial Public Class FormOrganizeFavorites

    Private Sub FormOrganizeFavorites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTree()
    End Sub


    ''' <summary>
    ''' Rebuilds every node from disk, so calling it again replaces the old tree rather than adding
    ''' to it. For example, a folder holding subfolder A with file x plus a loose file y gives
    ''' top-level nodes A (child x) then y.
    ''' </summary>
    Sub FirstTreeNodes()
        Dim imglist As New ImageList
        Dim dbCom As New CDbCom_L1

        With trvFilesAndFolders
            If Not trvFilesAndFolders Is Nothing Then
                .Nodes.Clear()

                .ShowNodeToolTips = True
                ' Paired with EndUpdate below so the control does not redraw after each added
                ' node.
                .BeginUpdate()


                Dim sFolderInPersonal As String = CMyApp.g_DralatixFolderInPersonal
                If sFolderInPersonal.EndsWith("\") Then
                Else
                    sFolderInPersonal = sFolderInPersonal & "\"
                End If

                Dim MyApp As New CMyApp
                ' The folder scanned is the path returned here; child paths append a name and a
                ' backslash, so this string is expected to end with a separator.
                sFolderInPersonal = MyApp.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\LibSearcher\Filter\Favorites\", False)

                Dim dir As New IO.DirectoryInfo(sFolderInPersonal)
                For Each child As IO.DirectoryInfo In _
                    dir.GetDirectories()
                    Dim trvNodeChild As New TreeNode
                    trvNodeChild.Text = child.Name
                    trvNodeChild.Tag = child.FullName
                    .Nodes.Add(trvNodeChild)
                    AddFiles(sFolderInPersonal & child.Name & "\", trvNodeChild)
                Next child

                Dim di As New IO.DirectoryInfo(sFolderInPersonal)
                For Each fi As IO.FileInfo In di.GetFiles()
                    Dim trvNodeChild As New TreeNode
                    trvNodeChild.Text = fi.Name
                    trvNodeChild.Tag = fi.FullName
                    .Nodes.Add(trvNodeChild)
                Next

                .EndUpdate()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Walks depth first, adding subfolders before files under TnOld, with each node's full path in
    ''' Tag and its name as tooltip. Expanding TnOld leaves every filled level open.
    ''' </summary>
    Private Sub AddFiles(ByVal Folder As String, ByRef TnOld As TreeNode)
        With trvFilesAndFolders
            Dim dir As New IO.DirectoryInfo(Folder)
            For Each child As IO.DirectoryInfo In _
                dir.GetDirectories()
                Dim TNnew As New TreeNode
                .BeginUpdate()
                TNnew = TnOld.Nodes.Add(child.Name)
                TNnew.Tag = child.FullName
                TNnew.ToolTipText = child.Name
                .EndUpdate()
                TnOld.Expand()
                Call AddFiles(Folder & child.Name & "\", TNnew)
            Next child

            Dim di As New IO.DirectoryInfo(Folder)
            For Each fi As IO.FileInfo In di.GetFiles()
                Dim TNnew As New TreeNode
                .BeginUpdate()
                TNnew = TnOld.Nodes.Add(fi.Name)
                TNnew.Tag = fi.FullName
                TNnew.ToolTipText = fi.Name
                .EndUpdate()
                TnOld.Expand()
            Next
        End With
    End Sub
    Sub FillTree()
        With trvFilesAndFolders
            FirstTreeNodes()
        End With

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Tag holds the full path stored while building the tree; with no selection,
            ' SelectedNode is Nothing and the resulting exception is shown by the Catch.
            Dim strPath As String = trvFilesAndFolders.SelectedNode.Tag.ToString
            If Directory.Exists(strPath) Then
                ' True also removes everything inside the folder.
                Directory.Delete(strPath, True)
            Else
                Dim fi As New FileInfo(strPath)
                fi.Delete()
            End If
            ' Rebuilding from disk drops the removed node and its children.
            FillTree()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
