Imports System.ComponentModel


''' <summary>
''' Dialog for picking an ordered set of table/property pairs from a full list, shown in two grids;
''' edits change only the m_dtSelected table until OK copies it into _SelectedColumns and refreshes
''' the parent form, while Cancel restores the snapshot taken by SaveOldColumns.
''' </summary>
Public Class FormColumnChooser

    Private m_dtProperties As New DataTable
    Private m_dtSelected As New DataTable
    ''' <summary>
    ''' Set by the first editing action of a session and cleared by OK and Cancel, so the snapshot
    ''' always holds the state from before the first change.
    ''' </summary>
    Private m_blnOldColsAreSaved As Boolean = False
    ''' <summary>
    ''' Tells Cancel that the defaults button overwrote the stored column list, so the old list must
    ''' be written back.
    ''' </summary>
    Private m_blnDefaultsWritten As Boolean = False
    Private m_arlOldCols As New ArrayList
    Private m_dtOldCols As New DataTable

    Public Property MyParentForm As FormMain

    ''' <summary>
    ''' Flat list of alternating table and property names, e.g. "Parts", "Partname", "Parts_Map",
    ''' "Symbol"; CreatePropertyTable and the defaults button read it in steps of two.
    ''' </summary>
    Private _AllColumns As New ArrayList  'List of all existing Columns/Properties as well
    ''' <summary>
    ''' Assigning a new list rebuilds the left grid at once, so the caller does not need to call
    ''' Start again.
    ''' </summary>
    Public Property AllColumns As ArrayList
        Get
            Return _AllColumns
        End Get
        Set(ByVal value As ArrayList)
            _AllColumns = value
            FillAllPropertiesGrid()
        End Set
    End Property

    Private _SelectedColumns As New ArrayList
    ''' <summary>
    ''' Same flat table/property pair layout as AllColumns; assigning it rebuilds the right grid and
    ''' discards any unsaved edits in m_dtSelected.
    ''' </summary>
    Public Property SelectedColumns As ArrayList
        Get
            Return _SelectedColumns
        End Get
        Set(ByVal value As ArrayList)
            _SelectedColumns = value
            FillSelectedPropertiesGrid()
        End Set
    End Property

    Private _DefaultButtonOn As Boolean = True
    Public Property DefaultButtonOn As Boolean
        Get
            Return _DefaultButtonOn
        End Get
        Set(ByVal value As Boolean)
            _DefaultButtonOn = value
            If _DefaultButtonOn Then
                cmdDefaultColumns.Visible = True
            Else
                cmdDefaultColumns.Visible = False
            End If
        End Set
    End Property

    Public Enum ePosChange
        Up
        Down
    End Enum

    Private Sub FormColumnSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Start()
    End Sub

    ''' <summary>
    ''' Public so a caller can refill both grids after changing the lists; the current size becomes
    ''' the minimum so the dialog cannot shrink below its designed layout.
    ''' </summary>
    Public Sub Start()
        FillAllPropertiesGrid()
        FillSelectedPropertiesGrid()
        Me.MinimumSize = Me.Size
    End Sub

    ''' <summary>
    ''' Copies the current selection into m_arlOldCols as strings, but only when no snapshot exists
    ''' yet. Every add, remove, move and defaults action calls this before editing, so Cancel can
    ''' return to the state from before the first change.
    ''' </summary>
    Private Sub SaveOldColumns()

        If Not m_blnOldColsAreSaved Then
            Dim intCount As Integer = _SelectedColumns.Count
            Dim intCount1 As Integer
            m_arlOldCols.Clear()
            For intCount1 = 0 To intCount - 1
                m_arlOldCols.Add(_SelectedColumns(intCount1).ToString)
            Next
            m_dtOldCols.Clear()
            m_dtOldCols = m_dtSelected.Copy
            m_blnOldColsAreSaved = True
        End If

    End Sub

    Private Sub FillAllPropertiesGrid()
        m_dtProperties = CreatePropertyTable(_AllColumns)
        ' Binds through BindingSource1 rather than directly so that cmdAdd_Click can advance the
        ' current row with MoveNext.
        BindingSource1.DataSource = m_dtProperties
        dgvAllCols.DataSource = BindingSource1
        ' Column 0 holds the "table.property" key used for matching and is hidden; only the
        ' display name in column 1 shows.
        dgvAllCols.Columns(0).Visible = False
        dgvAllCols.RowHeadersVisible = False
        dgvAllCols.Columns(1).Width = dgvAllCols.Width
    End Sub

    Private Sub FillSelectedPropertiesGrid()
        ' Replaces m_dtSelected with a new instance, so AddCol, RemoveCol and ChangePosition
        ' always work on the table currently bound to the right grid.
        m_dtSelected = CreatePropertyTable(_SelectedColumns)
        dgvSelectedCols.DataSource = m_dtSelected
        dgvSelectedCols.Columns(0).Visible = False
        dgvSelectedCols.RowHeadersVisible = False
        dgvSelectedCols.Columns(1).Width = dgvSelectedCols.Width
    End Sub

    ''' <summary>
    ''' Turns each pair into one row. For example, the pair "Parts_Map", "Symbol" gives key
    ''' "Parts_Map.Symbol" and display name "Symbol". If the list has an odd count, reading the last
    ''' index + 1 throws, and the rows added so far are returned.
    ''' </summary>
    Private Function CreatePropertyTable(ByVal Properties As ArrayList) As DataTable
        'Creates the Properties-Table which will be used in the DataGridView

        Dim dtNew As New DataTable("Attributes")
        Dim cs As New CCadstarCom
        Dim arlProperties As ArrayList = New ArrayList
        Try
            dtNew.Columns.Add("Table", Type.GetType("System.String"))
            dtNew.Columns.Add("Property", Type.GetType("System.String"))

            arlProperties = Properties
            Dim intCount As Integer = arlProperties.Count
            Dim intCount1 As Integer
            For intCount1 = 0 To intCount - 1 Step 2
                Dim drNew As DataRow = dtNew.NewRow
                Dim dtString As String = arlProperties(intCount1).ToString
                Dim strString As String = arlProperties(intCount1 + 1).ToString
                drNew.Item(0) = dtString & "." & strString
                ' Only properties of the Parts table get a fixed label prefixed to their display
                ' name; the key in column 0 keeps the bare name.
                If dtString = "Parts" Then
                    strString = "CADSTAR " & strString
                End If
                drNew.Item(1) = strString
                dtNew.Rows.Add(drNew)
            Next


        Catch ex As Exception
            If dtNew.Columns Is Nothing Then
                dtNew.Columns.Add("Table", Type.GetType("System.String"))
                dtNew.Columns.Add("Property", Type.GetType("System.String"))
            End If
            ' Makes sure the returned table always has both columns, so the grid setup that hides
            ' Columns(0) and sizes Columns(1) still works after a failure.
            If dtNew.Columns.Count = 0 Then
                dtNew.Columns.Add("Table", Type.GetType("System.String"))
                dtNew.Columns.Add("Property", Type.GetType("System.String"))
            End If


        End Try
        Return dtNew
    End Function

    Private Sub dgvSelectedColumns_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectedCols.CellContentClick

    End Sub

    ''' <summary>
    ''' The duplicate check compares only the key in column 0, so an entry already selected is
    ''' silently ignored. The row needs at least two cells with non-null values, or ToString throws.
    ''' </summary>
    Public Sub AddCol(ByVal NewRow As DataGridViewRow)

        Dim drNew As DataRow = m_dtSelected.NewRow
        Dim strTable As String = NewRow.Cells(0).Value.ToString
        Dim strProperty As String = NewRow.Cells(1).Value.ToString
        Dim blnFound As Boolean = False
        Dim intCount As Integer = m_dtSelected.Rows.Count
        Dim intCount1 As Integer
        For intCount1 = 0 To intCount - 1
            If strTable = m_dtSelected.Rows(intCount1).Item(0).ToString Then
                blnFound = True
                Exit For
            End If
        Next
        If Not blnFound Then
            drNew.Item(0) = strTable
            drNew.Item(1) = strProperty
            m_dtSelected.Rows.Add(drNew)
            dgvSelectedCols.DataSource = m_dtSelected
            dgvSelectedCols.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Removes only the first row whose key and display name both match. Rows here come from NewRow
    ''' and Rows.Add and are never accepted, so Delete removes them from Rows at once rather than
    ''' leaving them marked as deleted.
    ''' </summary>
    Public Sub RemoveCol(ByVal Row As DataGridViewRow)

        Dim strTable As String = Row.Cells(0).Value.ToString
        Dim strProperty As String = Row.Cells(1).Value.ToString
        Dim intCount As Integer = m_dtSelected.Rows.Count
        Dim intCount1 As Integer
        For intCount1 = 0 To intCount - 1
            Dim strSource As String = m_dtSelected.Rows(intCount1).Item(0).ToString
            Dim strSource1 As String = m_dtSelected.Rows(intCount1).Item(1).ToString
            If strTable = strSource And strProperty = strSource1 Then
                m_dtSelected.Rows(intCount1).Delete()
                Exit For
            End If
        Next
        dgvSelectedCols.DataSource = m_dtSelected
        dgvSelectedCols.Refresh()
    End Sub

    ''' <summary>
    ''' Clears both session flags so the next edit takes a fresh snapshot, and rebuilds
    ''' _SelectedColumns from the grid before the parent form is updated. On the parent, the entries
    ''' are written first, its property table and filter grid are rebuilt, and then the entries are
    ''' read back before searching.
    ''' </summary>
    Public Sub OkSub()
        m_blnOldColsAreSaved = False
        m_blnDefaultsWritten = False
        ColSelectorRefresh()
        DialogResult = Windows.Forms.DialogResult.OK
        If _MyParentForm IsNot Nothing Then

            _MyParentForm.WriteRegistryEntries()
            _MyParentForm.g_dtProperties = _MyParentForm.CreatePropertyTable(CMyApp.g_blnFilterFullList)
            _MyParentForm.LoadFilterDgv()

            _MyParentForm.ReadRegistryEntries()
            _MyParentForm.Searching(False, False, False)

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the flat pair list from the keys in m_dtSelected, in the order the rows appear. Any
    ''' exception leaves _SelectedColumns holding only the pairs processed before it.
    ''' </summary>
    Public Sub ColSelectorRefresh()

        Dim arlTemp As New ArrayList
        Dim reg As New CRegistry
        Try
            _SelectedColumns.Clear()
            Dim intCount As Integer = m_dtSelected.Rows.Count
            Dim intCount1 As Integer
            Dim intCount2 As Integer
            For intCount1 = 0 To intCount - 1
                Dim strProperty As String = m_dtSelected.Rows(intCount1).Item(0).ToString
                ' A key with no dot yields an empty list here, so that row adds nothing to
                ' _SelectedColumns.
                arlTemp = ExtractTableColumn(strProperty)
                intCount2 = arlTemp.Count
                Dim intCount3 As Integer
                For intCount3 = 0 To intCount2 - 1
                    _SelectedColumns.Add(arlTemp(intCount3).ToString)

                Next
            Next
            intCount = _SelectedColumns.Count
            Dim str As CString = New CString
            Dim strString As String = ""
            strString = str.ArrayListToCsvLine(_SelectedColumns, ";"c, """"c)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Splits at the first dot only, so "Formula.a.b" gives "Formula" and "a.b". With no dot,
    ''' IndexOf returns -1, Substring(0, -1) throws, and an empty list is returned.
    ''' </summary>
    Public Function ExtractTableColumn(ByVal Input As String) As ArrayList
        Dim arlReturn As New ArrayList
        Try

            Dim IntIndex As Integer = Input.IndexOf(".")
            Dim strTable As String = Input.Substring(0, IntIndex).Trim
            Dim strColumn As String = Input.Substring(IntIndex + 1).Trim
            arlReturn.Add(strTable)
            arlReturn.Add(strColumn)
        Catch ex As Exception
        End Try

        Return arlReturn
    End Function

    Private Sub FormColumnSelector_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

#Region "Buttonclicks"

    Private Sub dgvAllCols_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAllCols.CellContentClick

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SaveOldColumns()
        ChangePosition(ePosChange.Up)
    End Sub

    ''' <summary>
    ''' Swaps the cell values of the selected row with its neighbour instead of moving DataRow
    ''' objects, then moves the grid selection along so repeated clicks keep moving the same entry.
    ''' For example, with rows A, B, C and C selected at index 2, Up gives A, C, B with index 1
    ''' selected. The grid row index is used directly as the table row index.
    ''' </summary>
    Public Sub ChangePosition(ByVal Change As ePosChange)
        Try
            Dim intI As Integer = dgvSelectedCols.SelectedCells(0).RowIndex
            Dim strTable As String = CStr(dgvSelectedCols.Rows(intI).Cells(0).Value)
            Dim strProp As String = CStr(dgvSelectedCols.Rows(intI).Cells(1).Value)
            Select Case Change
                Case ePosChange.Up
                    ' On the first row Up, or the last row Down, the neighbour index is out of
                    ' range and throws before any cell is written, so the empty Catch leaves the
                    ' order unchanged. The same happens when no cell is selected.
                    m_dtSelected.Rows(intI).Item(0) = m_dtSelected.Rows(intI - 1).Item(0).ToString
                    m_dtSelected.Rows(intI).Item(1) = m_dtSelected.Rows(intI - 1).Item(1).ToString
                    m_dtSelected.Rows(intI - 1).Item(0) = strTable
                    m_dtSelected.Rows(intI - 1).Item(1) = strProp
                    dgvSelectedCols.Rows(intI).Selected = False
                    dgvSelectedCols.Rows(intI - 1).Selected = True

                Case ePosChange.Down
                    m_dtSelected.Rows(intI).Item(0) = m_dtSelected.Rows(intI + 1).Item(0).ToString
                    m_dtSelected.Rows(intI).Item(1) = m_dtSelected.Rows(intI + 1).Item(1).ToString
                    m_dtSelected.Rows(intI + 1).Item(0) = strTable
                    m_dtSelected.Rows(intI + 1).Item(1) = strProp
                    dgvSelectedCols.Rows(intI).Selected = False
                    dgvSelectedCols.Rows(intI + 1).Selected = True
            End Select
            dgvSelectedCols.DataSource = m_dtSelected
            dgvSelectedCols.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveOldColumns()
        ChangePosition(ePosChange.Down)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            SaveOldColumns()
            ' CurrentRow is Nothing when the grid has no rows; the resulting exception is
            ' swallowed and nothing is removed.
            Dim intCurrentRow As Integer = dgvSelectedCols.CurrentRow.Index
            Dim dgvRow As DataGridViewRow = dgvSelectedCols.Rows(intCurrentRow)

            RemoveCol(dgvRow)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Try
            SaveOldColumns()
            Dim intcurrentRow As Integer = dgvAllCols.CurrentRow.Index
            Dim dtgvRow As DataGridViewRow = dgvAllCols.Rows(intcurrentRow)
            AddCol(dtgvRow)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        ' Runs even after a failed add and advances the left grid to the next property, so
        ' repeated clicks add successive entries.
        BindingSource1.MoveNext()
    End Sub

    Private Sub cmdDefaultColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaultColumns.Click
        ' Fixed default pairs in the same quoted, semicolon-separated form that CSVLineToArraylist
        ' parses, giving alternating table and property items.
        Dim strDefaultColumns As String = """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component"";""Parts"";""Alternate-Component"";""Parts_Map"";""Symbol"";""Parts_Map"";""Alternate-Symbol"""

        Dim cs As New CString
        Dim arlSelected As New ArrayList
        Dim arlTemp As New ArrayList
        Dim reg As New CRegistry
        Dim blnKeyExist As Boolean = False
        Dim strKeycolumn As String = "Columnchooser"
        Dim strFilterlist As String = "Filterlist"
        Dim strTree As String = "Tree"
        Dim strData As String = "Data"
        Dim strFilter As String = "Filter"
        Dim strLocation As String = "Location"
        Dim strDockStyle As String = "DockStyle"
        Dim strSize As String = "Size"
        Dim strPath As String = "CAD Systeme Nordanix\MRPLINK\10.0\Forms\"
        Dim strPath1 As String = "CAD Systeme Nordanix\MRPLINK\10.0\"

        SaveOldColumns()
        arlTemp = cs.CSVLineToArraylist(strDefaultColumns, ";"c, """"c, 0)

        Dim intCount As Integer = arlTemp.Count
        Dim intCount2 As Integer = _AllColumns.Count
        Dim intCount3 As Integer
        ' Keeps only the default pairs that appear as a table name directly followed by the
        ' property name somewhere in _AllColumns. The inner loop stops at Count - 2 so that index
        ' + 1 stays in range.
        For intCount3 = 0 To intCount - 1 Step 2
            Dim blnExists As Boolean = False
            Dim strTable As String = arlTemp(intCount3).ToString
            Dim strProp As String = arlTemp(intCount3 + 1).ToString
            Dim intCount4 As Integer
            For intCount4 = 0 To intCount2 - 2
                If strTable = _AllColumns(intCount4).ToString And strProp = _AllColumns(intCount4 + 1).ToString Then
                    blnExists = True
                    Exit For
                End If
            Next
            If blnExists Then
                arlSelected.Add(strTable)
                arlSelected.Add(strProp)
            End If
        Next

        strDefaultColumns = cs.ArrayListToCsvLine(arlSelected, ";"c, """"c)
        ' Stores the filtered defaults as one quoted, semicolon-separated line under the current
        ' user's Software key, and sets the flag so Cancel can write the old list back.
        reg.SetKeyValue("Software", strPath & strKeycolumn, "Columns", strDefaultColumns, CRegistry.eRegFolder.CurrentUser)
        m_blnDefaultsWritten = True
        Dim strTestString As String = reg.GetKeyValue("Software", strPath & strKeycolumn, "Columns", CRegistry.eRegFolder.CurrentUser)

        intCount = arlSelected.Count
        _SelectedColumns.Clear()
        ' Clearing the rows of the bound table updates the grid directly. The rows are then
        ' rebuilt with the same key and display-name rules as CreatePropertyTable, and
        ' _SelectedColumns is updated at the same time.
        m_dtSelected.Rows.Clear()
        Dim intCount1 As Integer
        For intCount1 = 0 To intCount - 1 Step 2
            Dim drNew As DataRow = m_dtSelected.NewRow
            Dim strTable As String = arlSelected(intCount1).ToString
            Dim strProp As String = arlSelected(intCount1 + 1).ToString
            _SelectedColumns.Add(strTable)
            _SelectedColumns.Add(strProp)
            drNew(0) = strTable & "." & strProp
            If strTable = "Parts" Then
                strProp = "CADSTAR " & strProp
            End If
            drNew(1) = strProp
            m_dtSelected.Rows.Add(drNew)
        Next

    End Sub


    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

    End Sub

    ''' <summary>
    ''' Without a snapshot nothing was edited, so only the dialog result is set. Otherwise the saved
    ''' pairs are restored and the right grid is rebuilt from them, and if the defaults button
    ''' changed the stored list, the old list is written back in the same format.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If m_blnOldColsAreSaved Then
            _SelectedColumns.Clear()
            _SelectedColumns.AddRange(m_arlOldCols)
            FillSelectedPropertiesGrid()
            If m_blnDefaultsWritten Then
                Dim cs As New CString
                Dim reg As New CRegistry
                reg.SetKeyValue("Software", "CAD Systeme Nordanix\MRPLINK\10.0\Forms\Columnchooser", "Columns", cs.ArrayListToCsvLine(m_arlOldCols, ";"c, """"c), CRegistry.eRegFolder.CurrentUser)
            End If
        End If
        m_blnDefaultsWritten = False
        m_blnOldColsAreSaved = False
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Shows a modal selection dialog placed just to the right of this form. A non-empty Output
    ''' becomes a new selected entry keyed "Formula." followed by that text, with the text itself as
    ''' the display name.
    ''' </summary>
    Private Sub cmdAddFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFormula.Click
        Dim ftxt As New FormApplicationSelect
        Dim arlInputList As New ArrayList
        Dim con As New CDbCom_L1
        Dim intCount As Integer
        Dim arlInput As New ArrayList
        Dim intI As Integer = arlInput.Count

        For intCount = 0 To intI - 1
            arlInputList.Add(arlInput(intCount).ToString)
            arlInputList.Add("")
        Next

        ftxt.Input = arlInputList
        With ftxt
            .Text = "Open Formula"
            .BringToFront()
            .TopMost = True
            .Location = New Point(Me.Location.X + Me.Width, Me.Location.Y)
            .StartPosition = FormStartPosition.Manual
            .ShowDialog()
        End With

        Dim strString As String = ftxt.Output

        If strString <> "" Then
            Try
                SaveOldColumns()
                intCount = 0
                Dim dtgvRow As New DataGridViewRow
                ' CreateCells gives the detached row cells laid out like dgvAllCols, so Cells(0)
                ' and Cells(1) exist for AddCol to read. Adding the same formula name twice is
                ' ignored by AddCol's key check.
                dtgvRow.CreateCells(dgvAllCols)
                dtgvRow.Cells(0).Value = ("Formula" & "." & strString)
                dtgvRow.Cells(1).Value = strString
                AddCol(dtgvRow)
            Catch ex As Exception

                MessageBox.Show(ex.ToString)
            End Try
        End If

    End Sub


#End Region

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        OkSub()
    End Sub
End Class
