' Builds a navigation tree and menu from a CSV file and routes tree events to one MenuControls
' instance held for the form's life. Button7 sets that instance up from CDbCom's shared provider
' and connection settings, loads the CSV and binds TreeView2 and FormMaster's menu strip. The tree
' handlers then depend on that setup to select menu entries by node Tag or to show further nodes.
Imports System.Data.OleDb
Imports ControlLibrary.CControls
Imports System.Windows.Forms
Public Class FormCSV
    Dim m_inst_Control As New MenuControls
    Private Sub TreeView2_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterCheck
        ' The Tag must hold text that CInt accepts, e.g. "12" becomes 12; any other Tag makes CInt
        ' throw, and a Tag of Nothing fails at ToString.
        Dim inum As String = e.Node.Tag.ToString
        m_inst_Control.MenuSelect(CInt(inum))
        Dim state As Boolean = e.Node.Checked
    End Sub

    Private Sub TreeView2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect
        Dim inum As String = e.Node.Tag.ToString
        m_inst_Control.MenuSelect(CInt(inum))
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The order matters: connection settings and SourceTable are set first, then the table is
        ' created and c:\myTree1.csv is imported, and Initialize binds the controls before
        ' FillMenu and FirstTreeNodes fill them.
        With m_inst_Control
            .Providernumber = CDbCom.g_Providernummer
            .ProviderSystemname = CDbCom.g_ProviderSystemName
            .ConnectionString = CDbCom.g_ConnectionString
            .SourceTable = "TreeSourceTab"
            .CreateNavigationTable()
            .ImportNavigationCSV("c:\", "myTree1.csv")
            .Initialize(TreeView2, FormMaster.MenuStrip1, "", "")
            .FillMenu()
            .FirstTreeNodes()
        End With
    End Sub

    Private Sub TreeView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView2.DoubleClick
        ' Double-click uses the state that Button7 built on the shared instance.
        m_inst_Control.NextTreeNodes()
    End Sub

    Private Sub FormCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Returns when the tree has no root node, as before Button7 has been clicked.
        If TreeView2.Nodes.Count = 0 Then Return
        Dim i_count As Integer = TreeView2.Nodes(0).Nodes.Count
    End Sub
End Class
