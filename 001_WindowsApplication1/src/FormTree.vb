' Loads a shared library tree from the database into trvLibTree, using the connection and source
' settings from the CDbCom and CMyApp globals. When a node is checked and subfolder selection is
' on, the node's check state is copied to its subfolders. A toolbar button lists the IDs of the
' checked nodes.
Imports ControlLibrary.CControls
Public Class FormTree

    ''' <summary>
    ''' Mirrors cbxSelectSubfolders; AfterCheck reads it to decide whether a check cascades to
    ''' subfolders.
    ''' </summary>
    Dim m_blnCheckSubFolder As Boolean

    ''' <summary>
    ''' True only while SetSubFolderValues runs, so any AfterCheck raised for child nodes during
    ''' that call skips propagation and only the clicked node cascades.
    ''' </summary>
    Dim m_blnAfterSelect As Boolean = False


    Private Sub trvLibTree_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvLibTree.AfterCheck

        Dim NewNode, workNode As TreeNode


        ' m_blnAfterSelect checked ob es der Node ist, auf den geklickt wurde, oder einer darunter
        NewNode = e.Node


        ' Gleiche CheckBox-Values in Subfolders
        If m_blnAfterSelect = False Then
            m_blnAfterSelect = True

            If m_blnCheckSubFolder = True Then
                ' Passes the clicked node's new state so its subfolders receive the same value.
                CMyApp.g_insLibTree.SetSubFolderValues(e.Node, e.Node.Checked)
            End If

            ' Reset so the next user click propagates again.
            m_blnAfterSelect = False
        End If


    End Sub

    Private Sub trvLibTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvLibTree.AfterSelect


    End Sub


    Private Sub FormTree_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' These settings must be assigned before Initialize and FillTree, which run after them.
        CMyApp.g_insLibTree.ConnectionString = CDbCom.g_ConnectionString
        CMyApp.g_insLibTree.Providernumber = CDbCom.g_Providernummer
        CMyApp.g_insLibTree.ProviderSystemname = CDbCom.g_ProviderSystemName
        CMyApp.g_insLibTree.SourceTable = CMyApp.g_LibTreeTable


        CMyApp.g_insLibTree.Initialize(CMyApp.g_frmTree.trvLibTree, Nothing, "", "")

        CMyApp.g_insLibTree.FillTree()

        trvLibTree.CollapseAll()
        trvLibTree.CheckBoxes = True

        ' Sets both the flag and the checkbox, so subfolder cascading starts on.
        m_blnCheckSubFolder = True : cbxSelectSubfolders.Checked = True

        CControls.FormsDocking.ChildForm(Me)

    End Sub


    Private Sub trvLibTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvLibTree.DoubleClick
        ' Auf den Ersten Kind Element gehen !
        CMyApp.g_insLibTree.NextTreeNodes()
    End Sub


    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'Aufruf der ausgecheckten Selleneien.zur Datenanzeige
        Dim arlID As New ArrayList
        ' The returned list replaces the empty ArrayList created above.
        arlID = CMyApp.g_insLibTree.GetCheckedNodeIDs(trvLibTree)

        Dim i As Integer
        ToolStripButton2.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButton2.Text = ""
        ' Each ID is appended after a space, so IDs 3 and 7 give " 3 7"; with no checked nodes the
        ' text stays empty.
        For i = 0 To (arlID.Count - 1)
            ToolStripButton2.Text = ToolStripButton2.Text & " " & arlID(i).ToString
        Next

    End Sub


    Private Sub cbxSelectSubfolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSelectSubfolders.CheckedChanged
        ' Indeterminate counts as off, just like unchecked.
        If cbxSelectSubfolders.CheckState = CheckState.Checked Then
            m_blnCheckSubFolder = True
        Else
            m_blnCheckSubFolder = False
        End If

    End Sub



    Private Sub pnlPartDetails_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPartDetails.Paint

    End Sub

    Private Sub picSCM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSCM.Click

    End Sub
End Class
