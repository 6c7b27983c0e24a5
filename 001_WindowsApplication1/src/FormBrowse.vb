' Lets the user pick a SQL Server instance, either from servers found on the network or from
' instances listed in the local registry, and hands the choice to the connect form. Loading fills
' one grid per tab from CDbCom. The OK button reads server and instance from the current row of
' the grid on the selected tab and joins them as server\instance. It adds that value to the
' connect form's server combo box if it is not listed yet, selects it, and closes.
Imports System.IO
Imports System.Reflection

Public Class FormBrowse

    Private Sub FormBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '************************************************************************************************************
        'CALL...................: 1.	Registry(SQLinstances)
        '					          2.	Sql_server_detecting - if there are db servers answering on UDP-signals)
        'DESCRIPTION....:	In der besagten Tabelle werden Name des Servers und die Instanzen-Namen (falls vorhanden) ausgewiesen.
        '************************************************************************************************************

        'Find out which SQL-Servers are reachable
        Dim l_clsCCommand As New CDbCom
        Dim l_dt As New DataTable

        l_dt = l_clsCCommand.SQL_Server_Detecting(CDbCom.g_Providernummer)
        With Me.dgvAll
            .DataSource = l_dt
            ' Both grids allow one whole-row selection only, so CurrentRow in Button1_Click
            ' identifies exactly one server.
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With

        l_dt = l_clsCCommand.RegistrySQLInstances
        With Me.dgvLocal

            .DataSource = l_dt
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '************************************************************************************************************
        '
        'DESCRIPTION....:	Hier werden Servernamn und Instanzenname abgelesen, zusammengefügt. Schliesslich wird dieser 
        '					Wert in einer Listbox-Zeile angezeigt. Falls dieser Wert noch nicht vorhanden ist, kommt eine
        '					neue Zeile in dieser Listbox dazu. Sonst wird der ganze Vorgang b enutzerfreindlich gestoppt.
        '************************************************************************************************************

        Try

            Dim SlashChar As String = "\"
            Dim l_curRow As Double
            Dim l_strServerName As String
            Dim l_strInstanceName As String
            Dim l_strServerNameAndInstanceName As String
            Dim l_blnAlreadyExists As Boolean
            Dim l_intI As Integer
            Dim l_strServerNames As String

            ' Tab 0 holds the network list and any other tab the registry list. Column 0 is the
            ' server and column 1 the instance, so SRV and SQLEXPRESS give SRV\SQLEXPRESS. If no
            ' row is current, the error is swallowed and the form still closes.
            If TabControl1.SelectedIndex = 0 Then
                l_curRow = Me.dgvAll.CurrentRow.Index
                l_strServerName = dgvAll.Rows(l_curRow).Cells(0).Value
                l_curRow = Me.dgvAll.CurrentRow.Index
                l_strInstanceName = dgvAll.Rows(l_curRow).Cells(1).Value
                l_strServerNameAndInstanceName = l_strServerName & SlashChar & l_strInstanceName
            Else
                l_curRow = dgvLocal.CurrentRow.Index
                l_strServerName = dgvLocal.Rows(l_curRow).Cells(0).Value
                l_curRow = dgvLocal.CurrentRow.Index
                l_strInstanceName = dgvLocal.Rows(l_curRow).Cells(1).Value
                l_strServerNameAndInstanceName = l_strServerName & SlashChar & l_strInstanceName
            End If

            l_strServerNames = l_strServerNameAndInstanceName

            l_blnAlreadyExists = False
            If l_strServerNames <> "" Then
                ' An exact string comparison against the existing combo entries keeps each
                ' server\instance listed once; the value is selected afterwards whether it was new
                ' or not.
                For l_intI = 0 To My.Forms.FormConnect_to_Server.cboServerName.Items.Count - 1
                    l_strServerName = My.Forms.FormConnect_to_Server.cboServerName.Items(l_intI).ToString
                    If l_strServerNames = l_strServerName Then
                        l_blnAlreadyExists = True
                        Exit For
                    End If
                Next l_intI
                If l_blnAlreadyExists = False Then
                    'Write the new servername and its instancename to the ListBox
                    My.Forms.FormConnect_to_Server.cboServerName.Items.Add(l_strServerNames)
                Else
                End If
            End If

            My.Forms.FormConnect_to_Server.cboServerName.Text = l_strServerNames

        Catch ex As Exception


        End Try

        ' Runs outside the Try, so the connect form is refreshed and this form closed even after a
        ' failure.
        CMyApp.g_FrmConnectToServer.cboServerName.Refresh()
        Me.Close()
    End Sub


    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Dim fiEXE As FileInfo
        fiEXE = New FileInfo(Reflection.Assembly.GetExecutingAssembly.Location)
        ' DirectoryName has no trailing separator, so the configured help path is appended
        ' directly to the executable's folder and must bring its own leading backslash.
        CMyApp.g_frmMaster.HelpProvider1.HelpNamespace = fiEXE.DirectoryName & CMyApp.g_strMyHelpFullPath
        ' Opens the help file at the keyword index entry for this dialog.
        System.Windows.Forms.Help.ShowHelp(Me, CMyApp.g_frmMaster.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Browse")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAll.CellContentClick

    End Sub

    Private Sub tbpLocal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbpLocal.LostFocus

    End Sub
End Class
