' Lists the tables of the current database in a grid, then copies a chosen table or builds a new
' table environment for it through CDbCom, using its shared provider and connection settings.
' Selecting a grid row puts the name from column 2 into txtTabName, and both action buttons read
' that box. After either action the grid is bound to a fresh schema table so the result appears.
' Only columns 0 and 2 stay visible, each sized to half the grid width on load and on every
' resize.
Imports System.Data.OleDb
Imports CControls
Public Class FormCopyTable


    Private Sub FormCopyTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DbComObj As New CDbCom
        DataGridView1.DataSource = DbComObj.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")
        DataGridView1.Columns(1).Visible = False
        DataGridView1.Columns(3).Visible = False
        ' VB's / gives a Double, which is rounded when assigned to the Integer width; a 301-pixel
        ' grid gives 150.5, which rounds to even as 150.
        DataGridView1.Columns(0).Width = DataGridView1.Width / 2
        DataGridView1.Columns(2).Width = DataGridView1.Width / 2
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Try
            Dim dd As Double
            ' CurrentRow is Nothing when no row is current, for example while the grid is
            ' re-bound; the exception this raises is swallowed, and txtTabName keeps its old
            ' value.
            dd = DataGridView1.CurrentRow.Index
            Dim currTableName As String
            currTableName = DataGridView1.Rows(dd).Cells(2).Value
            txtTabName.Text = currTableName
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim DbComObj As New CDbCom
        Dim retBoolean As Boolean
        Dim liTables As New ArrayList
        Dim liNewTables As New ArrayList
        Dim liFields As New ArrayList
        ' Both names are required. Each is wrapped in a one-item list because CopyTable takes
        ' lists, and the button stays disabled during the call so it cannot be clicked a second
        ' time.
        If txtTabName.Text <> "" And txtNewTabName.Text <> "" Then
            cmdCopy.Enabled = False
            liTables.Add(txtTabName.Text)
            liNewTables.Add(txtNewTabName.Text)
            Dim copyerror As Double = DbComObj.CopyTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, liTables, liNewTables)
            DataGridView1.DataSource = DbComObj.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")

            cmdCopy.Enabled = True
        End If
    End Sub

    Private Sub cmdNewEnvironment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewEnvironment.Click
        Dim DbComObj As New CDbCom
        Dim retBoolean As Boolean
        Dim liTables As New ArrayList
        Dim liFields As New ArrayList
        ' Only the source table name is needed here, passed as a one-item list as in
        ' cmdCopy_Click.
        If txtTabName.Text <> "" Then
            cmdNewEnvironment.Enabled = False
            liTables.Add(txtTabName.Text)
            retBoolean = DbComObj.BuildNewTableEnvironment(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, liTables)
            DataGridView1.DataSource = DbComObj.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")
            cmdNewEnvironment.Enabled = True
        End If
    End Sub

    Private Sub FormCopyTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Resize can run while the grid lacks these columns; the index error is caught, so the
        ' widths are then left unchanged.
        Try
            DataGridView1.Columns(0).Width = DataGridView1.Width / 2
            DataGridView1.Columns(2).Width = DataGridView1.Width / 2
        Catch ex As Exception
        End Try
    End Sub
End Class
