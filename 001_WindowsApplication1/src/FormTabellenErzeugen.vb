' Creates, drops and checks tables through CDbCom, always passing the shared provider number,
' provider system name and connection string. The OK handler runs three steps in order on the
' table named in the text box: create it with two columns, add a primary-key index on the
' g_strColID column, then select all rows into the shared standard form's grid. The local grid
' shows the current database's table schema on load and refresh. Selecting a row there copies its
' third cell into the text box, which the drop and exist buttons read.
Imports WindowsApplication1.CDbCom
Public Class FormTabellenErzeugen

    Private Sub ButOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOK.Click
        Dim oSQL As New CDbCom

        Dim ALValues As New ArrayList
        ' CStatic.Tabelle is shared state, and the index and select steps below reuse it as well
        ' as TabNames.
        CStatic.Tabelle = txtTabName.Text.ToString
        ' ALValues holds column definitions in groups of four entries: table, column name, type
        ' and an empty string. Two groups give two columns. Provider numbers other than 1, 2 or 5
        ' leave the list empty.
        If CDbCom.g_Providernummer = 1 Then
            ALValues.Add(CStatic.Tabelle)
            ALValues.Add("test12")
            ALValues.Add("Text(255)")
            ALValues.Add("")
            ALValues.Add(CStatic.Tabelle)
            ALValues.Add(CDbCom_L1.g_strColID)
            ALValues.Add("Text(255)")
            ALValues.Add("")
        ElseIf CDbCom.g_Providernummer = 2 Or CDbCom.g_Providernummer = 5 Then
            ALValues.Add(CStatic.Tabelle)
            ALValues.Add("[test]1]2")
            ALValues.Add("nchar(10)")
            ALValues.Add("")
            ALValues.Add(CStatic.Tabelle)
            ALValues.Add(CDbCom_L1.g_strColID)
            ALValues.Add("nchar(10)")
            ALValues.Add("")
        End If

        Dim Result As Double
        Dim TabNames As New ArrayList
        TabNames.Add(CStatic.Tabelle)
        Result = oSQL.CreateTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, TabNames, ALValues)

        ' The list is reused with a new layout: the table, then the key column.
        ALValues.Clear()
        ALValues.Add(CStatic.Tabelle)
        ALValues.Add(CDbCom_L1.g_strColID)
        Dim xx As New ArrayList
        ' The index name is "indexp " plus the table name, so table Kunden gives "indexp Kunden".
        xx.Add("indexp " & TabNames(0).ToString)
        Result = oSQL.CreateIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, TabNames, ALValues, xx, CDbCom.eIndexType.PrimaryKey, Nothing, Nothing, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")

        Dim oSQL2 As New CDbCom
        ALValues.Clear()
        ALValues.Add(CStatic.Tabelle)
        ALValues.Add("*")
        ' Rows go to the standard form's grid, not to this form's DataGridView1.
        CStatic.StandardFormDatagridView.DataGridView1.DataSource = oSQL2.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, TabNames, ALValues, Nothing, Nothing, Nothing)

    End Sub

    Private Sub FormTabellenErzeugen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim oSQL As New CDbCom

        'Setzt die Datasource auf die aktuelle Datenhbank
        DataGridView1.DataSource = oSQL.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")

    End Sub

    Private Sub ButRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButRefresh.Click
        Dim oSQL As New CDbCom

        'Setzt die Datasource auf die aktuelle Datenhbank
        DataGridView1.DataSource = oSQL.Get_TablesSchemaTable_from_CurrentDB(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, "")

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        CStatic.Tabelle = txtTabName.Text.ToString
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.SelectionChanged
        Try
            Dim intPosRow As Double
            Dim MyRow As String

            ' CurrentRow is Nothing when no row is current, and the empty Catch turns that failure
            ' into no change.
            intPosRow = CType(DataGridView1.CurrentRow.Index, Double)
            MyRow = CType(DataGridView1.Rows(CInt(intPosRow)).Cells(2).Value, String)

            txtTabName.Text = MyRow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim oSQL As New CDbCom

        Dim FoundTabNames As New ArrayList
        FoundTabNames.Add(txtTabName.Text)
        ' Drops the table named in the text box exactly as typed, without updating
        ' CStatic.Tabelle.
        Dim Result As Double = oSQL.DropTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, FoundTabNames)
    End Sub

    Private Sub cmdExist_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExist.Click
        Dim oSQL As New CDbCom

        Dim FoundTabNames As New ArrayList
        FoundTabNames.Add(txtTabName.Text)
        Dim Result As Boolean = oSQL.TableExist(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, FoundTabNames)
        lblResult.Text = Result.ToString
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
