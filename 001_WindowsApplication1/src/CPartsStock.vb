''' <summary>
''' The parts stock: the counterpart of CCadstarCom for the table PartsStock, which the CSV wizard
''' fills, and for its navigation tree (CMyApp.g_PartsStockTreeTable), built from one reference
''' column of the table.
''' </summary>
Public Class CPartsStock

    Private m_strTabPartsStock As String = "PartsStock"
    Private m_strRegFolder As String = "CAD Systeme Nordanix\MRPLINK\10.0\Settings\PartsStock"
    Private _TempFolder As String

    Public Property TempFolder() As String
        Get
            Return _TempFolder
        End Get
        Set(ByVal value As String)
            _TempFolder = value
        End Set
    End Property

    ''' <summary>Creates the table PartsStock where it is missing; its columns come with the first CSV import.</summary>
    Public Sub CreatePartsStockTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String)
        Dim db As New CDbCom_L1
        Dim tables As New ArrayList(New String() {m_strTabPartsStock})
        If Not db.TableExist(ProviderNr, ProviderSystemname, constr, tables) Then
            db.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, tables, False)
        End If
    End Sub

    ''' <summary>The columns of the parts stock as (table, column) pairs, without the standard columns.</summary>
    Public Function GetAllPartsStockProperties(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As ArrayList
        Dim result As New ArrayList
        For Each col As String In New CDbCom_L1().GetAllColumnAliasFromTable(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {m_strTabPartsStock}), False, False)
            result.Add(m_strTabPartsStock)
            result.Add(col)
        Next
        Return result
    End Function

    ''' <summary>The column the tree was last built from ("" before the first build).</summary>
    Public Function GetTreeReferenceColumns(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As String
        Dim reg As New CRegistry
        reg.AddNewKey("Software", m_strRegFolder, "TreeReferenceColumn", "", CRegistry.eRegFolder.CurrentUser)
        Return reg.GetKeyValue("Software", m_strRegFolder, "TreeReferenceColumn", CRegistry.eRegFolder.CurrentUser)
    End Function

    ''' <summary>
    ''' Fills the tree table: from an existing navigation CSV file (Path, FileName) where
    ''' UseExistingCsv, else from the values of the reference column RefColumn = {table, column},
    ''' one node each, written to partsStockTree.csv in TempFolder first.
    ''' </summary>
    Public Sub BuildPartsStockTree(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TreeTable As String, _
                                   ByVal RefColumn As ArrayList, ByVal UseExistingCsv As Boolean, ByVal Path As String, ByVal FileName As String)
        If Not UseExistingCsv Then
            Dim db As New CDbCom_L1
            Dim dt As DataTable = db.SelectWhere(ProviderNr, ProviderSystemname, constr, New ArrayList(New String() {RefColumn(0).ToString}), RefColumn, _
                                                 Nothing, New ArrayList(New String() {RefColumn(0).ToString, RefColumn(1).ToString, "ASC"}), New ArrayList(New String() {"DISTINCT"}))
            Dim lines As New ArrayList(New String() {"ID;ParentID;Name;Action"})
            Dim cs As New CString
            If dt IsNot Nothing Then
                For Each row As DataRow In dt.Rows
                    lines.Add(cs.ArrayListToCsvLine(New ArrayList(New Object() {lines.Count, 0, row(0).ToString.Trim, ""}), ";"c, """"c))
                Next
            End If
            Path = _TempFolder
            FileName = "partsStockTree.csv"
            cs.StringToTextFile(String.Join(vbCrLf, CType(lines.ToArray(GetType(String)), String())) & vbCrLf, IO.Path.Combine(Path, FileName), CString.eCharacterFormat.ANSI, CString.eIfCsvExist.Replace)
            Dim reg As New CRegistry
            reg.SetKeyValue("Software", m_strRegFolder, "TreeReferenceColumn", RefColumn(1).ToString, CRegistry.eRegFolder.CurrentUser)
        End If
        Dim tree As New ControlLibrary.CControls.CadstarTree
        tree.Providernumber = ProviderNr
        tree.ProviderSystemname = ProviderSystemname
        tree.ConnectionString = constr
        tree.SourceTable = TreeTable
        tree.CreateNavigationTable()
        tree.ImportNavigationCSV(Path, FileName)
    End Sub

End Class
