''' <summary>
''' When the button is clicked, asks a new CCSvb_CadstarApp_L1 for the library paths for "9.1" and
''' shows them, one per row, in a single-column table bound to DataGridView1.
''' </summary>
Public Class FormGetLibrariePaths

    Private Sub cmdGetLibrariePaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibrariePaths.Click

        Dim dt As New DataTable
        Dim tmpString As String
        Dim l1 As New CCSvb_CadstarApp_L1
        Dim tmpListOfObjects As New ArrayList
        Dim dr As DataRow

        dt.Columns.Add("Value")

        tmpListOfObjects = l1.Get_Cadstar_LibrariePaths("9.1")

        For Each tmpString In tmpListOfObjects
            dr = dt.NewRow
            dr.Item(0) = tmpString.ToString
            dt.Rows.Add(dr)
        Next

        Me.DataGridView1.DataSource = dt
        ' The grid builds its column from the bound table, so Columns(0) exists only after
        ' DataSource has been set.
        Me.DataGridView1.Columns(0).Width = 400
    End Sub

    Private Sub FormGetLibrariePaths_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
