''' <summary>
''' The filename template that Rename builds new file names with: pieces joined in order, each a
''' column of the library (Artist, Title ...) or a text between them (" - "). Templates are kept in
''' the registry by name; "Default" is the one in use.
''' </summary>
Public Class FormDataFormulaEditor

    Private Const m_strRegBase As String = "Software"
    Private Const m_strRegFolder As String = "DralatixEngineering\PlaylistManager\1.0\FilenameTemplates"

    ''' <summary>The pieces of a template as a CSV line (";" and '"').</summary>
    Public Function GetSchemaRegistryEntries(ByVal SchemaName As String) As String
        Dim reg As New CRegistry
        reg.AddNewKey(m_strRegBase, m_strRegFolder, SchemaName, """Artist"";"" - "";""Title""", CRegistry.eRegFolder.CurrentUser)
        Return reg.GetKeyValue(m_strRegBase, m_strRegFolder, SchemaName, CRegistry.eRegFolder.CurrentUser)
    End Function

    Private Sub ShowExample()
        Dim strExample As String = ""
        For Each piece As Object In lbxPieces.Items
            strExample &= piece.ToString
        Next
        lblExample.Text = "Example: " & strExample & ".mp3"
    End Sub

    Private Sub FormDataFormulaEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lbxPieces.Items.Clear()
        lbxPieces.Items.AddRange(New CString().CSVLineToArraylist(GetSchemaRegistryEntries("Default"), ";"c, """"c, 0).ToArray)
        ShowExample()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If cboPiece.Text = "" Then Exit Sub
        lbxPieces.Items.Add(cboPiece.Text)
        ShowExample()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lbxPieces.SelectedIndex < 0 Then Exit Sub
        lbxPieces.Items.RemoveAt(lbxPieces.SelectedIndex)
        ShowExample()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim reg As New CRegistry
        reg.SetKeyValue(m_strRegBase, m_strRegFolder, "Default", New CString().ArrayListToCsvLine(New ArrayList(lbxPieces.Items), ";"c, """"c), CRegistry.eRegFolder.CurrentUser)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
