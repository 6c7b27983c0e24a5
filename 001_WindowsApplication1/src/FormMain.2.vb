Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.ComponentModel
Imports WindowControls
Imports Microsoft.Win32
Imports controllibrary
Imports System.Drawing.Imaging


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Property ShowFormat() As FormColumnMapping.MyShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As FormColumnMapping.MyShowFormat)
            _ShowFormat = value
        End Set
    End Property

    ''' <summary>Every column the view can show or filter by, as (table, column) pairs.</summary>
    Public Property AllColumns() As ArrayList
        Get
            Return _AllColumns
        End Get
        Set(ByVal value As ArrayList)
            _AllColumns = value
        End Set
    End Property

    ''' <summary>The registry folder of this view: the CAD library's parts or the parts stock.</summary>
    Private Function RegFolder() As String
        Return m_strCADSystemeNordanix & "\" & m_strMRPLINK & "\" & m_strVersionNr & "\" & m_strSettings & "\" & _ShowFormat.ToString
    End Function

    ''' <summary>
    ''' The filter properties: one row for each column of AllColumns, "table.column" and the name
    ''' shown (the CAD library's own columns marked "CADSTAR"). Without FullList the key and
    ''' standard columns are left out.
    ''' </summary>
    Public Function CreatePropertyTable(ByVal FullList As Boolean) As DataTable
        Dim dtNew As New DataTable("Attributes")
        dtNew.Columns.Add("Table", GetType(String))
        dtNew.Columns.Add("Property", GetType(String))
        If _AllColumns Is Nothing Then Return dtNew
        For i As Integer = 0 To _AllColumns.Count - 2 Step 2
            Dim strTable As String = _AllColumns(i).ToString
            Dim strColumn As String = _AllColumns(i + 1).ToString
            If Not FullList AndAlso (strColumn.StartsWith("SYSTEM_MRPLINK_") OrElse strColumn.StartsWith("FK_") OrElse strColumn = "SubIndex") Then Continue For
            dtNew.Rows.Add(strTable & "." & strColumn, If(strTable = m_strTabParts, "CADSTAR " & strColumn, strColumn))
        Next
        Return dtNew
    End Function

    Public Function Searching_CadStarParts(ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Return SearchTable(m_strTabParts, ShowMsgBox, OnlyReturnSQL_String, WithoutID)
    End Function

    Public Function Searching_PartsStock(ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Return SearchTable("PartsStock", ShowMsgBox, OnlyReturnSQL_String, WithoutID)
    End Function

    ''' <summary>
    ''' Builds the search over the base table and the other tables of the chosen columns (joined on
    ''' the part name and library), with the filter grid's conditions and order, and at most
    ''' Max_Result rows. Unless OnlyReturnSQL_String the rows are shown; the SQL is returned.
    ''' </summary>
    Private Function SearchTable(ByVal BaseTable As String, ByVal ShowMsgBox As Boolean, ByVal OnlyReturnSQL_String As Boolean, ByVal WithoutID As Boolean) As String
        Dim db As New CDbCom_L1
        Dim nr As Integer = CDbCom.g_Providernummer, psn As String = CDbCom.g_ProviderSystemName, constr As String = CDbCom.g_ConnectionString
        Dim tables As New List(Of String)(New String() {BaseTable})
        Dim cols As New List(Of String)
        Dim where As String = "", order As New List(Of String)
        Dim colName = Function(t As String, c As String) "[" & db.GetRealName(nr, psn, constr, t) & "].[" & db.GetRealName(nr, psn, constr, t, c) & "]"

        If Not WithoutID Then cols.Add(colName(BaseTable, m_strID) & " AS [" & m_strID & "]")
        For i As Integer = 0 To g_arlSelectedCols.Count - 2 Step 2
            Dim t As String = g_arlSelectedCols(i).ToString, c As String = g_arlSelectedCols(i + 1).ToString
            If Not tables.Contains(t) Then tables.Add(t)
            cols.Add(colName(t, c) & " AS [" & c & "]")
        Next
        If cols.Count = 0 Then cols.Add("[" & db.GetRealName(nr, psn, constr, BaseTable) & "].*")

        For Each row As DataGridViewRow In dgvFilter.Rows
            If row.IsNewRow OrElse row.Cells("Property").Value Is Nothing OrElse row.Cells("Property").Value.ToString = "" Then Continue For
            Dim pair() As String = row.Cells("Property").Value.ToString.Split(New Char() {"."c}, 2)
            If Not tables.Contains(pair(0)) Then tables.Add(pair(0))
            Dim strComparator As String = If(row.Cells("Comparator").Value, "=").ToString
            Dim strValue As String = If(row.Cells("Value").Value, "").ToString
            If strComparator = "LIKE" Then strValue = strValue.Replace("*", "%")
            If where <> "" Then where &= " " & If(row.Cells("Bool").Value, "AND").ToString & " "
            where &= colName(pair(0), pair(1)) & " " & strComparator & " '" & strValue.Replace("'", "''") & "'"
            Dim strOrder As String = If(row.Cells("Order").Value, "NONE").ToString
            If strOrder <> "NONE" Then order.Add(colName(pair(0), pair(1)) & " " & strOrder)
        Next

        Dim strBase As String = db.GetRealName(nr, psn, constr, BaseTable)
        Dim strFrom As String = "[" & strBase & "]"
        For Each t As String In tables
            If t = BaseTable Then Continue For
            strFrom &= " LEFT OUTER JOIN [" & db.GetRealName(nr, psn, constr, t) & "] ON " & colName(t, m_strColPartName) & " = " & colName(BaseTable, m_strColPartName) & _
                       " AND " & colName(t, "FK_Lib_Infos") & " = " & colName(BaseTable, "FK_Lib_Infos")
        Next
        Dim strSql As String = "SELECT TOP " & ReadMaxResult() & " " & String.Join(", ", cols.ToArray) & " FROM " & strFrom
        If where <> "" Then strSql &= " WHERE " & where
        If order.Count > 0 Then strSql &= " ORDER BY " & String.Join(", ", order.ToArray)
        If OnlyReturnSQL_String Then Return strSql

        m_dtData = db.MyOwnSelect_SQL(nr, psn, constr, strSql, False, False)
        If m_dtData Is Nothing Then m_dtData = New DataTable
        BindingSource1.DataSource = m_dtData
        BindingNavigator1.BindingSource = BindingSource1
        dgvData.DataSource = BindingSource1
        tslTime.Text = m_dtData.Rows.Count & " parts"
        If ShowMsgBox AndAlso m_dtData.Rows.Count = 0 Then
            MessageBox.Show("No parts found.", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return strSql
    End Function

    Private Function ReadMaxResult() As Integer
        Dim reg As New CRegistry
        reg.AddNewKey(m_strSoftware, RegFolder(), m_strKeyMaxResult, "1000", CRegistry.eRegFolder.CurrentUser)
        Return CInt(Val(reg.GetKeyValue(m_strSoftware, RegFolder(), m_strKeyMaxResult, CRegistry.eRegFolder.CurrentUser)))
    End Function

    ''' <summary>Shows the view's tree: the CAD library tree or the parts-stock tree.</summary>
    Public Sub FillTree()
        Dim tree As ControlLibrary.CControls.CadstarTree = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, CMyApp.g_insPartsStockTree, CMyApp.g_insLibTree)
        tree.Providernumber = CDbCom.g_Providernummer
        tree.ProviderSystemname = CDbCom.g_ProviderSystemName
        tree.ConnectionString = CDbCom.g_ConnectionString
        tree.SourceTable = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, CMyApp.g_PartsStockTreeTable, CMyApp.g_LibTreeTable)
        tree.Initialize(trvLibTree, Nothing, "", "")
        tree.FillTree()
    End Sub

    ''' <summary>Reads the chosen columns (a CSV line of table and column names) of this view.</summary>
    Public Sub ReadRegistryEntries()
        Dim reg As New CRegistry
        Dim strDefault As String = If(_ShowFormat = FormColumnMapping.MyShowFormat.Partstock, "", _
            """Parts"";""Partname"";""Parts"";""Partnumber"";""Parts"";""Description"";""Parts"";""Component""")
        reg.AddNewKey(m_strSoftware, RegFolder(), m_strKeyColumns, strDefault, CRegistry.eRegFolder.CurrentUser)
        g_arlSelectedCols = New CString().CSVLineToArraylist(reg.GetKeyValue(m_strSoftware, RegFolder(), m_strKeyColumns, CRegistry.eRegFolder.CurrentUser), ";"c, """"c, 0)
        If g_arlSelectedCols.Count = 1 AndAlso g_arlSelectedCols(0).ToString = "" Then g_arlSelectedCols.Clear()
        g_frmColumnChooser.SelectedColumns = g_arlSelectedCols
    End Sub

    Public Sub WriteRegistryEntries()
        Dim reg As New CRegistry
        reg.SetKeyValue(m_strSoftware, RegFolder(), m_strKeyColumns, New CString().ArrayListToCsvLine(g_arlSelectedCols, ";"c, """"c), CRegistry.eRegFolder.CurrentUser)
    End Sub

    ''' <summary>Gives a filter row the default comparator, link and order; a row is added where the grid has none.</summary>
    Public Sub SetDefaultValuesInFilterRow(ByVal RowIndex As Integer)
        If dgvFilter.Columns.Count = 0 Then Exit Sub
        If dgvFilter.Rows.Count <= RowIndex OrElse dgvFilter.Rows(RowIndex).IsNewRow Then dgvFilter.Rows.Add()
        With dgvFilter.Rows(RowIndex)
            .Cells("Comparator").Value = "LIKE"
            .Cells("Bool").Value = "AND"
            .Cells("Order").Value = "NONE"
        End With
    End Sub

    ''' <summary>Drops the chosen columns that are no longer among AllColumns.</summary>
    Public Sub DeleteSelectedColsWhichAreNotInAllCols()
        If _AllColumns Is Nothing Then Exit Sub
        Dim kept As New ArrayList
        For i As Integer = 0 To g_arlSelectedCols.Count - 2 Step 2
            For k As Integer = 0 To _AllColumns.Count - 2 Step 2
                If _AllColumns(k).ToString = g_arlSelectedCols(i).ToString AndAlso _AllColumns(k + 1).ToString = g_arlSelectedCols(i + 1).ToString Then
                    kept.Add(g_arlSelectedCols(i))
                    kept.Add(g_arlSelectedCols(i + 1))
                    Exit For
                End If
            Next
        Next
        g_arlSelectedCols = kept
    End Sub

    ''' <summary>The window as it starts: maximised, the tree on the left, the filter above the parts.</summary>
    Public Sub DefaultWindowStyle()
        Me.WindowState = FormWindowState.Maximized
        dcwTree.Dock = DockStyle.Left
        dcwFilter.Dock = DockStyle.Top
        dcwData.Dock = DockStyle.Fill
        dcwData.BringToFront()
    End Sub
End Class
