''' <summary>
''' Lets the user pick Cadstar libraries and library types (PCB, SCM, DOC), then moves symbol data
''' between those libraries and the database on a BackgroundWorker, in the direction ShowFormat
''' selects. Load builds the library grid from the paths the Cadstar helper returns.
''' cmdPicsImport_Click checks the choice and stores the library list, RefName and AltName in the
''' member fields before it starts bgwImportPics. DoWork reads those fields, plus the checkbox
''' states copied into a Cm_MyInProgress, and makes one CCadstarCom call per checked type.
''' RunWorkerCompleted then restores the controls, reports any error and closes the form, so
''' ShowFormat has to be set before the form is shown.
''' </summary>
Public Class FormReadPics

    ' The chosen libraries
    Dim m_arlLibs As New ArrayList
    ' The Name of the Ref
    Dim m_strRefName As String = ""
    ' The new Altname
    Dim m_strAltName As String = ""

    ''' <summary>
    ''' The mode chosen here sets the captions in Load and the help keyword, and decides whether
    ''' DoWork calls CadstarPics_Import or CadstarPics_Export.
    ''' </summary>
    Public Enum eShowFormat
        Import = 0
        Export = 1
    End Enum

    ''' <summary>
    ''' Defaults to Import, so a form that is shown without setting ShowFormat behaves as the
    ''' importer.
    ''' </summary>
    Private _ShowFormat As eShowFormat = eShowFormat.Import
    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal Value As eShowFormat)
            _ShowFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Checks the input, fills m_arlLibs, m_strRefName and m_strAltName for DoWork, locks the
    ''' controls and starts the worker; any failed check shows a message and returns before anything
    ''' is locked.
    ''' </summary>
    Private Sub cmdPicsImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPicsImport.Click

        Try

            ' The dType of Libray must be choosed
            ' Choose once
            If cbxPcb.Checked = False And cbxScm.Checked = False And cbxDoc.Checked = False Then
                MessageBox.Show("No Library Type is chosen.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Cleared on every click, so paths left from an earlier attempt that failed a check
            ' are not carried into this run.
            m_arlLibs.Clear()

            If rbtLib.Checked = True Then

                ' Select one or more Libraries
                Dim i As Integer
                ' AllowUserToAddRows is False, so every counted row is a library row from
                ' FillControls and there is no empty new-row placeholder.
                Dim iAnz As Integer = dgvLibs.Rows.Count
                Dim strLibName As String

                ' Read ListBox
                For i = 0 To iAnz - 1

                    ' A row whose cell value is Nothing throws on ToString and is skipped without
                    ' a message; only the remaining checked rows are collected.
                    Try

                        ' Is checked?

                        If dgvLibs.Rows(i).Cells(0).Value.ToString.ToUpper = "TRUE" Then
                            ' Get the needed dlb-Name
                            strLibName = dgvLibs.Rows(i).Cells(2).Value.ToString
                            ' Triming
                            strLibName = strLibName.Trim
                            ' Blank paths are dropped, so checked rows can still leave the list
                            ' empty, which the count check below catches.
                            If strLibName <> "" Then
                                m_arlLibs.Add(strLibName)
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                Next

                ' Example: three rows checked but all with blank paths gives Count 0, and nothing
                ' is started.
                If m_arlLibs.Count < 1 Then
                    MessageBox.Show("No Library is chosen.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' In library mode the ref and alt names are sent empty to the Cadstar calls.
                m_strRefName = ""
                m_strAltName = ""

            Else

                ' Select one Library

                Dim iLibIndex As Integer
                Dim strLibName As String

                ' Read ListBox
                Try
                    ' MultiSelect is False, so at most one row is selected; with none selected
                    ' SelectedRows(0) throws and the Catch below shows the message instead.
                    iLibIndex = dgvLibs.SelectedRows(0).Index
                    If iLibIndex < 0 Then
                        MessageBox.Show("No Library Type is chosen.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' Column 2 holds the full library path written by FillControls; column 1 is
                    ' only the display alias.
                    strLibName = dgvLibs.Rows(iLibIndex).Cells(2).Value.ToString

                    ' Trim()
                    strLibName = strLibName.Trim
                    If strLibName <> "" Then
                        m_arlLibs.Add(strLibName)
                    End If

                Catch ex As Exception
                    MessageBox.Show("No Library Type is chosen.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try

                ' The Altname does not need to be entered
                m_strRefName = txtRefName.Text.Trim
                ' An empty AltName is passed on as an empty string; only RefName is required in
                ' single mode.
                m_strAltName = txtAltName.Text.Trim

                If m_strRefName = "" Then
                    MessageBox.Show("No RefName is chosen.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If


            ' Locking the checkboxes and buttons keeps the type choice fixed and stops a second
            ' start while the worker runs; RunWorkerCompleted unlocks them.
            cbxDoc.Enabled = False
            cbxPcb.Enabled = False
            cbxScm.Enabled = False
            cmdPicsImport.Enabled = False
            cmdClose.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()


            ' start Backgroundworker...
            bgwImportPics.RunWorkerAsync()

            ' The second Refresh repaints the form after the worker has been started.
            Me.Refresh()


        Catch ex As Exception

            ' RunWorkerAsync throws when the worker is still busy, but any other exception raised
            ' earlier in this handler also ends up here with the same text.
            MessageBox.Show("Is already working...")

        End Try


    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so the progress form is shown and closed through Me.Invoke. An
    ''' exception thrown here is not caught; after the Finally it reaches RunWorkerCompleted as
    ''' e.Error.
    ''' </summary>
    Private Sub bgwImportPics_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwImportPics.DoWork

        ' Connect to Cadstar
        Dim oCadstar As New CCadstarCom
        Dim arlLibraries As New ArrayList
        Dim bSymbolsExists As Boolean = False

        ' create a CMyInProgress
        Dim frmInPro As New Cm_MyInProgress


        Dim arlAPAttributs As New ArrayList

        ' Copies the three checkbox states into the helper once, before any work; later type
        ' checks read these copies, not the controls.
        frmInPro.CheckCbxs(Me)
        ' The progress form is shown on the UI thread, whose message loop keeps it responsive.
        Me.Invoke(New MethodInvoker(AddressOf frmInPro.ShowForm))
        ' The Finally closes the progress form even when a table check or Cadstar call throws.
        Try

        ' Get or sets the CadstarTempfolder to create the Exportfile
        oCadstar.TempFolder = CMyApp.g_TempFolder

        ' Both branches first check the tables, then process the checked types in the fixed order
        ' PCB, SCM, DOC, each with the same library list and names.
        Select Case _ShowFormat

            Case eShowFormat.Import
                ' Create the tvelsalix_pic, tvelsalix_picpins, tvelsalix_picprop tvelsalix_picsignal, tvelsalix_piccartescalar, tvelsalix_pictext Tables in DB
                frmInPro.InfoText = "Check tables..."
                ' The table check runs before any import, so each type's import starts after it
                ' has finished.
                oCadstar.CreateCadstarPicTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

                If frmInPro.ImportPCB = True Then
                    frmInPro.InfoText = "Import pcb..."
                    ' The same bSymbolsExists variable is passed to all three import calls;
                    ' imports pass False as the preceding argument where exports pass True.
                    oCadstar.CadstarPics_Import(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.PCB, m_arlLibs, m_strRefName, m_strAltName, False, bSymbolsExists)

                End If

                If frmInPro.ImportSCM = True Then
                    frmInPro.InfoText = "Import scm..."
                    oCadstar.CadstarPics_Import(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.SCM, m_arlLibs, m_strRefName, m_strAltName, False, bSymbolsExists)

                End If

                If frmInPro.ImportDOC = True Then
                    frmInPro.InfoText = "Import doc-symbols..."
                    oCadstar.CadstarPics_Import(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.DOC, m_arlLibs, m_strRefName, m_strAltName, False, bSymbolsExists)

                End If


            ' Export reuses the ImportPCB/ImportSCM/ImportDOC flags, which only mirror the
            ' checkboxes and carry no import meaning here.
            Case eShowFormat.Export
                ' Create the tvelsalix_pic, tvelsalix_picpins, tvelsalix_picprop tvelsalix_picsignal, tvelsalix_piccartescalar, tvelsalix_pictext Tables in DB
                frmInPro.InfoText = "Check tables..."
                oCadstar.CreateCadstarPicTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)

                If frmInPro.ImportPCB = True Then
                    frmInPro.InfoText = "Export pcb..."
                    oCadstar.CadstarPics_Export(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.PCB, m_arlLibs, m_strRefName, m_strAltName, True)

                End If

                If frmInPro.ImportSCM = True Then
                    frmInPro.InfoText = "Export scm..."
                    oCadstar.CadstarPics_Export(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.SCM, m_arlLibs, m_strRefName, m_strAltName, True)

                End If

                If frmInPro.ImportDOC = True Then
                    frmInPro.InfoText = "Export doc-symbols..."
                    oCadstar.CadstarPics_Export(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, CCadstarCom.eLibraryType.DOC, m_arlLibs, m_strRefName, m_strAltName, True)

                End If

        End Select

        Finally
        ' Invoke blocks the worker until the UI thread has run CloseForm, so the progress window
        ' is gone before RunWorkerCompleted runs.
        Me.Invoke(New MethodInvoker(AddressOf frmInPro.CloseForm))
        End Try

    End Sub

#Region "Class"

    ''' <summary>
    ''' Wraps the progress window and carries the library-type flags from the UI to the worker
    ''' thread.
    ''' </summary>
    Class Cm_MyInProgress

        ''' <summary>
        ''' The window handle is created when ShowForm runs, which DoWork does on the UI thread, so
        ''' later InfoText writes from the worker see InvokeRequired as True.
        ''' </summary>
        Private m_frm As New FormInProgress
        Private _ImportPCB As Boolean = False
        Private _ImportSCM As Boolean = False
        Private _ImportDOC As Boolean = False

        WriteOnly Property InfoText() As String
            Set(ByVal Value As String)
                ' Marshals the text onto the progress form's thread through SetInfoText and waits
                ' for the update to finish.
                If m_frm.InvokeRequired Then
                    m_frm.Invoke(New Action(Of String)(AddressOf SetInfoText), Value)
                Else
                    m_frm.InfoText = Value
                End If
            End Set
        End Property

        Private Sub SetInfoText(ByVal Value As String)
            m_frm.InfoText = Value
        End Sub

        Property ImportPCB() As Boolean
            Get
                Return _ImportPCB
            End Get
            Set(ByVal Value As Boolean)
                _ImportPCB = Value
            End Set
        End Property

        Property ImportSCM() As Boolean
            Get
                Return _ImportSCM
            End Get
            Set(ByVal Value As Boolean)
                _ImportSCM = Value
            End Set
        End Property

        Property ImportDOC() As Boolean
            Get
                Return _ImportDOC
            End Get
            Set(ByVal Value As Boolean)
                _ImportDOC = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads Checked from the three boxes of the passed form; it is called from DoWork before
        ''' the progress form is shown.
        ''' </summary>
        Sub CheckCbxs(ByRef frm As FormReadPics)

            ' Check the library types
            _ImportSCM = frm.cbxScm.Checked
            _ImportPCB = frm.cbxPcb.Checked
            _ImportDOC = frm.cbxDoc.Checked

        End Sub

        Sub ShowForm()
            m_frm.Show()
        End Sub


        ''' <summary>
        ''' Exceptions from Close are swallowed, so closing never fails the worker's Finally block.
        ''' </summary>
        Sub CloseForm()
            Try
                m_frm.Close()
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Clears the progress form's content before hiding it, so a later Show starts empty.
        ''' </summary>
        Sub HideForm()
            m_frm.ClearForm()
            m_frm.Hide()
        End Sub

    End Class

#End Region

    Private Sub cbxPcb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPcb.CheckedChanged

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click


        Me.Close()

    End Sub

    Private Sub cbxScm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxScm.CheckedChanged

    End Sub

    Private Sub cbxDoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDoc.CheckedChanged

    End Sub

    Private Sub bgwImportPics_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwImportPics.ProgressChanged


    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it succeeded or threw. The controls are
    ''' unlocked and the form closes in both cases, after the error message when there is one.
    ''' </summary>
    Private Sub bgwImportPics_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwImportPics.RunWorkerCompleted

        cbxDoc.Enabled = True
        cbxPcb.Enabled = True
        cbxScm.Enabled = True
        cmdPicsImport.Enabled = True
        cmdClose.Enabled = True
        Me.Cursor = Cursors.Default
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the captions for the current mode, fills the grid, then applies the grid settings that
    ''' the click handler relies on.
    ''' </summary>
    Private Sub FormReadPics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case _ShowFormat
            Case eShowFormat.Import
                Me.Text = "Import Symbols and Components"
                rbtLib.Text = "Library Import"
                rbtSingle.Text = "Single Import"
                ' cmdDbFiles stays hidden in both modes, so cmdDbFiles_Click cannot be reached
                ' from this form as loaded.
                cmdDbFiles.Visible = False
            Case eShowFormat.Export
                Me.Text = "Export Symbols and Components"
                rbtLib.Text = "Library Export"
                rbtSingle.Text = "Single Export"
                cmdDbFiles.Visible = False
        End Select

        FillControls()

        ' Library mode is the default, with the single-entry group disabled until rbtSingle is
        ' checked.
        rbtLib.Checked = True
        gbxSingle.Enabled = False

        dgvLibs.RowHeadersVisible = False
        dgvLibs.BorderStyle = BorderStyle.None
        dgvLibs.AllowUserToAddRows = False
        dgvLibs.AllowUserToDeleteRows = False
        ' With single selection and full-row select, SelectedRows(0) in single mode is exactly the
        ' highlighted library row.
        dgvLibs.MultiSelect = False
        dgvLibs.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        ' The current size becomes the minimum, so the form can grow but never shrink below its
        ' designed layout.
        Me.MinimumSize = Me.Size

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltName.TextChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the grid as Select (0), Alias (1) and Library Paths (2), one row per library path;
    ''' cmdPicsImport_Click reads cells by these indexes.
    ''' </summary>
    Public Sub FillControls()
        ' 11.08.2006

        Dim oCsA1 As New CCSvb_CadstarApp_L1
        Dim oCsL1 As New CCSvb_Libraries_L1

        Dim arlCadstarLibsPaths As New ArrayList

        Dim iAnz As Integer
        Dim i As Integer
        Dim strDisplayName As String
        Dim strSect As String = "Cadstar"
        Dim strKey As String = ""
        Dim myApp As New CMyApp
        Dim defValue As String = ""
        Dim strFullDatFilePath As String = ""
        Dim strCsVersion As String

        ' Check which Version do you want to use
        strCsVersion = oCsA1.Get_Cadstar_Version
        ' Get a arraylist with all full paths of Cadstar
        arlCadstarLibsPaths = oCsA1.Get_Cadstar_LibrariePaths(strCsVersion)

        ' With no library paths returned, iAnz is 0 and the grid keeps only its headers.
        iAnz = arlCadstarLibsPaths.Count

        ' Removing the old columns first keeps a repeated call from adding a second set of
        ' columns.
        dgvLibs.Columns.Clear()

        Dim chkbox As New DataGridViewCheckBoxColumn
        chkbox.Name = "Select"
        chkbox.HeaderText = "Select"
        chkbox.DisplayIndex = 0
        ' Only the checkbox column is editable; the alias and path columns are read-only.
        chkbox.Width = 43
        chkbox.ReadOnly = False
        dgvLibs.Columns.Add(chkbox)
   
        Dim dtgTextBoxColumn As New DataGridViewTextBoxColumn
        dtgTextBoxColumn.Name = "Alias"
        dtgTextBoxColumn.HeaderText = "Alias"

        dtgTextBoxColumn.DisplayIndex = 1
        dtgTextBoxColumn.Width = 100
        dtgTextBoxColumn.ReadOnly = True
        dgvLibs.Columns.Add(dtgTextBoxColumn)

        Dim dtgTextBoxColumn2 As New DataGridViewTextBoxColumn
        dtgTextBoxColumn2.Name = "Library Paths"
        dtgTextBoxColumn2.HeaderText = "Library Paths"

        dtgTextBoxColumn2.DisplayIndex = 2
        dtgTextBoxColumn2.Width = 300
        dtgTextBoxColumn2.ReadOnly = True
        dgvLibs.Columns.Add(dtgTextBoxColumn2)

        For i = 0 To iAnz - 1
            Dim row As New DataGridViewRow()
            Dim cell As New DataGridViewCheckBoxCell()
            Dim cell2 As DataGridViewTextBoxCell
            Dim cell3 As DataGridViewTextBoxCell

            ' it is not checked
            cell.Value = False
            ' The unchecked value is Boolean False; a checked box holds True, whose ToString
            ' upper-cases to "TRUE", the value the import click compares against.
            row.Cells.Add(cell)

            strFullDatFilePath = arlCadstarLibsPaths(i).ToString
            ' The alias shown to the user is looked up from the Cadstar version and the full path;
            ' the path itself goes into column 2.
            strDisplayName = oCsL1.Get_Cadstar_LibraryDisplayName(strCsVersion, strFullDatFilePath)

            ' Write the name for the user
            cell2 = New DataGridViewTextBoxCell()
            cell2.Value = strDisplayName
            row.Cells.Add(cell2)

            ' Write the full path
            cell3 = New DataGridViewTextBoxCell()
            cell3.Value = strFullDatFilePath
            row.Cells.Add(cell3)

            dgvLibs.Rows.Add(row)

        Next

    End Sub


    ''' <summary>
    ''' In single mode the checkbox column is hidden and the highlighted row picks the library, so
    ''' leftover ticks have no effect there.
    ''' </summary>
    Private Sub rbtSingle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtSingle.CheckedChanged

        If rbtSingle.Checked = True Then
            gbxSingle.Enabled = True
            dgvLibs.Columns(0).Visible = False
        Else
            gbxSingle.Enabled = False
            dgvLibs.Columns(0).Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Opens the parts form in DbTree mode as a modal, topmost dialog centred on this form.
    ''' </summary>
    Private Sub cmdDbFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbFiles.Click

        Dim oFrm As New FormReadParts
        oFrm.ShowFormat = FormReadParts.eShowFormat.DbTree
        oFrm.TopMost = True
        oFrm.StartPosition = FormStartPosition.CenterParent

        oFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' The help file path is the exe folder joined to g_strMyHelpFullPath with no separator added,
    ''' so that value has to begin with one.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Select Case Me.ShowFormat
            Case eShowFormat.Import
                Dim infoAssembly As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
                CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = infoAssembly.DirectoryName & CMyApp.g_strMyHelpFullPath
                ' Each mode opens the help file at its own keyword-index entry.
                Help.ShowHelp(Me, CMyApp.g_frmMaster.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "CS Import Symbols and Components")
            Case eShowFormat.Export
                Dim infoAssembly2 As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
                CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = infoAssembly2.DirectoryName & CMyApp.g_strMyHelpFullPath
                Help.ShowHelp(Me, CMyApp.g_frmMaster.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "CS Export Symbols and Components")
        End Select


    End Sub

End Class
