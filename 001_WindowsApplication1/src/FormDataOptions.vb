''' <summary>
''' An options dialog that shows one settings panel at a time, chosen from a tree on the left, and
''' lets the user pick the application background color, edit the filename template, and open the
''' external tools list and an explorer window. On load it hides every panel, docks the application
''' panel, builds the tree and fills the filename example label. Selecting a tree node hides all
''' panels again before showing the one whose tag matches. The chosen color goes into
''' CMyApp.g_colfrmBackColor, shared state that the picture box reads back on the next load, and the
''' example label is rebuilt from the stored "Default" schema whenever the template editor closes.
''' </summary>
Public Class FormDataOptions

#Region "Variables"
    Private m_frmExternalTools As New FormDataExterneTools
    Private m_frmFormulaEditor As New FormDataFormulaEditor
    Private m_frmMyExplorer As New FormMyExplorer

    Private _TextColor As Color

#End Region

#Region "Properties"
    Public WriteOnly Property TextColor() As Color
        Set(ByVal colColor As Color)
            Me.lblFilenameTemplates.ForeColor = colColor
            Me.lblFilenameTemplates.ForeColor = colColor
            Me.gbxApplication.ForeColor = colColor
            Me.gbxExternalTools.ForeColor = colColor
        End Set
    End Property
#End Region

#Region "Methods"

#Region "External Tools"
    Private Sub cmdOpenExternalTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenExternalTools.Click
        FormDataExterneTools.ShowTools()
    End Sub
#End Region

#Region "Filename-Template"
    Private Sub cmdFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileName.Click
        Dim frmFormulaEditor As New FormDataFormulaEditor
        frmFormulaEditor.BackgroundImage = CMyApp.g_bmpBackImageV
        frmFormulaEditor.BackgroundImageLayout = ImageLayout.Stretch

        frmFormulaEditor.lblDescription.ForeColor = CMyApp.g_colFontBackColor
        frmFormulaEditor.lblExample.ForeColor = CMyApp.g_colFontBackColor
        frmFormulaEditor.ShowDialog()
        frmFormulaEditor.Dispose()
        ' Rebuilt only after the modal editor has closed, so the label reflects whatever was saved
        ' there.
        Me.FillFileNameExample()

    End Sub
#End Region

#Region "ApplicationColor"
    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click

        Me.OpenColorDialag()
    End Sub
    Public Sub OpenColorDialag()
        ' The dialog starts from this form's current BackColor, not from the stored global color.
        Me.ColorDialog1.Color = Me.BackColor

        Me.ColorDialog1.AllowFullOpen = False


        If (Me.ColorDialog1.ShowDialog() = _
            Windows.Forms.DialogResult.OK) Then

            Try
                Dim col As New Color
                Dim strValue As String
                col = Nothing

                ' Passing the ARGB value through a string yields a Color with the same ARGB value.
                ' Any exception is swallowed, and cancelling the dialog leaves both the global and
                ' the picture box unchanged.
                strValue = CStr(Me.ColorDialog1.Color.ToArgb)
                col = Color.FromArgb(CInt(strValue))

                CMyApp.g_colfrmBackColor = col
                Me.picAppColor.BackColor = col
            Catch exp As Exception

            End Try
        End If
    End Sub
    Private Sub picAppColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAppColor.Click
    End Sub
    ''' <summary>
    ''' Double-clicking the color swatch opens the same dialog as the color button.
    ''' </summary>
    Private Sub picAppColor_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAppColor.DoubleClick
        Me.OpenColorDialag()
    End Sub
#End Region

#Region "MyExplorer"
    Private Sub cmdLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLibrary.Click

        Dim frmMyExplorer As New FormMyExplorer
        frmMyExplorer.BackgroundImage = CMyApp.g_bmpBackImageV
        frmMyExplorer.BackgroundImageLayout = ImageLayout.Stretch
        frmMyExplorer.Show()

    End Sub
#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
    Private Sub FormDataOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the application panel is visible at start, independent of which tree node ends up
        ' selected.
        HideAllPnls()
        With Me.pnlApplication
            .Dock = DockStyle.Fill
            .Visible = True
        End With

        FillTree()
        FillFileNameExample()

        Me.picAppColor.BackColor = CMyApp.g_colfrmBackColor

    End Sub
    Public Sub HideAllPnls()
        Me.pnlApplication.Visible = False
        Me.pnlExternalTools.Visible = False
        Me.pnllblInitialize.Visible = False
    End Sub
    Public Sub FillTree()
        Me.trvMain.Nodes.Clear()
        Dim al_Entries As New ArrayList

        Try

            ' Entries are read in pairs, tag first and display text second, so these four strings
            ' give two nodes: tag "Application" with text "Application", and tag "External tools"
            ' with text "My Tools".
            al_Entries.Add("Application")
            al_Entries.Add("Application")
            al_Entries.Add("External tools")
            al_Entries.Add("My Tools")


            Dim iCount As Integer = al_Entries.Count


            ' With an odd entry count, i + 1 would run past the end; the Catch would then discard
            ' the error, keeping the nodes added so far.
            For i As Integer = 0 To iCount - 1 Step 2
                Dim nodX As New TreeNode

                nodX.Tag = al_Entries(i).ToString
                nodX.Text = al_Entries(i + 1).ToString

                Me.trvMain.Nodes.Add(nodX)
            Next

        Catch exp As Exception

        End Try


    End Sub

    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        HideAllPnls()
        Dim iPnlWidth As Integer = Me.Width - Me.pnlTree.Width
        Dim iHeight As Integer = Me.Height - Me.pnlBottom.Height
        Dim iPnlXLocation As Integer = Me.Location.X + Me.pnlTree.Width
        Dim iPnlYLocation As Integer = Me.Location.Y


        ' Tags are compared trimmed and upper-cased, so "External tools" matches "EXTERNAL TOOLS";
        ' a tag with no matching Case leaves every panel hidden.
        Select Case e.Node.Tag.ToString.Trim.ToUpper
            Case "APPLICATION"
                With Me.pnlApplication
                    .Dock = DockStyle.Fill
                    .Visible = True
                End With

            Case "EXTERNAL TOOLS"
                With Me.pnlExternalTools
                    .Dock = DockStyle.Fill
                    .Visible = True
                End With

        End Select

    End Sub
    Public Sub FillFileNameExample()

        Dim strEntries As String
        Dim frmFormulaEditor As New FormDataFormulaEditor
        ' A throwaway editor instance is created only to read the stored "Default" schema and is
        ' disposed immediately.
        strEntries = frmFormulaEditor.GetSchemaRegistryEntries("Default")
        frmFormulaEditor.Dispose()

        Dim cstring As New CString
        Dim al_FNTemplate As New ArrayList()
        Dim strValue As String = ""

        ' The schema line is split on semicolons with double quotes as the quote character; the
        ' pieces are joined with no separator, so pieces "A" and "B" give "AB.TXT".
        al_FNTemplate = cstring.CSVLineToArraylist(strEntries, ";"c, """"c, 0)
        Dim iCount As Integer = al_FNTemplate.Count
        For i As Integer = 0 To iCount - 1
            strValue += al_FNTemplate(i).ToString
        Next
        strValue += ".TXT"
        Me.lblFileNameExample.Text = strValue
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Opens the help page with the desktop's associated program; any failure is ignored.
            CFile.OpenWithDesktop("PlaylistManager_OnlineHelp.html")
        Catch exp As Exception

        End Try
    End Sub


#End Region

End Class
