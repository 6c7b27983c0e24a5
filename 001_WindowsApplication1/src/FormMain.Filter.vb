' Builds the filter grid's columns and routes a search to the routine for the current display
' format. LoadFilterDgv rebuilds five columns whose DataPropertyName values are Property,
' Comparator, Value, Bool and Order, so a row source with those field names binds to them. The
' Property choices come from g_dtProperties, so that table must be filled before the grid is
' loaded. Searching looks at _ShowFormat and passes its three flags unchanged to the CadstarParts
' or Partstock search, returning that routine's string.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load the Filter-Datagridview
    ''' </summary>
    Public Sub LoadFilterDgv()

        ' Clearing first lets this be called again without piling up duplicate columns.
        ' Mono's grid fails to leave a current cell whose columns are being removed, so none is current.
        Me.dgvFilter.CurrentCell = Nothing
        Me.dgvFilter.Columns.Clear()

        Dim bSource As New System.Windows.Forms.BindingSource
        Try
            Dim colProperty As New System.Windows.Forms.DataGridViewComboBoxColumn
            With colProperty
                ' A DataView over g_dtProperties sorts the dropdown by Property name without
                ' reordering the shared table itself.
                Dim dView As New System.Data.DataView
                dView.Table = g_dtProperties
                dView.Sort = "Property ASC"
                .DataSource = dView
                .DataPropertyName = "Property"
                ' The cell stores the chosen row's Table value but shows its Property text, so the
                ' bound Property field receives the Table value.
                .ValueMember = "Table"
                .DisplayMember = "Property"
                .HeaderText = "Property"
                .Width = 200
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                .Name = "Property"
                ' This text appears while a cell has no value, for example in a newly added row.
                .DefaultCellStyle.NullValue = "<Choose a filter-property>"
            End With
            Me.dgvFilter.Columns.Add(colProperty)

            Dim colComparator As New DataGridViewComboBoxColumn
            With colComparator
                .DataPropertyName = "Comparator"
                .DisplayMember = "Comparator"
                .HeaderText = "Comp."
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The bold font is derived from the grid's current font, so it keeps the same
                ' family and size.
                .DefaultCellStyle.Font = New Font(Me.dgvFilter.Font, FontStyle.Bold)
                .DefaultCellStyle.BackColor = Color.LightYellow
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                .Name = "Comparator"
                ' The comparators are a fixed list of plain strings, so a bound Comparator value
                ' outside this list cannot be displayed by the cell.
                .Items.Add("LIKE")
                .Items.Add("=")
                .Items.Add("<>")
                .Items.Add(">")
                .Items.Add("<")
            End With
            Me.dgvFilter.Columns.Add(colComparator)

            Dim colValue As New DataGridViewTextBoxColumn
            With colValue
                .DataPropertyName = "Value"
                .HeaderText = "Value"
                .Width = 130
                .Name = "Value"
            End With
            Me.dgvFilter.Columns.Add(colValue)

            Dim colBool As New DataGridViewComboBoxColumn
            With colBool
                .DataPropertyName = "Bool"
                .DisplayMember = "Bool"
                .HeaderText = "Bool"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Font = New Font(Me.dgvFilter.Font, FontStyle.Bold)
                .DefaultCellStyle.BackColor = Color.LightYellow
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                ' The only choices offered are AND and OR.
                .Items.Add("AND")
                .Items.Add("OR")
                .Name = "Bool"
            End With
            Me.dgvFilter.Columns.Add(colBool)

            Dim colOrder As New DataGridViewComboBoxColumn
            With colOrder
                .DataPropertyName = "Order"
                .DisplayMember = "Order"
                .HeaderText = "Order"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Font = New Font(Me.dgvFilter.Font, FontStyle.Bold)
                .DefaultCellStyle.BackColor = Color.LightYellow
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                .Items.Add("ASC")
                .Items.Add("DESC")
                ' NONE is offered alongside the two sort directions.
                .Items.Add("NONE")
                .Name = "Order"
            End With
            Me.dgvFilter.Columns.Add(colOrder)

        Catch ex As Exception
            ' Columns added before the failure stay in the grid, and the message box reports the
            ' error.
            MessageBox.Show(ex.Message.ToString, "Fehler beim Laden der DataTable!")
        End Try


    End Sub

    Public Function Searching(ByVal ShowMsgBox As Boolean, Optional ByVal OnlyReturnSQL_String As Boolean = False, Optional ByVal WithoutID As Boolean = False) As String

        Select Case Me._ShowFormat
            Case FormColumnMapping.MyShowFormat.CadstarParts
                ' The ShowMsgBox, OnlyReturnSQL_String and WithoutID flags pass through unchanged.
                Return Searching_CadStarParts(ShowMsgBox, OnlyReturnSQL_String, WithoutID)
            Case FormColumnMapping.MyShowFormat.Partstock
                Return Searching_PartsStock(ShowMsgBox, OnlyReturnSQL_String, WithoutID)
        End Select
        ' A format matching neither case returns Nothing, so callers must handle a null result.
        Return Nothing
    End Function

End Class
