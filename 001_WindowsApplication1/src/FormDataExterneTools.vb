''' <summary>
''' "My Tools": the user's own programs, each a name and a program file, kept in the registry.
''' The library views list them in their My Tools menus (FormDataChooser.AddExternalToolsList).
''' </summary>
Public Class FormDataExterneTools

    Private Const m_strRegBase As String = "Software"
    Private Const m_strRegFolder As String = "DralatixEngineering\PlaylistManager\1.0\ExternalTools"

    ''' <summary>
    ''' Only the caption label takes this colour; the grid and buttons keep their own.
    ''' </summary>
    Public WriteOnly Property TextColor() As Color
        Set(ByVal value As Color)
            lblTools.ForeColor = value
        End Set
    End Property

    ''' <summary>Opens the window, in the program's background and text colour.</summary>
    Public Shared Sub ShowTools()
        Dim frmExternalTools As New FormDataExterneTools
        frmExternalTools.BackgroundImage = CMyApp.g_bmpBackImageV
        frmExternalTools.BackgroundImageLayout = ImageLayout.Stretch
        frmExternalTools.TextColor = CMyApp.g_colFontBackColor
        ' Show rather than ShowDialog, so the caller goes on at once and OK later refreshes the
        ' open library views itself.
        frmExternalTools.Show()
    End Sub

    ''' <summary>The tools as (name, program file) pairs.</summary>
    Public Shared Function ReadTools() As ArrayList
        Dim reg As New CRegistry
        reg.AddNewKey(m_strRegBase, m_strRegFolder, "Tools", "", CRegistry.eRegFolder.CurrentUser)
        Dim strTools As String = reg.GetKeyValue(m_strRegBase, m_strRegFolder, "Tools", CRegistry.eRegFolder.CurrentUser)
        ' With nothing stored, the parser is not called and callers get an empty list.
        If strTools = "" Then Return New ArrayList
        ' The registry value is one CSV line, split on ';' with '"' quoting, whose items alternate
        ' name and program file, so two tools give four items.
        Return New CString().CSVLineToArraylist(strTools, ";"c, """"c, 0)
    End Function

    Private Sub FormDataExterneTools_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dgvTools.Columns.Add("ToolName", "Name")
        dgvTools.Columns.Add("Program", "Program")
        Dim tools As ArrayList = ReadTools()
        ' Walks the items in pairs; the bound Count - 2 drops an unpaired last item, so five items
        ' give rows from i = 0 and 2 only.
        For i As Integer = 0 To tools.Count - 2 Step 2
            dgvTools.Rows.Add(tools(i), tools(i + 1))
        Next
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The tool name defaults to the file name without extension, e.g. C:\Tools\Editor.exe
        ' gives "Editor".
        dgvTools.Rows.Add(IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName), OpenFileDialog1.FileName)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each row As DataGridViewRow In dgvTools.SelectedRows
            dgvTools.Rows.Remove(row)
        Next
    End Sub

    ''' <summary>Keeps the tools and brings them into the My Tools menus of the open library views.</summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim tools As New ArrayList
        For Each row As DataGridViewRow In dgvTools.Rows
            ' Rows lacking either cell, such as the grid's empty new-row line, are skipped so the
            ' saved list keeps its name, program pairing.
            If row.Cells(0).Value Is Nothing OrElse row.Cells(1).Value Is Nothing Then Continue For
            tools.Add(row.Cells(0).Value.ToString)
            tools.Add(row.Cells(1).Value.ToString)
        Next
        Dim reg As New CRegistry
        ' Saves in the same separator and quote format that ReadTools parses.
        reg.SetKeyValue(m_strRegBase, m_strRegFolder, "Tools", New CString().ArrayListToCsvLine(tools, ";"c, """"c), CRegistry.eRegFolder.CurrentUser)
        ' Every open FormDataChooser rebuilds its My Tools menu from the list just saved.
        For Each frm As Form In My.Application.OpenForms
            If TypeOf frm Is FormDataChooser Then CType(frm, FormDataChooser).AddExternalToolsList()
        Next
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
