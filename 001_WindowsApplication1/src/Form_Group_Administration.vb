''' <summary>
''' Windows form for keeping the rows of the group table in CMyApp.g_GroupTable, working through
''' CDbCom_L1 calls that each take the provider number, provider system name and connection string
''' from CDbCom plus ArrayLists that begin with the table name. The grid dgvAnzeige is rebuilt by
''' FillDataGridViewNew on load and after adds, deletes, new-row inserts and setup. Cell edits go
''' straight to the database: a row whose first cell is empty is inserted through AddGroup, and any
''' other row is updated by the ID held in that first cell. Values sent in where and value lists are
''' wrapped in single quotes, with embedded quotes doubled.
''' </summary>
Public Class Form_Group_Administration

    ''' <summary>
    ''' These column names are compared against the trimmed grid header text in FillDataGridViewNew,
    ''' so the ID and the created/modified bookkeeping columns are hidden.
    ''' </summary>
    Private m_strID As String = CDbCom_L1.g_strColID
    Private m_strCreatedBy As String = CDbCom_L1.g_strColCreatedBy
    Private m_strCreated As String = CDbCom_L1.g_strCreated
    Private m_strModifiedBy As String = CDbCom_L1.g_strColModifiedBy
    Private m_strModified As String = CDbCom_L1.g_strColModified
    Private m_strMultiTablePrefix As String = "_SYNORIXMultiTable"

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Form_Group_Administration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillDataGridViewNew()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim bolSuccess As Boolean

        ' Pressing Enter in the text box or the grid also lands here, so this path runs with
        ' whatever text the box holds at that moment, including an empty string.
        Dim strGroup_Name As String = Me.txtBox1.Text.ToString
        ' überprüfen, ob es bereits solch einen Gruppennamen gibt
        bolSuccess = CheckGroup(strGroup_Name)
        ' CheckGroup returns False when no matching name was counted, and it has already set
        ' Label1 before this message appears. The grid is reloaded in either case.
        If bolSuccess = False Then
            Call MessageBox.Show("Achtung, kann gerade nicht funktionieren...")
        End If
        FillDataGridViewNew()
    End Sub
    ' ############################################################
    ' Überprüft ob Gruppennamen bereits vorhanden ist
    ' ############################################################
    Public Function CheckGroup(ByVal Group_Name As String) As Boolean
        ' Clearing the label first means any text left on it comes from this call only.
        Me.Label1.Text = ""
        ' überprüfen, ob es bereits solch einen Gruppennamen gibt
        Dim objDbCom As New CDbCom_L1
        Dim lstTables As New ArrayList
        Dim lstColumns As New ArrayList
        Dim lstWhere As New ArrayList
        Dim bolSuccess As Boolean = True
        ' The where list is read as table, column, operator, value. The value is quoted with
        ' embedded quotes doubled, so O'Brien becomes 'O''Brien'.
        lstWhere.Add(CType(CMyApp.g_GroupTable, String)) 'Tablename
        lstWhere.Add("Group_Name") 'Columnname
        lstWhere.Add("=")
        lstWhere.Add("'" & Replace(Group_Name, "'", "''") & "'")
        ' Gib es diesen Gruppée?
        'gib zurück  True wenn es ihn gibt
        lstTables.Add(CMyApp.g_GroupTable)
        ' The column list likewise starts with the table name, followed by the counted column.
        lstColumns.Add(CMyApp.g_GroupTable)
        lstColumns.Add("Group_Name")

        Dim Count_Group_Name As Integer
        ' Abfrage ob Suchergebnis gleich Null ist, dann soll bolSuccess=False werden
        Dim strCountGroup_Name As String = objDbCom.GetAggregateValue(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName,
                CDbCom.g_ConnectionString, _
                lstTables, _
            lstColumns, _
            CDbCom_L1.eAggregateType.Count, lstWhere)

        ' The count comes back as a string. A non-numeric reply leaves Count_Group_Name at its
        ' default of 0, so it is handled like no match and the method returns False.
        If IsNumeric(strCountGroup_Name) Then
            Count_Group_Name = CInt(strCountGroup_Name)
        End If
        If Count_Group_Name = 0 Then 'noch kein Eintrag vorgenommen 
            ' Dann kann er hinzugefügt werden
            bolSuccess = False
            Me.Label1.Text = "Kein Eintrag gefunden"
        End If
        Return bolSuccess
    End Function

    Public Function AddGroup(ByVal Column As String, ByVal Value As String) As Boolean
        Dim objDbCom As New CDbCom_L1
        Dim lstTables As New ArrayList
        Dim lstColumns As New ArrayList
        Dim bolSuccess As Boolean = False
        ' trage den neuen Gruppennamen ein
        lstTables.Add(CMyApp.g_GroupTable)
        lstColumns.Add(CType(CMyApp.g_GroupTable, String)) 'Table
        lstColumns.Add(Column) 'Col
        ' The insert carries this single column and value only.
        lstColumns.Add("'" & Replace(Value, "'", "''") & "'") 'Value
        Dim dblError As Double
        dblError = objDbCom.InsertInto(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lstTables, lstColumns)

        Dim iStatus As Integer
        ' Only a status of exactly 1 counts as success. CInt rounds the Double, so 0 or -1 give
        ' False and 1 gives True.
        If IsNumeric(dblError) Then
            iStatus = CInt(dblError)
        End If
        If iStatus = 1 Then
            bolSuccess = True
        End If
        Return bolSuccess
    End Function
    ' ############################################################

    ' ############################################################
    Public Sub FillDataGridViewNew(Optional ByVal timesort As Boolean = True)
        Dim objControl As New CControls.CDataGridView
        Dim lstTables As ArrayList
        Dim lstColumns As ArrayList
        Dim lstOrder As ArrayList
        lstTables = New ArrayList
        lstColumns = New ArrayList
        lstOrder = New ArrayList
        Dim intColumcount As Integer
        lstTables.Add(CMyApp.g_GroupTable)
        lstColumns.Add(CMyApp.g_GroupTable)
        lstColumns.Add("*")
        ' Columns and rows are both cleared before Fill, so the grid is rebuilt from the query
        ' each time rather than appended to.
        dgvAnzeige.Columns.Clear()
        dgvAnzeige.Rows.Clear()
        ' nun einordnen nach Erstellungsdatum dann erstes Element erste Tabelle
        ' zweites erste Tabelle
        lstOrder.Add(CMyApp.g_GroupTable)
        ' The order list is table, column, direction, which puts the oldest created group first.
        lstOrder.Add(CDbCom_L1.g_strCreated)
        lstOrder.Add("ASC")

        objControl.Fill(dgvAnzeige, CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lstTables, lstColumns, Nothing, lstOrder, Nothing, 0, 0, True)
        ' Nun müssen noch alle Standard Spalten ausgeblendet werden
        intColumcount = dgvAnzeige.Columns.Count
        ' Visibility is set in both branches, so every column's state is decided anew after each
        ' reload.
        For iX = 0 To intColumcount - 1
            If (Trim(dgvAnzeige.Columns(iX).HeaderText) = m_strID) _
                    Or (Trim(dgvAnzeige.Columns(iX).HeaderText) = m_strCreatedBy) _
                    Or (Trim(dgvAnzeige.Columns(iX).HeaderText) = m_strCreated) _
                    Or (Trim(dgvAnzeige.Columns(iX).HeaderText) = m_strModifiedBy) _
                    Or (Trim(dgvAnzeige.Columns(iX).HeaderText) = m_strModified) Then
                dgvAnzeige.Columns(iX).Visible = False
            Else
                dgvAnzeige.Columns(iX).Visible = True
            End If
        Next
        Me.Refresh()
    End Sub ' FillDataGridView
    ' ############################################################

    ' ############################################################
    ' Eine Gruppe löschen
    ' ############################################################
    Public Function DropGroup(ByVal Group_Name As String) As Boolean
        Dim objDbCom As New CDbCom_L1
        Dim lstTables As New ArrayList
        Dim lstCol As New ArrayList
        Dim lstWhere As New ArrayList
        Dim bolSuccess As Boolean = False
        Dim dblError As Double
        Dim atsug As New ArrayList
        Dim iStatus As Integer
        ' Die Namen Administrator und Guest können nicht gelöscht werden
        Dim strName As String = Group_Name
        ' The passed value is matched against the first grid column, which is what cmdDelete_Click
        ' reads from cell 0. On a match, strName becomes that row's Group_Name cell, so the
        ' protection check below sees the visible name. With no match, strName keeps the passed
        ' value.
        For Each row As DataGridViewRow In dgvAnzeige.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso row.Cells(0).Value.ToString = Group_Name Then
                For Each col As DataGridViewColumn In dgvAnzeige.Columns
                    If Trim(col.HeaderText) = "Group_Name" AndAlso row.Cells(col.Index).Value IsNot Nothing Then
                        strName = row.Cells(col.Index).Value.ToString
                    End If
                Next
            End If
        Next
        ' The comparison uses ToUpper, so "guest", "Guest" and "GUEST" all skip the delete and the
        ' method returns False.
        If (strName.ToUpper <> "ADMINISTRATOR") And (strName.ToUpper <> "GUEST") Then
            ' hole den Namen der Tabelle aus der Zeile
            lstTables.Add(CMyApp.g_GroupTable) 'Tablename
            lstWhere.Add(CMyApp.g_GroupTable) 'Table
            ' The delete is keyed on the ID column compared with the passed value, not on
            ' Group_Name.
            lstWhere.Add(CDbCom_L1.g_strColID) 'Col
            lstWhere.Add("=") 'Operator
            lstWhere.Add("'" & Replace(Group_Name, "'", "''") & "'") 'Value
            dblError = objDbCom.DeleteWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lstTables, lstWhere)
            ' The same status rule as in AddGroup applies: only 1 means the delete succeeded.
            If IsNumeric(dblError) Then
                iStatus = CInt(dblError)
                If iStatus = 1 Then
                    bolSuccess = True
                End If
            End If
        End If
        Return bolSuccess
    End Function
    ' ############################################################
    ' abfangen der Returntaste
    ' Gruppen Dateinamen suchen
    ' ############################################################
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBox1.KeyPress
        ' Character code 13 is the carriage return produced by Enter. Other keys pass through
        ' untouched.
        Select Case Asc(e.KeyChar)
            Case 13         'Return
                cmdAdd_Click(sender, e)
        End Select
    End Sub
    ' ############################################################
    ' abfangen der Returntaste
    ' Gruppen Dateinamen suchen
    ' ############################################################
    Private Sub dgvAnzeige_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvAnzeige.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13         'Return
                ' From the grid, Enter also runs the add path, using the text in txtBox1 rather
                ' than the current cell.
                cmdAdd_Click(sender, e)
        End Select
    End Sub
    ' ############################################################
    ' wurde der Name der Gruppe geändert, gibt es die Gruppe dann
    ' eventuel? ändern oder nur DB is beides machbar
    ' ############################################################
    Private Sub dgvAnzeige_CellValueChanged(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
         Handles dgvAnzeige.CellValueChanged
        Dim objDbCom As New CDbCom_L1
        Dim lstTables As New ArrayList
        Dim lstColumns As New ArrayList
        Dim lstWhere As New ArrayList
        Dim bolSuccess As Boolean = False
        Dim dblError As Double

        ' Get the column index and row index.
        Dim firstColumnIndex As Integer = e.ColumnIndex
        Dim firstColumnValue As String
        Dim firstRowIndex As Integer = e.RowIndex

        ' wenn ist es noch leer, dann true wenn ein Eintrag gefnden FALSE
        Dim bolEmptyField As Boolean = False
        Dim strValueType As String
        Try
            ' If the edited cell's Value is Nothing, ToString throws and the Catch below shows the
            ' message instead of writing anything.
            firstColumnValue = dgvAnzeige.Rows(firstRowIndex).Cells(firstColumnIndex).Value.ToString()
            strValueType = dgvAnzeige.Rows(firstRowIndex).Cells(firstColumnIndex).ValueType.ToString
            ' Boolean cells are turned into 1 or 0, so check box edits are written as numbers. Any
            ' text other than True, for example False, becomes 0.
            If strValueType = "System.Boolean" Then
                If firstColumnValue = "True" Then
                    firstColumnValue = "1"
                Else
                    firstColumnValue = "0"
                End If
            End If
            ' jetzt schauen, ob der Eintrag schon existiert, wenn ja, kann er nicht + geändert werden
            ' wenn nein wird er hinzugefügt.
            ' Mit WHERE kann das abgefragt und auch upgedatet werden
            Dim strCol As String = Trim(dgvAnzeige.Columns(firstColumnIndex).HeaderText)

            lstTables.Add(CMyApp.g_GroupTable)
            lstColumns.Add(CMyApp.g_GroupTable) 'Table
            lstColumns.Add(strCol) 'Col
            lstColumns.Add("'" & Replace(firstColumnValue, "'", "''") & "'") 'Value
            ' prüfen, ob überhaupt ein Eintrag vorhanden
            If dgvAnzeige.Rows(firstRowIndex).Cells(0).Value Is Nothing Then
                bolEmptyField = True
            End If
            If bolEmptyField = True Then
                ' wenn ja, dann eintragen und die grid Liste neu aufbauen
                ' ins Groupmax kann ja nur der komplette Eintrag gemacht werden
                firstColumnValue = dgvAnzeige.Rows(firstRowIndex).Cells(firstColumnIndex).Value.ToString
                ' The new row is inserted with only the edited column. The grid is then rebuilt so
                ' the row appears with the values the database holds for it.
                AddGroup(strCol, firstColumnValue)
                FillDataGridViewNew()
            Else
                ' For an existing row, the ID from cell 0 forms the where clause, and the update
                ' sets only the edited column to its new value.
                Dim strGroup2 As String = dgvAnzeige.Rows(firstRowIndex).Cells(0).Value.ToString
                lstWhere.Add(CMyApp.g_GroupTable) 'Table
                lstWhere.Add(CDbCom_L1.g_strColID) 'Col
                lstWhere.Add("=") 'Operator
                lstWhere.Add("'" & Replace(strGroup2, "'", "''") & "'") 'Value
                firstColumnValue = dgvAnzeige.Rows(firstRowIndex).Cells(firstColumnIndex).Value.ToString
                objDbCom.UpdateWhere(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, lstTables, lstColumns, lstWhere)
            End If

        Catch Objection As Exception
            ' The debugger breaks only when one is attached. Otherwise the user just sees the
            ' exception message.
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
            Call MessageBox.Show(Objection.Message)
        End Try
    End Sub

    ' ############################################################
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Dim lstTables As New ArrayList
            Dim iRow As Integer
            Dim strGroup As String
            'find out row of selectedCell
            iRow = dgvAnzeige.SelectedCells(0).RowIndex
            'Find out Group to be deleted
            strGroup = dgvAnzeige.Rows(iRow).Cells(0).Value.ToString
            ' DropGroup's result is not used. The grid is reloaded regardless, and the reload
            ' shows whether the row is gone.
            Call DropGroup(strGroup)
            FillDataGridViewNew()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvAnzeige_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAnzeige.CellContentClick


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim objGroupUserAdmin As New CGroupUserAdmin
        ' Sicherstellen, dass alle Tabellen vorhanden und alle Columns darin
        objGroupUserAdmin.CreateGroupUserAdminTables(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        ' neu
        objGroupUserAdmin.SynchronizeMenueTabAndGroupTab(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        FillDataGridViewNew()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
    End Sub

End Class
