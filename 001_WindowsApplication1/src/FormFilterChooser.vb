''' <summary>
''' Lets the user either pick a saved search filter to apply or name the current one to store,
''' depending on the mode set through ShowFormat. Saved filters are rows of the database table named
''' by CMyApp.g_FilterMemoryTable, with Name, Filter, Columns and Type fields. FilldgvFilter binds
''' the rows of the current type to the list grid, and the hidden Filter and Columns cells feed
''' LoadFilter and LoadSelectedColumns. Start runs again on every activation, so FilterType,
''' ShowFormat and the save strings should be set before the form is shown or activated. In Load
''' mode OK pushes the chosen filter into the parent FormMain and starts its search; in Save mode it
''' inserts or overwrites a row. A Favorites menu is built from a folder tree of files named after
''' filters.
''' </summary>
Public Class FormFilterChooser
    ''' <summary>
    ''' Rows returned by FilldgvFilter and the list grid's data source, so the grid's columns follow
    ''' the select order: Name, Filter, Columns.
    ''' </summary>
    Dim m_dt As New DataTable

    'Parents
    Private _MyParentForm As FormMain

    ''' <summary>
    ''' Start and cmdOk_Click branch on this, so it has to be set before the form is shown.
    ''' </summary>
    Private _ShowFormat As eFormat = eFormat.Load
    ''' <summary>
    ''' Filter CSV to store in Save mode; while it is empty Start hides the form again and
    ''' cmdOk_Click writes nothing.
    ''' </summary>
    Private _SaveStringFilter As String = ""
    Private _SaveStringColumns As String = ""
    ''' <summary>
    ''' Snapshot of _FilterType taken by Start; every select, update, insert and delete in this form
    ''' is limited to rows whose Type equals it.
    ''' </summary>
    Private m_strType As String = ""
    Private _FilterType As String

    Public Enum eFormat
        Save = 0
        Load = 1
    End Enum

    Public Enum eType
        LibrarySearcher = 0
    End Enum

    Public Property MyParentForm() As FormMain
        Get
            Return _MyParentForm
        End Get
        Set(ByVal value As FormMain)
            _MyParentForm = value
        End Set
    End Property

    Public Property ShowFormat() As FormFilterChooser.eFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As FormFilterChooser.eFormat)
            _ShowFormat = value
        End Set
    End Property

    ''' <summary>
    ''' A new value takes effect only at the next Start, which copies it into m_strType.
    ''' </summary>
    Public Property FilterType() As String
        Get
            Return _FilterType
        End Get
        Set(ByVal value As String)
            _FilterType = value
        End Set
    End Property

    Public Property SaveStringFilter() As String
        Get
            Return _SaveStringFilter
        End Get
        Set(ByVal value As String)
            _SaveStringFilter = value
        End Set
    End Property

    Public Property SaveStringColumns() As String
        Get
            Return _SaveStringColumns
        End Get
        Set(ByVal value As String)
            _SaveStringColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Start also runs here, so the list is re-queried and the previous selection restored every
    ''' time the form is activated.
    ''' </summary>
    Private Sub FormFilterChooser_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Start()
    End Sub

    Private Sub FormFilterChooser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The minimum equals the Save-mode size, the smaller of the two layouts.
        Me.MinimumSize = New System.Drawing.Size(282, 331)
        Start()
    End Sub

    ''' <summary>
    ''' Lays out the form for the current mode and refreshes the list; it is built to run many
    ''' times, adding the preview columns only once and keeping the selected row across the
    ''' re-query.
    ''' </summary>
    Public Sub Start()
        ' -1 marks no previous selection; the Load branch turns any unusable index into 0.
        Dim IntSaveSelectedRowIndex As Integer = -1

        ' SelectedCells can be empty even when rows exist, so the lookup is guarded and falls back
        ' to -1.
        Try
            If dgvFilterList.Rows.Count > 0 Then
                IntSaveSelectedRowIndex = dgvFilterList.SelectedCells(0).RowIndex

            End If
        Catch ex As Exception
            IntSaveSelectedRowIndex = -1
        End Try

        Try
            Me.TopMost = True

            ' An empty list stands for the first call, before FilldgvFilter has bound any data, so
            ' the five preview columns are created only then.
            If dgvFilterList.Rows.Count <= 0 Then
                dgvPreview.Columns.Add("Property", "Property")
                ' Widths split the grid in sevenths as 2:1:2:1:1; with a 305-pixel grid, 305 / 7 *
                ' 2 = 87.14 becomes 87 and each single share of 43.57 becomes 44 when stored in
                ' the Integer width.
                dgvPreview.Columns(0).Width = dgvPreview.Width / 7 * 2
                dgvPreview.Columns.Add("Comp.", "Comp.")
                dgvPreview.Columns(1).Width = dgvPreview.Width / 7 * 1
                dgvPreview.Columns.Add("Value", "Value")
                dgvPreview.Columns(2).Width = dgvPreview.Width / 7 * 2
                dgvPreview.Columns.Add("Bool", "Bool")
                dgvPreview.Columns(3).Width = dgvPreview.Width / 7 * 1
                dgvPreview.Columns.Add("Order", "Order")
                dgvPreview.Columns(4).Width = dgvPreview.Width / 7 * 1

            End If

            ' Copied before FilldgvFilter so the query below already uses the current type.
            m_strType = _FilterType

            Select Case _ShowFormat
                Case eFormat.Load
                    ' Load layout: wide form with list and preview side by side, name entry
                    ' hidden.
                    Me.Size = New System.Drawing.Size(508, 331)
                    dgvFilterList.Size = New System.Drawing.Size(165, 214)
                    dgvPreview.Size = New System.Drawing.Size(305, 214)
                    txtNewName.Visible = False
                    lblNewName.Visible = False

                    dgvPreview.Visible = True
                    Me.Text = "Open query"

                    FilldgvFilter()
                    If dgvFilterList.Rows.Count > 0 Then
                        ' Falls back to the first row when nothing was selected, when the list
                        ' shrank below the saved index (index 4 after a delete leaves 3 rows), or
                        ' when the index points at the grid's blank new-row line.
                        If IntSaveSelectedRowIndex < 0 OrElse IntSaveSelectedRowIndex >= dgvFilterList.Rows.Count OrElse dgvFilterList.Rows(IntSaveSelectedRowIndex).IsNewRow Then IntSaveSelectedRowIndex = 0
                        dgvFilterList.Rows(IntSaveSelectedRowIndex).Cells(0).Selected = True
                        If Not dgvFilterList.Rows(IntSaveSelectedRowIndex).IsNewRow Then
                            ' Cell 1 is the hidden Filter CSV; the preview passes False, so every
                            ' saved condition is shown even if the parent no longer knows its
                            ' property.
                            Dim FilterCsv As String = dgvFilterList.Rows(IntSaveSelectedRowIndex).Cells(1).Value.ToString
                            LoadFilter(FilterCsv, dgvPreview, False)
                        End If
                    End If

                    AddToFavoritesToolStripMenuItem1.Visible = True
                    OrganizeFavoritesToolStripMenuItem.Visible = True
                    ToolStripMenuItem1.Visible = True
                    ' The favorites menu is rebuilt on each Load-mode start, so folder changes
                    ' made meanwhile show up.
                    FillFavorites()

                Case eFormat.Save
                    ' Save layout: narrow form, list on top, name entry visible, favorites menus
                    ' hidden.
                    Me.Size = New System.Drawing.Size(282, 331)
                    dgvFilterList.Size = New System.Drawing.Size(250, 188)
                    dgvPreview.Visible = False

                    txtNewName.Visible = True
                    lblNewName.Visible = True

                    Me.Text = "Save query"

                    AddToFavoritesToolStripMenuItem1.Visible = False
                    OrganizeFavoritesToolStripMenuItem.Visible = False
                    ToolStripMenuItem1.Visible = False

                    FilldgvFilter()

                    ' With nothing to store, the form is shown and immediately hidden again.
                    If _SaveStringFilter = "" Then
                        Me.Show()
                        MyHide()
                    End If

            End Select

            ' Runs for both modes; the only visible column, Name, fills the list width.
            dgvFilterList.Columns(0).Width = dgvFilterList.Width
            dgvFilterList.ContextMenuStrip = cmsRightButFilterList

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Queries the stored filters of type m_strType ordered by name and binds them to the list. The
    ''' ArrayLists are flat sequences: table and column pairs for the selected fields, a table,
    ''' column, operator, value group for the condition, and table, column, direction for the sort.
    ''' </summary>
    Public Sub FilldgvFilter()

        Dim sd As New CDbCom_L1
        Dim dtLoadFilter As New DataTable

        '#### WHERE
        Dim arlTableNames As New ArrayList
        Dim arlTableColumns As New ArrayList
        Dim arlTableRows As New ArrayList
        Dim arlSort As New ArrayList

        arlTableNames.Add(CMyApp.g_FilterMemoryTable)
        arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
        arlTableColumns.Add("Name")
        arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
        arlTableColumns.Add("Filter")
        arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
        arlTableColumns.Add("Columns")
        arlTableRows.Add(CMyApp.g_FilterMemoryTable)
        arlTableRows.Add("Type")
        arlTableRows.Add("=")
        ' The type is embedded as a quoted SQL literal; doubling single quotes turns A'B into
        ' 'A''B' so the quote cannot end the literal early.
        arlTableRows.Add("'" & Replace(m_strType, "'", "''") & "'")
        arlSort.Add(CMyApp.g_FilterMemoryTable)
        arlSort.Add("Name")
        arlSort.Add("ASC")

        m_dt = sd.SelectWhere(CDbCom.g_Providernummer, _
                              CDbCom.g_ProviderSystemName, _
                              CDbCom.g_ConnectionString, _
                              arlTableNames, arlTableColumns, arlTableRows, arlSort, Nothing)

        ' Binding a new source rebuilds the grid columns, so the Filter and Columns cells are
        ' hidden again after every refill.
        dgvFilterList.DataSource = m_dt
        dgvFilterList.Columns(1).Visible = False
        dgvFilterList.Columns(2).Visible = False

    End Sub

    ''' <summary>
    ''' Fills Dgv with the conditions of a filter CSV, split on semicolons with double quotes as
    ''' quote character and read in groups of five fields: property, comparison, value, boolean link
    ''' and order, matching the five grid columns. With CheckFilter True a group is kept only if its
    ''' property equals the first column of some row in the parent's g_dtProperties; with False
    ''' every group is written.
    ''' </summary>
    Public Sub LoadFilter(ByVal FilterCsv As String, ByRef Dgv As DataGridView, Optional ByVal CheckFilter As Boolean = True)
        Dim csClass As New CString
        Dim arlFilterCsv As New ArrayList
        Dim blnWrite As Boolean
        arlFilterCsv = csClass.CSVLineToArraylist(FilterCsv, ";"c, """"c, 0)

        blnWrite = False

        Dim IntNumberOfOptions As Integer
        Dim IntX, IntY As Integer
        Dim IntCount As Integer = arlFilterCsv.Count
        ' Ten fields, for example, give CInt(10 / 5) = 2 rows, taken from items 0 to 4 and 5 to 9.
        IntNumberOfOptions = CInt(IntCount / 5)

        Try
            ' Mono's grid fails to leave a current cell whose row is being removed, so none is current.
            Dgv.CurrentCell = Nothing
            Dgv.Rows.Clear()

            ' Needs MyParentForm to be set; otherwise this throws and the catch below shows the
            ' exception text.
            Dim MaxCountOfProperties As Integer = _MyParentForm.g_dtProperties.Rows.Count

            For IntX = 0 To IntNumberOfOptions - 1

                If CheckFilter Then
                    blnWrite = False
                    For IntY = 0 To MaxCountOfProperties - 1
                        ' Linear search per group, ended by the first match, so cost grows with
                        ' groups times properties.
                        If _MyParentForm.g_dtProperties.Rows(IntY).Item(0).ToString = arlFilterCsv.Item(5 * IntX + 0).ToString Then
                            blnWrite = True

                            Exit For
                        End If
                    Next
                Else
                    blnWrite = True
                End If

                If blnWrite Then
                    Dgv.Rows.Add()
                    Dim strProperty As String = arlFilterCsv.Item(5 * IntX + 0).ToString
                    ' Only the preview gets the display rename below; the parent's filter grid
                    ' receives the stored property names unchanged.
                    If Dgv Is dgvPreview Then
                        If strProperty.StartsWith("Parts.") Then
                            ' The text after the first dot is kept and a fixed label put in front,
                            ' so "Parts.Value" shows as that label, a space and "Value".
                            strProperty = strProperty.Substring(strProperty.IndexOf(".") + 1)

                            strProperty = "CADSTAR " & strProperty
                        End If
                    End If

                    ' Rows.Add inserts before the grid's trailing new-row line, so the added row
                    ' sits at Count - 2; an empty grid has Count 1, after Add it has 2 and the new
                    ' row is index 0.
                    Dgv.Rows(Dgv.Rows.Count - 2).Cells.Item(0).Value = strProperty
                    Dgv.Rows.Item(Dgv.Rows.Count - 2).Cells.Item(1).Value = arlFilterCsv.Item(5 * IntX + 1).ToString
                    Dgv.Rows.Item(Dgv.Rows.Count - 2).Cells.Item(2).Value = arlFilterCsv.Item(5 * IntX + 2).ToString
                    Dgv.Rows.Item(Dgv.Rows.Count - 2).Cells.Item(3).Value = arlFilterCsv.Item(5 * IntX + 3).ToString
                    Dgv.Rows.Item(Dgv.Rows.Count - 2).Cells.Item(4).Value = arlFilterCsv.Item(5 * IntX + 4).ToString

                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the contents of arlReturn with the column names listed in FilterCsv, in their saved
    ''' order. With CheckFilter True a name is kept only if the parent's AllColumns holds an entry
    ''' with exactly the same text; names that no longer exist are dropped without notice.
    ''' </summary>
    Public Sub LoadSelectedColumns(ByVal FilterCsv As String, ByRef arlReturn As ArrayList, Optional ByVal CheckFilter As Boolean = True)
        'Selected Columns
        Dim csClass As New CString

        Dim arlCols As New ArrayList
        arlCols = csClass.CSVLineToArraylist(FilterCsv, ";"c, """"c, 0)

        Dim blnWrite As Boolean
        blnWrite = False

        Dim cs As New CCadstarCom

        ' Cleared before the try, so if an error occurs the caller's list is left empty or only
        ' partly filled.
        arlReturn.Clear()

        Dim intNumberOfActivatedColumns As Integer
        Dim IntCount As Integer = arlCols.Count
        intNumberOfActivatedColumns = IntCount

        Dim IntX, IntY As Integer

        Try

            Dim AllColumns As New ArrayList
            AllColumns = _MyParentForm.AllColumns

            Dim intNumberOfAllColumns As Integer = AllColumns.Count

            For IntY = 0 To intNumberOfActivatedColumns - 1
                If CheckFilter Then

                    blnWrite = False

                    For IntX = 0 To intNumberOfAllColumns - 1
                        If AllColumns(IntX).ToString = arlCols(IntY).ToString Then
                            blnWrite = True
                            Exit For
                        End If
                    Next
                Else
                    blnWrite = True
                End If

                If blnWrite Then
                    Dim str As String = arlCols(IntY).ToString
                    arlReturn.Add(str)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub dgvFilterList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilterList.CellClick

    End Sub

    Private Sub dgvFilterList_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilterList.CellContentClick

    End Sub

    ''' <summary>
    ''' Applies or stores the current choice depending on _ShowFormat; unless a branch exits early,
    ''' both modes end in the shared tail that clears the name and reselects the first row.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        Dim upd As New CDbCom_L1
        Dim str As String = ""

        Select Case _ShowFormat
            Case eFormat.Load
                ' The form is hidden before applying, so it stays hidden even when applying fails
                ' and the error is shown.
                Me.Hide()
                Try

                    Dim str1 As String = dgvFilterList.Rows(dgvFilterList.SelectedCells(0).RowIndex).Cells(2).Value.ToString

                    ' Order matters: the columns are set and the property table rebuilt before
                    ' LoadFilter, whose check (True) then compares against the rebuilt
                    ' g_dtProperties.
                    LoadSelectedColumns(str1, _MyParentForm.g_arlSelectedCols, True)

                    _MyParentForm.g_dtProperties = _MyParentForm.CreatePropertyTable(CMyApp.g_blnFilterFullList)
                    _MyParentForm.LoadFilterDgv()

                    str1 = dgvFilterList.Rows(dgvFilterList.SelectedCells(0).RowIndex).Cells(1).Value.ToString

                    LoadFilter(str1, _MyParentForm.dgvFilter, True)

                    ' Starts the parent's search with the filter just loaded into its grid.
                    _MyParentForm.Searching(True, False, False)
                Catch ex As Exception
                    MessageBox.Show("Can't apply the selected filter." & vbNewLine & ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case eFormat.Save
                Try
                    Dim blnExist As Boolean = False

                    'WHERE
                    Dim arlTableNames As New ArrayList
                    Dim arlTableColumns As New ArrayList
                    Dim arlTableRows As New ArrayList

                    str = txtNewName.Text.Trim

                    ' Stores only with a non-empty name other than CON, a reserved device name on
                    ' Windows that matters because favorite names become file names, and only when
                    ' there is a filter to store.
                    If (str.Trim <> "") And (str.ToUpper.Trim <> "CON") And (_SaveStringFilter <> "") Then
                        '#### WHERE    
                        For i As Integer = 0 To dgvFilterList.Rows.Count - 2
                            If str.ToUpper = dgvFilterList.Rows(i).Cells(0).Value.ToString.ToUpper Then
                                blnExist = True
                            End If
                        Next

                        If blnExist Then
                            Dim res As DialogResult
                            ' Two confirmations, both defaulting to No; declining either exits
                            ' without hiding the form or clearing the name.
                            res = MessageBox.Show("Filter '" & str & "' already exists. Do want to replace it?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            If res = Windows.Forms.DialogResult.Yes Then
                                res = MessageBox.Show("Are you sure?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                                If res = Windows.Forms.DialogResult.Yes Then
                                    ' Update groups are table, column, new value; the condition
                                    ' below is table, column, operator, value groups joined by
                                    ' AND, so only the row with this name and type changes.
                                    arlTableNames.Add(CMyApp.g_FilterMemoryTable)

                                    arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                                    arlTableColumns.Add("Filter")
                                    arlTableColumns.Add("'" & Replace(_SaveStringFilter, "'", "''") & "'")
                                    arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                                    arlTableColumns.Add("Columns")
                                    arlTableColumns.Add("'" & Replace(_SaveStringColumns, "'", "''") & "'")

                                    arlTableRows.Add(CMyApp.g_FilterMemoryTable)
                                    arlTableRows.Add("Name")
                                    arlTableRows.Add("=")
                                    arlTableRows.Add("'" & Replace(str, "'", "''") & "'")
                                    'WHERE
                                    arlTableRows.Add("AND")
                                    arlTableRows.Add(CMyApp.g_FilterMemoryTable)
                                    arlTableRows.Add("Type")
                                    arlTableRows.Add("=")
                                    arlTableRows.Add("'" & Replace(m_strType, "'", "''") & "'")

                                    upd.UpdateWhere(CDbCom.g_Providernummer, _
                                                    CDbCom.g_ProviderSystemName, _
                                                    CDbCom.g_ConnectionString, _
                                                    arlTableNames, arlTableColumns, arlTableRows)

                                Else
                                    Exit Sub
                                End If
                            Else
                                Exit Sub

                            End If
                        Else
                            ' New name: inserts one row with all four fields as table, column,
                            ' value groups.
                            arlTableNames.Add(CMyApp.g_FilterMemoryTable)

                            arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                            arlTableColumns.Add("Filter")
                            arlTableColumns.Add("'" & Replace(_SaveStringFilter, "'", "''") & "'")
                            arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                            arlTableColumns.Add("Columns")
                            arlTableColumns.Add("'" & Replace(_SaveStringColumns, "'", "''") & "'")
                            arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                            arlTableColumns.Add("Name")
                            arlTableColumns.Add("'" & Replace(str, "'", "''") & "'")
                            arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                            arlTableColumns.Add("Type")
                            arlTableColumns.Add("'" & Replace(m_strType, "'", "''") & "'")

                            upd.InsertInto(CDbCom.g_Providernummer, _
                                           CDbCom.g_ProviderSystemName, _
                                           CDbCom.g_ConnectionString, _
                                           arlTableNames, arlTableColumns)

                        End If

                    End If

                Catch ex As Exception
                    ' The sub exits on failure, so the form stays open with the typed name for
                    ' another try.
                    MessageBox.Show("Can't save filter '" & str & "'." & vbNewLine & ex.Message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
        End Select

        Try
            txtNewName.Text = ""
            ' Guarded because the list may have no rows to select.
            dgvFilterList.Rows(0).Cells(0).Selected = True
        Catch ex As Exception

        End Try

        ' Hides only for a valid name, even when SaveStringFilter was empty and nothing was
        ' stored; an empty or CON name explains the problem and keeps the form open.
        If _ShowFormat = eFormat.Save Then
            If (str.Trim <> "") And (str.ToUpper.Trim <> "CON") Then
                MyHide()
            Else
                Dim message As String = ""

                If str.Trim = "" Then
                    message = "Please choose a filtername!"
                ElseIf str.ToUpper.Trim = "CON" Then
                    message = "Access denied." & vbNewLine & "'" & str & "' is a reserved name."
                End If

                MessageBox.Show(message, CMyApp.g_MyApplicationName, MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Public Sub MyHide()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Resets the selection to the first row and hides the form, which is kept for reuse rather
    ''' than closed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            dgvFilterList.Rows(0).Cells(0).Selected = True
        Catch ex As Exception

        End Try

        'Reset Filter
        MyHide()
    End Sub

    ''' <summary>
    ''' Previews the filter of the selected row whenever the current cell moves; errors, such as the
    ''' new-row line having no value, are ignored.
    ''' </summary>
    Private Sub dgvFilterList_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilterList.CellEnter
        Try
            Dim str1 As String = dgvFilterList.Rows(dgvFilterList.SelectedCells(0).RowIndex).Cells(1).Value.ToString
            LoadFilter(str1, dgvPreview, False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the pressed cell right away; in Save mode it also copies that name into the name
    ''' box, so saving under it leads to the overwrite prompts. Header presses give index -1, throw
    ''' and are ignored.
    ''' </summary>
    Private Sub dgvFilterList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvFilterList.CellMouseDown
        Try
            dgvFilterList.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True

            Select Case _ShowFormat
                Case eFormat.Save
                    txtNewName.Text = CType(dgvFilterList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Trim, String)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected filter of the current type after one confirmation and re-queries the
    ''' list.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim del As New CDbCom_L1

        'WHERE
        Dim blnExist As Boolean = False
        Dim arlTableNames As New ArrayList
        Dim arlTableColumns As New ArrayList

        Try
            Dim count As Integer = dgvFilterList.Rows.Count

            ' More than one row means at least one stored filter besides the new-row line.
            If count > 1 Then
                Dim res As DialogResult
                res = MessageBox.Show("Are you sure?", CMyApp.g_MyApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If res = Windows.Forms.DialogResult.Yes Then

                    Dim strName As String = dgvFilterList.Rows(dgvFilterList.SelectedCells(0).RowIndex).Cells(0).Value.ToString

                    arlTableNames.Add(CMyApp.g_FilterMemoryTable)

                    ' Here arlTableColumns carries the WHERE clause as table, column, operator,
                    ' value groups joined by AND.
                    arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                    arlTableColumns.Add("Name")
                    arlTableColumns.Add("=")
                    arlTableColumns.Add("'" & Replace(strName, "'", "''") & "'")
                    arlTableColumns.Add("AND")
                    arlTableColumns.Add(CMyApp.g_FilterMemoryTable)
                    arlTableColumns.Add("Type")
                    arlTableColumns.Add("=")
                    arlTableColumns.Add("'" & Replace(m_strType, "'", "''") & "'")

                    del.DeleteWhere(CDbCom.g_Providernummer, _
                                    CDbCom.g_ProviderSystemName, _
                                    CDbCom.g_ConnectionString, _
                                    arlTableNames, arlTableColumns)

                    FilldgvFilter()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter (character code 13) in the name box acts as the OK button.
    ''' </summary>
    Private Sub txtNewName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewName.KeyPress
        Dim atc As Integer = Asc(e.KeyChar)
        Select Case atc
            Case 13
                cmdOk_Click(sender, e)
        End Select
    End Sub

    Private Sub txtNewName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewName.TextChanged

    End Sub

#Region "KeyPress"

#End Region

    ''' <summary>
    ''' In Load mode every key press is marked handled; Enter applies the filter straight to the
    ''' parent's filter grid and closes the form.
    ''' </summary>
    Private Sub dgvFilterList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvFilterList.KeyPress
        Try
            If _ShowFormat = eFormat.Load Then
                Dim atc As Integer


                e.Handled = True
                atc = Asc(e.KeyChar)
                If atc = 13 Then
                    Me.Hide()
                    Try
                        ' The row above the selection is read, since the grid's own Enter handling
                        ' moves the selection one row down before KeyPress arrives. Unlike
                        ' cmdOk_Click, this path neither reloads the selected columns nor rebuilds
                        ' the property table.
                        Dim str As String = dgvFilterList.Rows(dgvFilterList.SelectedCells(0).RowIndex - 1).Cells(1).Value.ToString
                        LoadFilter(str, _MyParentForm.dgvFilter, True)


                        _MyParentForm.Searching(True, False, False)
                    Catch ex As Exception

                    End Try
                    ' Close rather than Hide, unlike the other paths that leave this form.
                    Me.Close()

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds MenuStrip1: one Favorites item holding the Add and Organize entries, a separator,
    ''' then the subfolders (recursively, via AddFiles) and files of the favorites folder. Each
    ''' item's Tag is the text MenuSelect switches on, so folder and file names share one dispatch
    ''' with the two fixed commands.
    ''' </summary>
    Public Sub FillFavorites()
        'Mit TAG angeben, was für eine Methode aufgerufen wird
        'Menü anzeigen
        Dim dao As New CDbCom_L1
        Dim dtFirma As New DataTable

        ' Clearing first keeps repeated calls from stacking duplicate menus.
        MenuStrip1.Items.Clear()

        '====================================================
        Dim tsmiMitarbeiter As New ToolStripMenuItem

        tsmiMitarbeiter.Text = "Favorites"
        tsmiMitarbeiter.Tag = "Favorites"
        tsmiMitarbeiter.ToolTipText = ""
        AddHandler tsmiMitarbeiter.Click, AddressOf Eintraege_Click
        MenuStrip1.Items.Add(tsmiMitarbeiter)

        '====================================================
        Dim tsmiMitarbeiterHinzu As New ToolStripMenuItem

        tsmiMitarbeiterHinzu.Text = "Add to Favorites"
        tsmiMitarbeiterHinzu.Tag = "Add to Favorites"
        tsmiMitarbeiterHinzu.ToolTipText = "Add to Favorites"
        AddHandler tsmiMitarbeiterHinzu.Click, AddressOf Eintraege_Click
        tsmiMitarbeiter.DropDownItems.Add(tsmiMitarbeiterHinzu)

        '====================================================
        Dim tsmiOrganizeFavorites As New ToolStripMenuItem

        tsmiOrganizeFavorites.Text = "Organize Favorites..."
        tsmiOrganizeFavorites.Tag = "Organize Favorites"
        tsmiOrganizeFavorites.ToolTipText = "Organize Favorites"
        AddHandler tsmiOrganizeFavorites.Click, AddressOf Eintraege_Click
        tsmiMitarbeiter.DropDownItems.Add(tsmiOrganizeFavorites)

        '====================================================
        'Eintrag: Trennstrich
        Dim tss As New ToolStripSeparator
        tsmiMitarbeiter.DropDownItems.Add(tss)

        '====================================================

        Try
            Dim strFolder As String = CMyApp.g_DralatixFolderInPersonal

            If strFolder.EndsWith("\") Then
            Else
                strFolder = strFolder & "\"
            End If

            Dim MyApp As New CMyApp
            ' Paths below are built by appending names to the folder returned here, so it has to
            ' end in a backslash.
            strFolder = MyApp.SetFolderInPersonal("CADSystemeNordanix\MRPLINK\LibSearcher\Filter\Favorites\", False)

            ' If the folder is missing or unreadable, the catch leaves the fixed entries plus
            ' whatever was added before the error.
            Dim MainFolderInfo As New IO.DirectoryInfo(strFolder)

            Dim di As IO.DirectoryInfo
            ' At each level subfolders are listed before loose files.
            For Each di In MainFolderInfo.GetDirectories 'Ordner auslesen

                Dim Tsmi As New ToolStripMenuItem
                Tsmi.Text = di.Name
                Tsmi.Tag = di.Name
                Tsmi.ToolTipText = di.Name
                AddHandler Tsmi.Click, AddressOf Eintraege_Click

                tsmiMitarbeiter.DropDownItems.Add(Tsmi)

                AddFiles(strFolder & di.Name & "\", Tsmi)
            Next

            'Files einlegen
            Dim fd As New IO.DirectoryInfo(strFolder)
            Dim fi As IO.FileInfo
            For Each fi In fd.GetFiles 'Files auslesen
                Dim Tsmi As New ToolStripMenuItem
                Tsmi.Text = fi.Name
                Tsmi.Tag = fi.Name
                Tsmi.ToolTipText = fi.Name
                AddHandler Tsmi.Click, AddressOf Eintraege_Click

                tsmiMitarbeiter.DropDownItems.Add(Tsmi)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds Folder's subfolders under Tsmi, each with its own children, then its files; Folder has
    ''' to end in a backslash because child paths are built by appending. Depth follows the folder
    ''' tree.
    ''' </summary>
    Private Sub AddFiles(ByVal Folder As String, ByRef Tsmi As ToolStripMenuItem)
        Dim SubFolderInfo As New System.IO.DirectoryInfo(Folder)
        Dim di As IO.DirectoryInfo
        For Each di In SubFolderInfo.GetDirectories 'Ordner auslesen

            Dim Tsmi2 As New ToolStripMenuItem
            Tsmi2.Text = di.Name
            Tsmi2.Tag = di.Name
            Tsmi2.ToolTipText = di.Name
            AddHandler Tsmi2.Click, AddressOf Eintraege_Click

            Tsmi.DropDownItems.Add(Tsmi2)

            AddFiles(Folder & di.Name & "\", Tsmi2)
        Next

        'Files einlegen
        Dim fd As New System.IO.DirectoryInfo(Folder)
        Dim fi As IO.FileInfo
        For Each fi In fd.GetFiles 'Files auslesen
            Dim Tsmi2 As New ToolStripMenuItem
            Tsmi2.Text = fi.Name
            Tsmi2.Tag = fi.Name
            Tsmi2.ToolTipText = fi.Name
            AddHandler Tsmi2.Click, AddressOf Eintraege_Click

            Tsmi.DropDownItems.Add(Tsmi2)

        Next
    End Sub

    ''' <summary>
    ''' Shared click handler for every favorites item: passes the item's Tag and the trimmed name of
    ''' the selected list row to MenuSelect. Nothing happens when the list is empty, and errors such
    ''' as no selected cell are ignored.
    ''' </summary>
    Private Sub Eintraege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim strTag As String = tsmi.Tag.ToString
            Dim intCount As Integer = dgvFilterList.Rows.Count
            If intCount > 0 Then
                Dim strFilterName As String = Me.dgvFilterList.Rows(Me.dgvFilterList.SelectedCells(0).RowIndex).Cells(0).Value.ToString.Trim
                MenuSelect(strTag, strFilterName)
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the menu tag: the root item does nothing, the two fixed commands add or
    ''' organize favorites, and any other tag is taken as a filter name to preview.
    ''' </summary>
    Friend Overridable Sub MenuSelect(ByVal MyTag As String, ByVal SelectedName As String)
        Dim strFolder As String = CMyApp.g_DralatixFolderInPersonal

        If strFolder.EndsWith("\") Then
        Else
            strFolder = strFolder & "\"
        End If

        strFolder = New CMyApp().SetFolderInPersonal("CADSystemeNordanix\MRPLINK\LibSearcher\Filter\Favorites\", False)

        Select Case MyTag
            Case "Favorites"

            Case "Add to Favorites"

                If SelectedName.Trim <> "" Then
                    Dim [cstr] As New CString
                    Dim al As New ArrayList
                    al.Add("")
                    ' A favorite is a file named after the filter that holds one empty line; only
                    ' its name is used when the menu is built.
                    Dim blnDo As Boolean = [cstr].ArrayListToCSV(al, strFolder & SelectedName, 1, ControlChars.NullChar, ControlChars.NullChar, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Escape)

                    If Not blnDo Then
                        MessageBox.Show("Can't add " & "'" & SelectedName & "' to Favorites.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        'Aktualisieren
                        FillFavorites()
                    End If
                Else
                    MessageBox.Show("There is no filter selected.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Case "Organize Favorites"
                ' Shown modally, and the menu is rebuilt afterwards so changes made there appear.
                Dim _FormOrganizeFavorites As New FormOrganizeFavorites
                _FormOrganizeFavorites.TopMost = True
                _FormOrganizeFavorites.ShowDialog()

                'Aktualisieren
                FillFavorites()

            Case Else
                ' Looks for the first row whose trimmed name equals the tag, selects it and
                ' previews its filter without the property check; matching is exact, so a favorite
                ' whose name differs in case finds no row.
                Dim intCount As Integer = Me.dgvFilterList.Rows.Count
                Dim FilterCsv As String = Nothing

                Try
                    For IntX As Integer = 0 To intCount - 1
                        If Me.dgvFilterList.Rows(IntX).Cells(0).Value.ToString.Trim = MyTag.Trim Then
                            FilterCsv = Me.dgvFilterList.Rows(IntX).Cells(1).Value.ToString

                            Me.dgvFilterList.Rows(IntX).Cells(0).Selected = True
                            Exit For
                        End If
                    Next

                    LoadFilter(FilterCsv, dgvPreview, False)

                Catch ex As Exception

                End Try
        End Select
    End Sub

    Private Sub cmdHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdHelp.MouseDown

    End Sub

    Private Sub AddToFavoritesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    
    End Sub

    ''' <summary>
    ''' Same as MenuSelect's Add branch, but first checks that a real row is selected, so the blank
    ''' new-row line cannot become a favorite.
    ''' </summary>
    Private Sub AddToFavoritesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToFavoritesToolStripMenuItem1.Click
        Dim [cstr] As New CString
        Dim al As New ArrayList

        If Me.dgvFilterList.SelectedCells.Count = 0 OrElse Me.dgvFilterList.Rows(Me.dgvFilterList.SelectedCells(0).RowIndex).IsNewRow Then
            MessageBox.Show("There is no filter selected.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim strSelectedName As String = Me.dgvFilterList.Rows(Me.dgvFilterList.SelectedCells(0).RowIndex).Cells(0).Value.ToString.Trim

        Dim strFolder As String = CMyApp.g_DralatixFolderInPersonal

        If strFolder.EndsWith("\") Then
        Else
            strFolder = strFolder & "\"
        End If

        strFolder = New CMyApp().SetFolderInPersonal("CADSystemeNordanix\MRPLINK\LibSearcher\Filter\Favorites\", False)

        al.Add("")
        Dim blnDo As Boolean = [cstr].ArrayListToCSV(al, strFolder & strSelectedName, 1, ControlChars.NullChar, ControlChars.NullChar, CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Escape)

        If Not blnDo Then
            MessageBox.Show("Can't add " & "'" & strSelectedName & "' to Favorites.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'Aktualisieren
            FillFavorites()
        End If

    End Sub

    ''' <summary>
    ''' Shown modally, and the menu is rebuilt afterwards so changes made there appear.
    ''' </summary>
    Private Sub OrganizeFavoritesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrganizeFavoritesToolStripMenuItem.Click

        Dim _FormOrganizeFavorites As New FormOrganizeFavorites
        _FormOrganizeFavorites.TopMost = True
        _FormOrganizeFavorites.ShowDialog()
        'Aktualisieren
        FillFavorites()

    End Sub

    ''' <summary>
    ''' Keeps the preview columns at the 2:1:2:1:1 split whenever the form resizes; before Start has
    ''' created the columns the indexing throws and is ignored.
    ''' </summary>
    Private Sub FormFilterChooser_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try

            dgvPreview.Columns(0).Width = dgvPreview.Width / 7 * 2
            dgvPreview.Columns(1).Width = dgvPreview.Width / 7 * 1
            dgvPreview.Columns(2).Width = dgvPreview.Width / 7 * 2
            dgvPreview.Columns(3).Width = dgvPreview.Width / 7 * 1
            dgvPreview.Columns(4).Width = dgvPreview.Width / 7 * 1

        Catch ex As Exception

        End Try
    End Sub

    Private Sub FormFilterChooser_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub
End Class
