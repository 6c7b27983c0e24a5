''' <summary>
''' A dialog for pairing source columns with destination columns in a two-column grid of drop-down
''' cells. The caller sets MySource and MyDestination as flat lists of table/property pairs, and
''' optionally MyColMapping as a flat list of source/destination pairs. On load the two lists become
''' lookup tables that feed the drop-downs, and then the existing mapping is copied into grid rows.
''' OK reads the grid back into MyColMapping as alternating source and destination values before
''' closing. Cancel closes without changing it, so the caller reads MyColMapping after the form
''' closes.
''' </summary>
Public Class FormColumnMapping
    ''' <summary>
    ''' Lookup table built from _MySource; LoadDgvRows checks saved values against its first column,
    ''' so it must be filled before rows are loaded.
    ''' </summary>
    Dim m_dtSource As New DataTable
    Dim m_dtDestination As New DataTable
    ''' <summary>
    ''' Flat list read two items at a time as table name then property name.
    ''' </summary>
    Dim _MySource As New ArrayList
    Dim _MyDestination As New ArrayList
    ''' <summary>
    ''' Flat list of alternating source and destination values, the same shape GetColMapping
    ''' produces.
    ''' </summary>
    Dim _MyColMapping As New ArrayList
    Dim _Providernr As Integer
    Dim _Providersystemname As String = ""
    Dim _Constr As String = ""
    Dim _ShowFormat As MyShowFormat

    Public Enum MyShowFormat As Integer
        Partstock = 0
        CadstarParts = 1
        Partslist = 2
    End Enum

    Public Property ShowFormat As MyShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal Value As MyShowFormat)
            _ShowFormat = Value
        End Set
    End Property

    Public Property Providernr As Integer
        Get
            Return _Providernr
        End Get
        Set(ByVal value As Integer)
            _Providernr = value
        End Set
    End Property
    Public Property ProviderSystemname As String
        Get
            Return _Providersystemname
        End Get
        Set(ByVal value As String)
            _Providersystemname = value
        End Set
    End Property
    Public Property Constr As String
        Get
            Return _Constr
        End Get
        Set(ByVal value As String)
            _Constr = value
        End Set
    End Property

    Public Property MySource As ArrayList
        Get
            Return _MySource
        End Get
        Set(ByVal value As ArrayList)
            _MySource = value
        End Set
    End Property
    Public Property MyDestination As ArrayList
        Get
            Return _MyDestination
        End Get
        Set(ByVal value As ArrayList)
            _MyDestination = value
        End Set
    End Property
    Public Property MyColMapping As ArrayList
        Get
            Return _MyColMapping
        End Get
        Set(ByVal value As ArrayList)
            _MyColMapping = value
        End Set
    End Property
    Private Sub FormColumnMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: LoadDgvColMap fills m_dtSource and m_dtDestination, which LoadDgvRows
        ' searches when it decides which saved values to show.
        Dim ReturnValue As Boolean = LoadDgvColMap()
        ReturnValue = LoadDgvRows(_MyColMapping)
        Me.ContextMenuStrip = cmsRightButFilter

    End Sub


    Public Function LoadDgvColMap() As Boolean
        Dim ReturnValue As Boolean = False
        Dim SourceCol As New DataGridViewComboBoxColumn
        'create Datatable from MySource Property (if Name of Property given then user-Entry else database-Name)
        m_dtSource = CreatePropertyTable(_MySource)
        m_dtDestination = CreatePropertyTable(_MyDestination)
        'FromCol
        SourceCol.DataSource = New DataView(m_dtSource) With {.Sort = "Property ASC"}
        SourceCol.DataPropertyName = "Property"
        SourceCol.ValueMember = "Table"
        SourceCol.DisplayMember = "Property"
        SourceCol.HeaderText = "Source"
        ' Splits the grid width minus a 50-pixel margin evenly, e.g. 450 gives 200 per column; the
        ' Resize handler repeats this.
        SourceCol.Width = (dgvColMap.Width - 50) / 2
        SourceCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
        SourceCol.Name = "Source"
        ' Text shown in a cell that has no value yet.
        SourceCol.DefaultCellStyle.NullValue = "<Choose a Source-Column>"


        dgvColMap.Columns.Add(SourceCol)

        'ToCol
        Dim DestinationCol As New DataGridViewComboBoxColumn
        DestinationCol.DataSource = New DataView(m_dtDestination) With {.Sort = "Property ASC"}
        DestinationCol.DataPropertyName = "Property"
        DestinationCol.ValueMember = "Table"
        DestinationCol.DisplayMember = "Property"
        DestinationCol.HeaderText = "Destination"
        DestinationCol.Width = (dgvColMap.Width - 50) / 2
        DestinationCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
        DestinationCol.Name = "Destination"
        DestinationCol.DefaultCellStyle.NullValue = "<Choose a Destination-Column>"

        dgvColMap.Columns.Add(DestinationCol)
        ReturnValue = True
        Return ReturnValue
    End Function

    Public Function FillColListing(ByVal TableName As String) As Datatable
        Dim MyDBcomm As New CDbCom_L1
        Dim dt As New Datatable
        Dim MyArrList As New ArrayList
        Dim MyTableName As New ArrayList
        ' An empty name returns a table with no columns and no rows.
        If TableName <> "" Then
            dt.Clear()
            dt.Columns.Clear()
            dt.Columns.Add("ColumnName")
            MyTableName.Add(TableName)

            ' Runs outside the Try, so an exception from this lookup reaches the caller instead of
            ' the message box.
            MyArrList = MyDBcomm.GetAllColumnAliasFromTable(_Providernr, _Providersystemname, _Constr, MyTableName, False, True)
            Try
                Dim AnzRows As Integer = MyArrList.Count
                For i = 0 To AnzRows - 1 Step 1
                    ' Aliases with this prefix are skipped and all other aliases become rows.
                    If MyArrList.Item(i).ToString.StartsWith("SYSTEM_MRPLINK_") Then
                    Else
                        Dim dr As DataRow = dt.NewRow
                        dr(0) = MyArrList.Item(i).ToString
                        dt.Rows.Add(dr)
                    End If

                Next
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End If
        Return dt
    End Function

    Public Function ItemExist(ByRef dt As DataTable, ByVal SearchValue As String) As Boolean
        Dim ReturnValue As Boolean = False
        Dim nr As Integer = dt.Rows.Count
        For i = 0 To nr - 1
            ' Compares against the first column with both sides trimmed and case kept, so " A.B "
            ' matches "A.B" but "a.b" does not.
            If dt.Rows(i).Item(0).ToString.Trim = SearchValue.Trim Then
                ReturnValue = True
                Exit For
            End If
        Next

        Return ReturnValue
    End Function

    Public Function LoadDgvRows(ByVal arlSourceDestinationCols As ArrayList) As Boolean
        Dim ReturnValue As Boolean = False
        Dim AddNewRow As Boolean = False
        Dim AnzRows As Integer
        Dim SearchValue As String = ""
        Try
            'Zu ladende Rows
            'arlSourceDestinationCols
            If (Not arlSourceDestinationCols Is Nothing) Then
                If arlSourceDestinationCols.Count > 0 Then
                    AnzRows = arlSourceDestinationCols.Count
                    ' Reads the list in pairs: item i is the source and item i+1 the destination.
                    ' If the count is odd, the last read fails and the Catch returns False.
                    For i = 0 To AnzRows - 1 Step 2
                        AddNewRow = False 'flag, ob neue Row eingefügt werden soll oder nicht

                        SearchValue = arlSourceDestinationCols.Item(i).ToString
                        'source
                        If ItemExist(m_dtSource, SearchValue) Then
                            dgvColMap.Rows.Add()
                            AddNewRow = True
                            ' Count - 2 addresses the row just added, one above the last row,
                            ' which the code treats as the grid's trailing entry row.
                            dgvColMap.Rows(dgvColMap.Rows.Count - 2).Cells(0).Value = SearchValue
                        End If
                        'destination
                        SearchValue = arlSourceDestinationCols.Item(i + 1).ToString
                        If ItemExist(m_dtDestination, SearchValue) Then
                            ' A row is added here only if the source was missing, so a pair with
                            ' only a known destination still gets its own row with an empty source
                            ' cell.
                            If AddNewRow = False Then
                                dgvColMap.Rows.Add()
                                AddNewRow = True
                            End If
                            dgvColMap.Rows(dgvColMap.Rows.Count - 2).Cells(1).Value = SearchValue
                        End If
                    Next

                End If
            End If
            ReturnValue = True

        Catch ex As Exception
            ReturnValue = False
        End Try
        Return ReturnValue
    End Function

    Public Function GetColMapping() As ArrayList
        Dim ReturnValue As New ArrayList

        Dim Source As String
        Dim Destination As String
        Try
            Dim AnzRows As Integer = dgvColMap.Rows.Count
            For i = 0 To AnzRows - 1
                Try
                    ' A cell with no value makes ToString throw, and the inner Catch skips that
                    ' row, so only rows with both cells chosen are returned.
                    Source = dgvColMap.Rows(i).Cells(0).Value.ToString
                    Destination = dgvColMap.Rows(i).Cells(1).Value.ToString
                    ' Both values are added together, which keeps the result in source/destination
                    ' pairs for LoadDgvRows to read back.
                    If Source <> "" And Destination <> "" Then
                        ReturnValue.Add(Source)
                        ReturnValue.Add(Destination)
                    End If
                Catch ex As Exception

                End Try

            Next

        Catch ex As Exception

        End Try
        Return ReturnValue
    End Function

    Private Function CreatePropertyTable(ByVal Properties As ArrayList) As Datatable
        Dim ReturnValue As New DataTable("Attributes")
        Dim MyComInterface As New CCadstarCom
        Dim Columns As New ArrayList
        Try


            ReturnValue.Columns.Add("Table", Type.GetType("System.String"))
            ReturnValue.Columns.Add("Property", Type.GetType("System.String"))
            Columns = Properties
            'Columns beinhaltet [PartslistDetails].[A_LEVEL]
            Dim AnzRows As Integer = Columns.Count
            ' Steps by two because the list holds table and property names in turn, e.g. {"Parts",
            ' "X"} gives one row.
            For i = 0 To AnzRows - 1 Step 2

                Dim aRow As DataRow = ReturnValue.NewRow
                'Bsp.: Partsliste.A_LEVEL
                Dim strTable As String = Columns.Item(i).ToString
                Dim strProperty As String = Columns.Item(i + 1).ToString
                ' With table "Parts" and property "X", the Table column holds "Parts.X".
                aRow.Item(0) = strTable & "." & strProperty
                ' Properties from the "Parts" table get a fixed text in front of the display name,
                ' which sets them apart from properties of other tables with the same name.
                If strTable = "Parts" Then
                    strProperty = "CADSTAR " & strProperty
                End If
                aRow.Item(1) = strProperty
                ReturnValue.Rows.Add(aRow)


            Next
        Catch ex As Exception
            If ReturnValue.Columns Is Nothing Then
                ReturnValue.Columns.Add("Table", Type.GetType("System.String"))
                ReturnValue.Columns.Add("Property", Type.GetType("System.String"))
            End If
            ' If the column setup failed, the two columns are added so that the DataView sort on
            ' "Property" and the combo bindings still find their columns.
            If ReturnValue.Columns.Count = 0 Then
                ReturnValue.Columns.Add("Table", Type.GetType("System.String"))
                ReturnValue.Columns.Add("Property", Type.GetType("System.String"))
            End If
        End Try
        Return ReturnValue

    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim arlColMapping As New ArrayList
        arlColMapping = GetColMapping()
        ' Stored in the property field so the caller can read it after Close.
        _MyColMapping = arlColMapping
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Leaves MyColMapping as it was.
        Me.Close()
    End Sub

    Private Sub FormColumnMapping_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Wrapped in Try because the columns may not exist yet when a resize happens before
            ' LoadDgvColMap has run.
            dgvColMap.Columns(0).Width = (dgvColMap.Width - 50) / 2
            dgvColMap.Columns(1).Width = (dgvColMap.Width - 50) / 2
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DeleteFilterRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFilterRowToolStripMenuItem.Click
        Try
            'nicht den Header löschen
            dgvColMap.Rows.RemoveAt(dgvColMap.CurrentRow.Index)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ClearFilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearFilterToolStripMenuItem.Click
        ' Removes all mapping rows; the combo columns and their choices stay.
        dgvColMap.Rows.Clear()
    End Sub


    Private Sub dgvColMap_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColMap.CellContentClick

    End Sub

    Private Sub dgvColMap_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvColMap.CellMouseDown
        'rowselect for rightmousebutton-Contextmenüpunkt
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            dgvColMap.CurrentCell = dgvColMap.Rows(e.RowIndex).Cells(e.ColumnIndex)
        End If
    End Sub

End Class
