''' <summary>
''' Lets the user choose columns from the table named in CStatic.Tabelle, filter it by one condition
''' and show the result in the grid of CStatic.StandardFormDatagridView. ButTabakt queries every
''' column of that table only to fill the checklist and the condition combo with column names, so it
''' has to run before Button1 has anything to offer. Button1 then queries the checked columns with
''' the condition built from the two combos and the text box. Both handlers use the provider and
''' connection settings shared on CDbCom.
''' </summary>
Public Class FormFilterTest

    Private dv As DataView

    Private Sub ButTabakt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTabakt.Click
        Dim cDbCom As New CDbCom()
        Dim DataTable As New DataTable()

        Dim Tabelle As String
        Dim column As DataColumn
        Dim AL_Where As New ArrayList

        Dim AL_Select As New ArrayList
        'andere Tabellen als nur die eigene soll zB <Tabelle>.<Spalte> beinhalten
        Tabelle = CStatic.Tabelle

        CheckedListBox1.Items.Clear()
        ComboBox1.Items.Clear()
        AL_Where.Add(Tabelle)

        ' The select list is built as table/column pairs, here the table with "*" for every
        ' column.
        AL_Select.Add(Tabelle)
        AL_Select.Add("*")
        DataTable = cDbCom.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, AL_Where, AL_Select, Nothing, Nothing, Nothing)

        Try
            For Each column In DataTable.Columns
                CheckedListBox1.Items.Add(column.ColumnName)
                ComboBox1.Items.Add(column.ColumnName)
            Next
            ' A table with no columns makes this throw; the Catch below shows the error instead.
            CheckedListBox1.SelectedIndex = 0
            ComboBox1.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub FormFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Items.Add("<>")
        ComboBox2.Items.Add("=")
        ComboBox2.Items.Add("LIKE")
        ' Index 0 makes "<>" the default operator.
        ComboBox2.SelectedIndex = 0

        Dim cDbCom As New CDbCom()
        Dim DataTable As New DataTable()

        Dim Tabelle As String
        Dim column As DataColumn
        Dim AL_Where As New ArrayList
        Dim AL_Select As New ArrayList

        Tabelle = CStatic.Tabelle
        AL_Select.Add(Tabelle)
        AL_Select.Add("*")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim cDbCom As New CDbCom()
        Dim Datatable As New DataTable()
        'Spalte that the Selection was done with
        Dim Spalte As Object
        Dim Tabelle As String
        Dim AL_Where As New ArrayList
        Dim AL_Select As New ArrayList
        Dim AL_Voraussetzung As New ArrayList
        'andere Tabellen als nur die eigene soll zB <Tabelle>.<Spalte> beinhalten
        Tabelle = CStatic.Tabelle
        AL_Where.Add(Tabelle)
        ' Each checked column adds a table/column pair, in checklist order.
        For Each Spalte In CheckedListBox1.CheckedItems
            AL_Select.Add(Tabelle)
            AL_Select.Add(Spalte.ToString())
        Next

        ' The condition is four entries: table, column, operator and quoted value.
        AL_Voraussetzung.Add(Tabelle)
        AL_Voraussetzung.Add(ComboBox1.SelectedItem())
        AL_Voraussetzung.Add(ComboBox2.SelectedItem())
        ' Single quotes are doubled, so it's becomes 'it''s'. No wildcards are added, so for LIKE
        ' the user types % into the text.
        AL_Voraussetzung.Add("'" & TextBox1.Text().Replace("'", "''") & "'")

        Datatable = cDbCom.SelectWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, AL_Where, AL_Select, AL_Voraussetzung, Nothing, Nothing)
        ' The new result replaces whatever the grid showed before.
        CStatic.StandardFormDatagridView.DataGridView1.DataSource = Datatable
    End Sub
End Class
