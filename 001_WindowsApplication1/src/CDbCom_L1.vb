' Keeps a catalog that maps alias table and column names to generated real names, stored in the
' metadata tables MySysTableDef and MySysColumnDef, and creates, drops, clears and checks tables
' through that catalog. All SQL work is passed to m_instanz as flat ArrayLists, for example
' (table, column, type, clause) groups of four and (table, column, operator, value) conditions.
' CreateMySysDefTables must have run before anything else, because every other method reads or
' writes the two metadata tables. CreateDefaultTable registers an alias, generates a real name
' such as T8, builds the table with five bookkeeping columns and a primary key, and records those
' columns. DropTable, ClearTable and TableExist each start by turning the alias into its real
' name.
Option Strict Off
Option Explicit On 

Partial Friend Class CDbCom_L1

    ''' <summary>
    ''' Every database call in this class goes through this helper, together with the provider
    ''' number, provider system name and connection string that each public method receives.
    ''' </summary>
    Private m_instanz As New CDbCom
    Private m_instanzStr As New CString

    ''' <summary>
    ''' Copies of the five shared bookkeeping column names. For user tables they are stored as
    ''' column aliases in MySysColumnDef. For the metadata tables themselves they are the actual
    ''' column names.
    ''' </summary>
    Private m_strID As String
    Private m_strCreatedBy As String
    Private m_strCreated As String
    Private m_strModifiedBy As String
    Private m_strModified As String
    Private m_strMultiTablePrefix As String

    ''' <summary>
    ''' Changing these shared names changes the aliases recorded for every table created afterwards,
    ''' and the real column names of metadata tables created afterwards. Instances that already
    ''' exist keep the values they copied in New.
    ''' </summary>
    Public Shared g_strColID As String = "SYSTEM_MRPLINK_ID"
    Public Shared g_strColCreatedBy As String = "SYSTEM_MRPLINK_Created_by"
    Public Shared g_strCreated As String = "SYSTEM_MRPLINK_Created"
    Public Shared g_strColModifiedBy As String = "SYSTEM_MRPLINK_Last_Modified_by"
    Public Shared g_strColModified As String = "SYSTEM_MRPLINK_Last_Modified"


    ''' <summary>
    ''' Copies the shared names once, so a later change to the shared fields does not affect this
    ''' instance.
    ''' </summary>
    Public Sub New()
        m_strID = g_strColID
        m_strCreatedBy = g_strColCreatedBy
        m_strCreated = g_strCreated
        m_strModifiedBy = g_strColModifiedBy
        m_strModified = g_strColModified
        m_strMultiTablePrefix = "_SYNORIXMultiTable"

    End Sub


    ''' <summary>
    ''' Makes sure both metadata tables exist, creating any that are missing. The existence checks
    ''' call m_instanz.TableExist directly instead of Me.TableExist, because the metadata tables are
    ''' not registered as aliases in MySysTableDef, and an alias lookup would not find them.
    ''' </summary>
    Public Function CreateMySysDefTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As Boolean
        Dim Exists As Boolean
        Dim DefaultTable As Double
        Dim DefaultColumn As Double
        Dim Success As Boolean = True
        Dim SuccessColDef As Boolean = True
        Dim TableArray As New ArrayList
        Dim ColumnArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList

        Dim strTable As String
        strTable = "MySysTableDef"
        TableArray.Clear()
        TableArray.Add(strTable)
        ' Checks the physical table name. The catalog cannot be used for this, since the catalog
        ' is the table being checked.
        Exists = m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, TableArray)

        If Exists = False Then ' If table MySysTableDef doesn´t exist, create it and insert the first column definitions
            ' MySys = True makes CreateDefaultTable use the name as the real table name, skip the
            ' alias lookup, and write no MySysColumnDef records. Recording the metadata tables in
            ' themselves would need those tables to exist already.
            DefaultTable = Me.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableArray, True)
            ColumnArray.Clear()
            ' Each column is described by four entries: table, column name, SQL type and an extra
            ' clause, where an empty clause adds nothing. Here two nchar(255) columns, Tab_Real
            ' and Tab_Alias, are added next to the five bookkeeping columns.
            ColumnArray.Add(strTable)
            ColumnArray.Add("Tab_Real")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            ColumnArray.Add(strTable)
            ColumnArray.Add("Tab_Alias")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            DefaultColumn = Me.m_instanz.AddColumns(ProviderNr, ProviderSystemname, constr, TableArray, ColumnArray)
            strTable = "MySysTableDef"
            TableArray.Clear()
            TableArray.Add(strTable)
            ' A second physical check confirms that creation worked. On failure a stop message is
            ' shown, but the method still goes on to the column table.
            Success = Me.m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, TableArray)

            If Success = False Then
                System.Windows.Forms.MessageBox.Show("MySysTableDef can't be created!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        End If

        strTable = "MySysColumnDef"
        TableArray.Clear()
        TableArray.Add(strTable)
        Exists = Me.m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, TableArray)

        If Exists = False Then ' If table MySysColumnDef doesn´t exist, create it and insert the first column definitions
            ' Same steps for MySysColumnDef. It gets five nchar(255) columns: Tab_Real, Col_Real,
            ' Col_Alias, DataType and Constraint.
            DefaultTable = Me.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TableArray, True)
            ColumnArray.Clear()
            ColumnArray.Add(strTable)
            ColumnArray.Add("Tab_Real")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            ColumnArray.Add(strTable)
            ColumnArray.Add("Col_Real")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            ColumnArray.Add(strTable)
            ColumnArray.Add("Col_Alias")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            ColumnArray.Add(strTable)
            ColumnArray.Add("DataType")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            ColumnArray.Add(strTable)
            ColumnArray.Add("Constraint")
            ColumnArray.Add("nchar(255)")
            ColumnArray.Add("")
            DefaultColumn = Me.m_instanz.AddColumns(ProviderNr, ProviderSystemname, constr, TableArray, ColumnArray)

            strTable = "MySysColumnDef"
            TableArray.Clear()
            TableArray.Add(strTable)
            ' Post-creation check for MySysColumnDef. Its result feeds the combined return value
            ' below.
            SuccessColDef = Me.m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, TableArray)

            If SuccessColDef = False Then
                System.Windows.Forms.MessageBox.Show("MySysColumnDef can't be created!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        End If
        ' A failed post-creation check for either table forces the result to False.
        If (Success = False) Or (SuccessColDef = False) Then
            Exists = False
        End If

        ' The result is the existence flag from the MySysColumnDef check, cleared by any failed
        ' re-check. A run that has to create MySysColumnDef therefore returns False. True comes
        ' back only when MySysColumnDef was already present and MySysTableDef either existed or
        ' was confirmed after creation.
        CreateMySysDefTables = Exists
    End Function

    ''' <summary>
    ''' Turns an alias into its real table name by querying MySysTableDef for rows whose Tab_Alias
    ''' equals the alias. It returns an empty string when no row matches. Callers such as TableExist
    ''' and CreateDefaultTable rely on that empty string to mean "alias not registered".
    ''' </summary>
    Private Function GetTableNameFromAlias(ByVal ProviderNr As Integer, ByVal ProviderSystemName As String, ByVal constr As String, ByVal Tablename As String) As String
        Dim TableNameReal As String
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim CondCol As New ArrayList
        Dim SysTableID As Double
        Dim m_dataTable As New DataTable
        Dim strTable As String
        Dim row As DataRow
        Dim tname As String

        TableNameReal = ""
        strTable = Tablename
        TableArray.Add("MySysTableDef")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add("Tab_Real")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add("Tab_Alias")
        CondCol.Add("MySysTableDef")
        CondCol.Add("Tab_Alias")
        CondCol.Add("=")
        ' Single quotes in the alias are doubled so that it stays one SQL string literal. For
        ' example, O'Neil becomes 'O''Neil'.
        CondCol.Add("'" + Replace(strTable, "'", "''") + "'")

        m_dataTable = Me.m_instanz.SelectWhere(ProviderNr, ProviderSystemName, constr, TableArray, SelTableArray, CondCol, Nothing, Nothing)        'Check whether or not a corresponding row exists
        Try
            ' The rows are compared again on the client, with trimming and case-insensitive
            ' matching. nchar(255) values come back padded with trailing spaces, and the alias
            ' passed in may differ in case from the stored one.
            For Each row In m_dataTable.Rows
                tname = Trim(row.Item("Tab_Alias").ToString()) 'Read this Alias name in case of variable or uppercase usage
                If tname.ToUpper = strTable.ToUpper Then
                    ' When more than one row matches, the last one read wins.
                    TableNameReal = Trim(row.Item("Tab_Real").ToString())
                End If
            Next
        Catch ex As Exception
            ' Any error while reading the rows, including a NullReferenceException if no table
            ' came back, is shown in a message box. Whatever was matched up to that point is still
            ' returned.
            MessageBox.Show(ex.ToString())
        End Try
        GetTableNameFromAlias = TableNameReal
    End Function

    ''' <summary>
    ''' The reverse of GetTableNameFromAlias. It filters MySysTableDef on Tab_Real, compares trimmed
    ''' values case-insensitively, returns the last matching Tab_Alias, and returns an empty string
    ''' when nothing matches.
    ''' </summary>
    Private Function GetTableAliasFromReal(ByVal ProviderNr As Integer, ByVal ProviderSystemName As String, ByVal constr As String, ByVal TablenameReal As String) As String
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim CondCol As New ArrayList
        Dim SysTableID As Double
        Dim m_dataTable As New DataTable
        Dim strTable As String
        Dim row As DataRow
        Dim tname As String
        Dim TablenameAlias As String

        TablenameAlias = ""
        strTable = TablenameReal
        TableArray.Add("MySysTableDef")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add("Tab_Real")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add("Tab_Alias")
        CondCol.Add("MySysTableDef")
        CondCol.Add("Tab_Real")
        CondCol.Add("=")
        CondCol.Add("'" + Replace(strTable, "'", "''") + "'")

        m_dataTable = Me.m_instanz.SelectWhere(ProviderNr, ProviderSystemName, constr, TableArray, SelTableArray, CondCol, Nothing, Nothing)        'Check whether or not a corresponding row exists
        Try
            For Each row In m_dataTable.Rows
                tname = Trim(row.Item("Tab_Real").ToString()) 'Read this real name in case of variable or uppercase usage
                If tname.ToUpper = strTable.ToUpper Then
                    TablenameAlias = Trim(row.Item("Tab_Alias").ToString())
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
        GetTableAliasFromReal = TablenameAlias
    End Function

    ''' <summary>
    ''' Chooses a free physical table name of the form T&lt;n&gt; for a new alias and registers the
    ''' pair in MySysTableDef. It returns the real name on success, "0" when the insert reports 0,
    ''' and an empty string on abort. CreateDefaultTable treats both "" and "0" as failure.
    ''' </summary>
    Private Function CreateNewTableNameForAlias(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tablename As String) As String
        Dim Exists As Boolean
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim ID As String = "0"
        Dim SysTableID As Double
        Dim strTableAlias As String
        Dim CurUser As String
        Dim CurTime As String
        Dim maxTableID As String
        Dim dTableID As Integer
        Dim SysTableID2 As Integer
        Dim counter As Integer
        Dim TableNameReal As String

        strTableAlias = Tablename
        TableArray.Add("MySysTableDef")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add(m_strID)
        ' Lookup the highest number of table Id in MySysTableDef, therefore find the current number of Id (which will increase and count as a Table Name)
        maxTableID = Me.m_instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, TableArray, SelTableArray, CDbCom.eAggregateType.Max, Nothing)
        ' A Nothing or non-numeric aggregate falls back to 0, so the search then starts at T1. The
        ' debugger break only fires when a debugger is attached. In normal runs this is a plain
        ' fallback.
        If maxTableID IsNot Nothing Then
            If IsNumeric(maxTableID) Then
                dTableID = CInt(maxTableID)
            Else
                dTableID = 0
            End If
        Else
            If Diagnostics.Debugger.IsAttached Then Diagnostics.Debugger.Break()
            dTableID = 0
        End If
        SysTableID2 = dTableID  ' Start the counter for the new Id at the current maximum
        ' Probes names upward until a physical table with that name does not exist. For example,
        ' with a maximum of 7 the first probe is T8. If T8 already exists, T9 is tried next, and
        ' so on.
        Do
            SysTableID2 = SysTableID2 + 1 ' Count up the number of Id
            TableNameReal = "T" + SysTableID2.ToString
            TableArray.Clear()
            TableArray.Add(TableNameReal)
            Exists = Me.m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, TableArray) 'Check whether or not a corresponding table already exists
            If counter > 100000 Then
                System.Windows.Forms.MessageBox.Show("Achtung: Fehler beim Festlegen eines neuen Tablenames!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Stop) ' If something goes really wrong abort the table generation
                ID = ""
                Return ID
            End If
        Loop While Exists = True


        InsCol.Clear() 'Prepare single column generation and insert
        InsCol.Add("MySysTableDef")
        InsCol.Add("Tab_Real")
        InsCol.Add("'" + TableNameReal + "'")
        InsCol.Add("MySysTableDef")
        InsCol.Add("Tab_Alias")
        InsCol.Add("'" + strTableAlias + "'")
        CurUser = CurrentUser(ProviderNr, ProviderSystemname, constr)
        CurTime = GetCurrentSQLTime()
        ' The same user and the same timestamp are written as both creator and last modifier of
        ' the new catalog row.
        SysTableID = Me.MySysTableDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, TableNameReal, strTableAlias, CurUser, CurTime)
        ' A nonzero result from MySysTableDefInsert is taken as success. Only then does the method
        ' return the generated name instead of "0".
        If SysTableID <> 0 Then
            ID = TableNameReal
        End If
        Return ID
    End Function

    ''' <summary>
    ''' Generates a variant alias of the form &lt;Tablename&gt;_&lt;n&gt;. Numbering starts above
    ''' the same MAX(ID) of MySysTableDef as in CreateNewTableNameForAlias. It returns the first
    ''' name that is not registered, without writing anything to the catalog. For example, Orders
    ''' with a maximum of 3 yields Orders_4 if that alias is free.
    ''' </summary>
    Private Function CreateNewTableAliasForAdvancedTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Tablename As String) As String
        Dim Exists As Boolean
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim ID As String = "0"
        Dim SysTableID As Double
        Dim CurUser As String
        Dim CurTime As String
        Dim maxTableID As String
        Dim dTableID As Integer
        Dim SysTableID2 As Integer
        Dim counter As Integer
        Dim Tablename_new As String
        Dim strTableAliasReal As String

        strTableAliasReal = Tablename
        TableArray.Add("MySysTableDef")
        SelTableArray.Add("MySysTableDef")
        SelTableArray.Add(m_strID)

        ' Lookup the highest number of table Id in MySysTableDef, therefore find the current number of Id (which will increase and count as a Table Name)
        maxTableID = Me.m_instanz.GetAggregateValue(ProviderNr, ProviderSystemname, constr, TableArray, SelTableArray, CDbCom.eAggregateType.Max, Nothing)
        If maxTableID IsNot Nothing Then
            If IsNumeric(maxTableID) Then
                dTableID = CInt(maxTableID)
            Else
                dTableID = 0
            End If
        Else
            If Diagnostics.Debugger.IsAttached Then Diagnostics.Debugger.Break()
            dTableID = 0
        End If
        SysTableID2 = dTableID  ' Start the counter for the new Id at the current maximum
        Do
            SysTableID2 = SysTableID2 + 1 ' Count up the number of Id
            Tablename_new = Tablename + "_" + SysTableID2.ToString
            TableArray.Clear()
            TableArray.Add(Tablename_new)
            ' Uses Me.TableExist, which is the alias lookup in MySysTableDef. So the name returned
            ' is an unused alias, not necessarily an unused physical table name.
            Exists = Me.TableExist(ProviderNr, ProviderSystemname, constr, TableArray) 'Check whether or not a corresponding table already exists
            If counter > 100000 Then
                System.Windows.Forms.MessageBox.Show("Achtung: Fehler beim Festlegen eines neuen Tablenalias!", CMyApp.g_MyApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Stop) ' If something goes really wrong abort the table generation
                ID = ""
                Return ID
            End If
        Loop While Exists = True

        If Exists = False Then
            ID = Tablename_new
        End If
        Return ID
    End Function

    ''' <summary>
    ''' Creates a table for an alias and returns the result of the primary-key step. Nonzero means
    ''' the table and its key were created. Zero covers several cases: the alias is already
    ''' registered, no name could be generated, the create or index step failed, or any exception
    ''' occurred. Only Table(0) is read.
    ''' </summary>
    Public Function CreateDefaultTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList, Optional ByVal MySys As Boolean = False) As Double
        Dim Columns As Integer
        Dim Default1 As Double
        Dim ColumnsArray As New ArrayList
        Dim SelColumnsArray As New ArrayList
        Dim InsertColumnsArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim CondCol As New ArrayList
        Dim SysTableID As Double
        Dim strTable As String
        Dim strTableReal As String
        Dim strDefTable As String
        Dim ID As String
        Dim New_Id_alias As String
        Dim strCreated As String
        Dim New_created_alias As String
        Dim strCreatedBy As String
        Dim New_created_by_alias As String
        Dim strModified As String
        Dim New_modified_alias As String
        Dim strModifiedBy As String
        Dim New_modified_by_alias As String
        Dim CurTime As String
        Dim i As Integer
        Dim CurUser As String

        Try
            ' An empty Table list throws here. The Catch at the end turns that into a result of 0.
            strTable = Table(0).ToString
            If MySys = False Then
                ' Obtain the real table name from the Tablename and read it in here
                strTableReal = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, strTable)
            Else
                strTableReal = ""
            End If

            ' A non-empty real name means the alias is already registered. In that case the Else
            ' branch below returns 0 without touching the database.
            If strTableReal = "" Then
                If MySys = False Then
                    ' For user tables this also inserts the alias row into MySysTableDef. That row
                    ' is written before CreateTable runs further down.
                    strTableReal = CreateNewTableNameForAlias(ProviderNr, ProviderSystemname, constr, strTable)
                    If strTableReal = "" Or strTableReal = "0" Then
                        Return 0
                    End If
                Else
                    strTableReal = strTable
                End If
                ' User tables get generated real column names with the table's real name as
                ' prefix, suffixes C1 to C5. For real name T8 that is T8_C1 (ID), T8_C2
                ' (modified), T8_C3 (modified by), T8_C4 (created) and T8_C5 (created by).
                ' Metadata tables use the shared names directly.
                If MySys = False Then
                    New_Id_alias = strTableReal + "_" + "C" + 1.ToString
                    New_modified_alias = strTableReal + "_" + "C" + 2.ToString
                    New_modified_by_alias = strTableReal + "_" + "C" + 3.ToString
                    New_created_alias = strTableReal + "_" + "C" + 4.ToString
                    New_created_by_alias = strTableReal + "_" + "C" + 5.ToString
                Else
                    New_Id_alias = Me.m_strID
                    New_modified_alias = Me.m_strModified
                    New_modified_by_alias = Me.m_strModifiedBy
                    New_created_alias = Me.m_strCreated
                    New_created_by_alias = Me.m_strCreatedBy
                End If

                ' For user tables these shared names become the column aliases recorded in
                ' MySysColumnDef.
                ID = Me.m_strID
                strModified = Me.m_strModified
                strModifiedBy = Me.m_strModifiedBy
                strCreated = Me.m_strCreated
                strCreatedBy = Me.m_strCreatedBy
                ' The column lists are filled only for provider numbers 2 and 5. For any other
                ' provider, CreateTable receives a table list and a column list that are both
                ' empty.
                Select Case ProviderNr
                    Case Is = 2, 5
                        ColumnsArray.Clear()
                        ColumnsArray.Add(strTableReal)

                        InsertColumnsArray.Clear() 'Prepare single column generation and insert
                        ' Add the Id column
                        InsertColumnsArray.Add(strTableReal)
                        InsertColumnsArray.Add(New_Id_alias)
                        InsertColumnsArray.Add("UNIQUEIDENTIFIER")
                        ' The ID column is a SQL Server UNIQUEIDENTIFIER whose default is NewID().
                        ' Each new row gets a GUID without the caller supplying one.
                        InsertColumnsArray.Add("DEFAULT NewID() rowguidcol NOT NULL")


                        ' Add the Modifying date column
                        InsertColumnsArray.Add(strTableReal)
                        InsertColumnsArray.Add(New_modified_alias)
                        InsertColumnsArray.Add("Datetime")
                        ' Date columns default to a fixed placeholder timestamp. User-name columns
                        ' default to a placeholder text.
                        InsertColumnsArray.Add("DEFAULT '1900-01-01T12:00:00'")

                        ' Add the Modifying by Column
                        InsertColumnsArray.Add(strTableReal)
                        InsertColumnsArray.Add(New_modified_by_alias)
                        InsertColumnsArray.Add("Nchar(255)")
                        InsertColumnsArray.Add("DEFAULT 'Missing username'")

                        ' Add the Creation date column
                        InsertColumnsArray.Add(strTableReal)
                        InsertColumnsArray.Add(New_created_alias)
                        InsertColumnsArray.Add("Datetime")
                        InsertColumnsArray.Add("DEFAULT '1900-01-01T12:00:00'")

                        ' Add the Created by Column
                        InsertColumnsArray.Add(strTableReal)
                        InsertColumnsArray.Add(New_created_by_alias)
                        InsertColumnsArray.Add("Nchar(255)")
                        InsertColumnsArray.Add("DEFAULT 'Missing username'")
                End Select
                ' ColumnsArray holds only the real table name. InsertColumnsArray holds the column
                ' definitions in groups of four.
                Default1 = Me.m_instanz.CreateTable(ProviderNr, ProviderSystemname, constr, ColumnsArray, InsertColumnsArray)

                ' The primary key is created only if CreateTable reported success. Default1 is
                ' then replaced by the CreateIndex result, so the return value reflects the key
                ' step.
                If Default1 <> 0 Then
                    'The Default columns are created => make table ID the primary key 
                    SelColumnsArray.Clear()
                    SelColumnsArray.Add(strTableReal)
                    SelColumnsArray.Add(New_Id_alias)
                    CondCol.Clear()
                    CondCol.Add("PK_" + strTableReal)
                    ' The key is named PK_<real name>, for example PK_T8, and is placed on the ID
                    ' column with cascade rules for both foreign-key actions.
                    Default1 = Me.m_instanz.CreateIndex(ProviderNr, ProviderSystemname, constr, ColumnsArray, SelColumnsArray, CondCol, CDbCom.eIndexType.PrimaryKey, Nothing, Nothing, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")
                End If
                ' Metadata tables get no MySysColumnDef records. User tables get one record for
                ' each of the five bookkeeping columns, but only when the key step succeeded.
                If MySys = False And Default1 <> 0 Then
                    'If the table could sucessfully be created, save its column definitions in MySysColumnDef
                    CurUser = Me.CurrentUser(ProviderNr, ProviderSystemname, constr)
                    CurTime = GetCurrentSQLTime()
                    strDefTable = "MySysColumnDef"

                    ColumnsArray.Clear()
                    ColumnsArray.Add(strDefTable)
                    InsCol.Clear()
                    InsCol.Add(strDefTable)
                    InsCol.Add("Tab_Real")
                    InsCol.Add("'" + strTableReal + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Real")
                    InsCol.Add("'" + New_Id_alias + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Alias")
                    InsCol.Add("'" + ID + "'")
                    ' Each record pairs the table's real name, the generated real column name and
                    ' the shared alias, with the type and clause used to create the column. For
                    ' example: T8, T8_C1, the ID name, UNIQUEIDENTIFIER.
                    SysTableID = Me.MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, strTableReal, New_Id_alias, ID, "UNIQUEIDENTIFIER", "DEFAULT NewID() rowguidcol NOT NULL", CurUser, CurTime)
                    InsCol.Clear()
                    InsCol.Add(strDefTable)
                    InsCol.Add("Tab_Real")
                    InsCol.Add("'" + strTableReal + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Real")
                    InsCol.Add("'" + New_modified_alias + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Alias")
                    InsCol.Add("'" + strModified + "'")
                    SysTableID = Me.MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, strTableReal, New_modified_alias, strModified, "Datetime", "DEFAULT '1900-01-01T12:00:00'", CurUser, CurTime)
                    InsCol.Clear()
                    InsCol.Add(strDefTable)
                    InsCol.Add("Tab_Real")
                    InsCol.Add("'" + strTableReal + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Real")
                    InsCol.Add("'" + New_modified_by_alias + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Alias")
                    InsCol.Add("'" + strModifiedBy + "'")
                    SysTableID = Me.MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, strTableReal, New_modified_by_alias, strModifiedBy, "Nchar(255)", "DEFAULT 'Missing username'", CurUser, CurTime)
                    InsCol.Clear()
                    InsCol.Add(strDefTable)
                    InsCol.Add("Tab_Real")
                    InsCol.Add("'" + strTableReal + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Real")
                    InsCol.Add("'" + New_modified_by_alias + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Alias")
                    InsCol.Add("'" + strCreated + "'")
                    SysTableID = Me.MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, strTableReal, New_created_alias, strCreated, "Datetime", "DEFAULT '1900-01-01T12:00:00'", CurUser, CurTime)
                    InsCol.Clear()
                    InsCol.Add(strDefTable)
                    InsCol.Add("Tab_Real")
                    InsCol.Add("'" + strTableReal + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Real")
                    InsCol.Add("'" + New_modified_by_alias + "'")
                    InsCol.Add(strDefTable)
                    InsCol.Add("Col_Alias")
                    InsCol.Add("'" + strCreatedBy + "'")
                    SysTableID = Me.MySysColumnDefInsert(ProviderNr, ProviderSystemname, constr, CurUser, CurTime, strTableReal, New_created_by_alias, strCreatedBy, "Nchar(255)", "DEFAULT 'Missing username'", CurUser, CurTime)

                End If
            Else
                Default1 = 0
            End If

        Catch ex As Exception
            ' Exceptions thrown anywhere above end up here and make the result 0.
            Default1 = 0
        End Try

        ' Exceptions inside the Try are swallowed. The result is then 0.
        Return Default1
    End Function

    ''' <summary>
    ''' Drops the physical table behind an alias. If the table is really gone afterwards, its
    ''' catalog entries in both metadata tables are deleted. It returns the value reported by the
    ''' drop call.
    ''' </summary>
    Public Function DropTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList) As Double
        Dim Columns As Integer
        Dim TableExist As Boolean
        Dim ColumnsArray As ArrayList
        Dim SelColumnsArray As ArrayList
        Dim InsertColumnsArray As ArrayList
        Dim InsCol As ArrayList
        Dim CondCol As ArrayList
        Dim strTable As String
        Dim strTableReal As String
        Dim DeleteTable As Double
        Dim DeletedRows As Double
        Dim ProviderType As Integer
        Dim DeleteRows As Double

        DropTable = Nothing
        DeleteTable = 0
        SelColumnsArray = New ArrayList
        ColumnsArray = New ArrayList
        InsCol = New ArrayList
        InsertColumnsArray = New ArrayList
        CondCol = New ArrayList
        strTable = Table(0).ToString
        ' Only Table(0) is resolved. An unregistered alias yields an empty real name, which is
        ' passed on to the drop call as it is.
        strTableReal = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, strTable) ' Obtain the real table name from the Tablename and read it in here
        ColumnsArray.Clear()
        ColumnsArray.Add(strTableReal)
        DeleteTable = Me.m_instanz.DropTable(ProviderNr, ProviderSystemname, constr, ColumnsArray)
        ' Existence is checked physically, not through the alias catalog. If the drop did not take
        ' effect, the catalog rows stay in place and the alias still resolves.
        TableExist = Me.m_instanz.TableExist(ProviderNr, ProviderSystemname, constr, ColumnsArray)
        ' Delete the table specifications in MySysTableDef
        If TableExist = False Then
            DeleteRows = 0
            SelColumnsArray.Clear()
            SelColumnsArray.Add("MySysTableDef")
            InsertColumnsArray.Clear()
            InsertColumnsArray.Add("MySysTableDef")
            InsertColumnsArray.Add("*")
            CondCol.Clear()
            CondCol.Add("MySysTableDef")
            CondCol.Add("Tab_Real")
            CondCol.Add("=")
            CondCol.Add("'" + Replace(strTableReal, "'", "''") + "'")
            ' Removes the MySysTableDef row whose Tab_Real equals the real name, with quotes
            ' doubled as in the lookups.
            DeletedRows = Me.m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, SelColumnsArray, CondCol)
            ' Delete the column specifications in MySysColumnDef for that table
            DeleteRows = 0
            SelColumnsArray.Clear()
            SelColumnsArray.Add("MySysColumnDef")
            InsertColumnsArray.Clear()
            InsertColumnsArray.Add("MySysColumnDef")
            InsertColumnsArray.Add("*")
            CondCol.Clear()
            CondCol.Add("MySysColumnDef")
            CondCol.Add("Tab_Real")
            CondCol.Add("=")
            CondCol.Add("'" + Replace(strTableReal, "'", "''") + "'")
            ' Removes every MySysColumnDef record for that table, so column aliases of the dropped
            ' table can no longer be resolved.
            DeletedRows = Me.m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, SelColumnsArray, CondCol)
        End If
        Return DeleteTable
    End Function

    ''' <summary>
    ''' Resolves the alias in Table(0) and calls DeleteWhere on the real table with no condition.
    ''' The value returned is the local DeleteTable, which stays 0. The count from DeleteWhere is
    ''' kept only in DeleteRows.
    ''' </summary>
    Public Function ClearTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList) As Double
        Dim Columns As Integer
        Dim ColumnsArray As ArrayList
        Dim SelColumnsArray As ArrayList
        Dim InsertColumnsArray As ArrayList
        Dim InsCol As ArrayList
        Dim CondCol As ArrayList
        Dim strTable As String
        Dim strTableReal As String
        Dim DeleteTable As Double
        Dim ProviderType As Integer
        Dim DeleteRows As Double

        ClearTable = Nothing
        DeleteTable = 0
        SelColumnsArray = New ArrayList
        ColumnsArray = New ArrayList
        InsCol = New ArrayList
        InsertColumnsArray = New ArrayList
        CondCol = New ArrayList
        strTable = Table(0).ToString
        strTableReal = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, strTable) ' Obtain the real table name from the Tablename and read it in here
        ColumnsArray.Clear()
        ColumnsArray.Add(strTableReal)
        DeleteRows = Me.m_instanz.DeleteWhere(ProviderNr, ProviderSystemname, constr, ColumnsArray, Nothing)
        Return DeleteTable
    End Function


    ''' <summary>
    ''' Checks existence at alias level. It returns True when MySysTableDef holds a row whose
    ''' trimmed Tab_Alias matches Table(0) case-insensitively. The physical table itself is not
    ''' checked. An empty list or any other exception gives False.
    ''' </summary>
    Public Function TableExist(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal Table As ArrayList) As Boolean
        Dim strTable As String
        Dim strTableReal As String
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim CondCol As New ArrayList
        Dim blnExists As Boolean

        blnExists = False
        Try
            strTable = Table(0).ToString
            strTableReal = GetTableNameFromAlias(ProviderNr, ProviderSystemname, constr, strTable)
            If strTableReal = "" Then
                blnExists = False
            Else
                blnExists = True
            End If
        Catch ex As System.Exception
            ' Here we go if something goes wrong => we will return a false value
        End Try

        Return blnExists

    End Function

    ''' <summary>
    ''' Finds the real column name for a column alias within one real table. Two conditions are
    ''' joined by an AND token in CondCol: Col_Alias equals the alias and Tab_Real equals the table.
    ''' For example, the ID alias within T8 resolves to T8_C1. It returns an empty string when
    ''' nothing matches.
    ''' </summary>
    Private Function GetColumnNameFromAlias(ByVal ProviderNr As Integer, ByVal ProviderSystemName As String, ByVal constr As String, ByVal TablenameReal As String, ByVal Columnname As String) As String
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim InsValue As New ArrayList
        Dim CondCol As New ArrayList
        Dim SysTableID As Double
        Dim m_dataTable As DataTable
        Dim strColumn As String
        Dim row As DataRow
        Dim ColumnNameReal As String = ""

        m_dataTable = New DataTable
        strColumn = Columnname
        TableArray.Add("MySysColumnDef")
        SelTableArray.Add("MySysColumnDef")
        SelTableArray.Add("Col_Real")
        SelTableArray.Add("MySysColumnDef")
        SelTableArray.Add("Col_Alias")
        CondCol.Add("MySysColumnDef")
        CondCol.Add("Col_Alias")
        CondCol.Add("=")
        CondCol.Add("'" + Replace(strColumn, "'", "''") + "'")
        CondCol.Add("AND")
        CondCol.Add("MySysColumnDef")
        CondCol.Add("Tab_Real")
        CondCol.Add("=")
        CondCol.Add("'" + Replace(TablenameReal, "'", "''") + "'")

        m_dataTable = Me.m_instanz.SelectWhere(ProviderNr, ProviderSystemName, constr, TableArray, SelTableArray, CondCol, Nothing, Nothing)
        Try
            For Each row In m_dataTable.Rows
                ' As with table names, values are trimmed and compared case-insensitively because
                ' of nchar padding. If several rows match, the last one wins.
                If Trim(row.Item("Col_Alias").ToString()).ToUpper = strColumn.ToUpper Then
                    ColumnNameReal = Trim(row.Item("Col_Real").ToString())
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
        TableArray = Nothing
        SelTableArray = Nothing
        CondCol = Nothing
        Return ColumnNameReal
    End Function

    ''' <summary>
    ''' The reverse of GetColumnNameFromAlias: it finds the alias recorded for a real column name.
    ''' With TryWithoutTable set, the Tab_Real condition is left out, so a record from any table
    ''' with that real column name can match, and the last one read wins. Columns made by
    ''' CreateDefaultTable carry their table's real name as prefix, so they stay distinct across
    ''' those tables.
    ''' </summary>
    Public Function GetColumnAliasFromReal(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal TablenameReal As String, ByVal ColumnnameReal As String, Optional ByVal TryWithoutTable As Boolean = False) As String
        Dim TableArray As New ArrayList
        Dim SelTableArray As New ArrayList
        Dim InsCol As New ArrayList
        Dim CondCol As New ArrayList
        Dim row As DataRow
        Dim m_dataTable As DataTable
        Dim i As Integer
        Dim ColumnAlias As String = ""
        Dim strColumn As String

        m_dataTable = New DataTable
        strColumn = ColumnnameReal
        TableArray.Add("MySysColumnDef")
        SelTableArray.Add("MySysColumnDef")
        SelTableArray.Add("Col_Real")
        SelTableArray.Add("MySysColumnDef")
        SelTableArray.Add("Col_Alias")
        CondCol.Add("MySysColumnDef")
        CondCol.Add("Col_Real")
        CondCol.Add("=")
        CondCol.Add("'" + Replace(strColumn, "'", "''") + "'")
        If TryWithoutTable = False Then
            CondCol.Add("AND")
            CondCol.Add("MySysColumnDef")
            CondCol.Add("Tab_Real")
            CondCol.Add("=")
            CondCol.Add("'" + Replace(TablenameReal, "'", "''") + "'")
        End If
        m_dataTable = Me.m_instanz.SelectWhere(ProviderNr, ProviderSystemname, constr, TableArray, SelTableArray, CondCol, Nothing, Nothing)
        Try
            For Each row In m_dataTable.Rows
                ' Client-side recheck, trimmed and case-insensitive. An empty string is returned
                ' when no record matches.
                If Trim(row.Item("Col_Real").ToString()).ToUpper = strColumn.ToUpper Then
                    ColumnAlias = Trim(row.Item("Col_Alias").ToString())
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
        TableArray = Nothing
        SelTableArray = Nothing
        CondCol = Nothing
        Return ColumnAlias
    End Function

End Class
