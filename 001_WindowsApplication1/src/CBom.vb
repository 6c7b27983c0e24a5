''' <summary>
''' Builds a bill-of-materials schema through CDbCom_L1: a title table, a head table that refers to
''' the title table, and four value tables that each refer to the head table. CreateBomTables
''' creates each table with CreateDefaultTable and then adds its columns with AddColumns. It goes
''' parent first, so the referenced table exists before CreateFK links the child to it. CreateFK
''' builds the lists that CdbCom_L1.CreateIndex expects and retries with a numbered constraint name
''' until the call returns a nonzero code. It throws InvalidOperationException when no link can be
''' made.
''' </summary>
Public Class CBom

    ''' <summary>
    ''' Names of the six tables, in the order CreateBomTables creates them; each value table below
    ''' refers only to the head table.
    ''' </summary>
    Private m_strTabBomTitle As String = "BomTitel"
    Private m_strTabBomHead As String = "BomHead"
    Private m_strTabBomValue1 As String = "BomValue1"
    Private m_strTabBomValue2 As String = "BomValue2"
    Private m_strTabBomValue3 As String = "BomValue3"
    Private m_strTabBomValue4 As String = "BomValue4"

    ''' <summary>
    ''' Column names reused across tables, so the same name, for example the description column,
    ''' appears in both the title and the head table.
    ''' </summary>
    Private m_strColName As String = "SYSTEM_MRPLINK_Name"
    Private m_strColValue As String = "SYSTEM_MRPLINK_Value"
    Private m_strColDescription As String = "SYSTEM_MRPLINK_Description"

    ''' <summary>
    ''' These initializers read the table-name fields declared above them, so they must stay below
    ''' those fields. They give the same text CreateFK builds as its Name, so the column added here
    ''' is the one the link is made on.
    ''' </summary>
    Private m_strFKColBomTitel As String = "SYSTEM_MRPLINK_FK_" & m_strTabBomTitle
    Private m_strFKColBomHead As String = "SYSTEM_MRPLINK_FK_" & m_strTabBomHead

    Private m_strColTabValLocation As String = "SYSTEM_MRPLINK_TabValLocation"
    Private m_strColIsBomList As String = "SYSTEM_MRPLINK_IsBomList"
    Private m_strColVersionMajor As String = "SYSTEM_MRPLINK_Major"
    Private m_strColVersionMinor As String = "SYSTEM_MRPLINK_Minor"
    Private m_strColVersionBuild As String = "SYSTEM_MRPLINK_Build"
    Private m_strColVersionRevision As String = "SYSTEM_MRPLINK_Revision"

    ''' <summary>
    ''' Shared id column from CDbCom_L1; CreateFK passes it as the referenced column of every link.
    ''' </summary>
    Private m_strID As String = CDbCom_L1.g_strColID
    Private m_strCreatedBy As String = CDbCom_L1.g_strColCreatedBy
    Private m_strCreated As String = CDbCom_L1.g_strCreated
    Private m_strModifiedBy As String = CDbCom_L1.g_strColModifiedBy
    Private m_strModified As String = CDbCom_L1.g_strColModified

    ''' <summary>
    ''' Creates all six tables and their links in one fixed order: title, head, then value tables 1
    ''' to 4. It stops with an exception at the first link that CreateFK reports as failed, leaving
    ''' the tables created so far in place.
    ''' </summary>
    Sub CreateBomTables(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String)

        Dim objDbL1 As New CDbCom_L1()

        Dim Tables As New ArrayList
        Dim Columns1 As New ArrayList
        Dim l_blnRet As Boolean

        Dim ErrCode As Double

        Tables.Clear()
        Tables.Add(m_strTabBomTitle)
        ' This result is overwritten by the following AddColumns call before anything reads it, so
        ' only the AddColumns code of each table decides whether a link is made.
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        ' Columns1 is a flat list read in groups of four: table, column, SQL type, default clause.
        ' For example, the second group here adds a varchar(2048) description with DEFAULT '' to
        ' the title table.
        Columns1.Clear()
        Columns1.Add(m_strTabBomTitle)
        Columns1.Add(m_strColName)
        Columns1.Add("varchar(1024)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomTitle)
        Columns1.Add(m_strColDescription)
        Columns1.Add("varchar(2048)")
        Columns1.Add("DEFAULT ''")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        Tables.Clear()
        Tables.Add(m_strTabBomHead)
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        Columns1.Clear()
        ' The link column is a Uniqueidentifier with an empty default clause, unlike the text
        ' columns that default to ''.
        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strFKColBomTitel)
        Columns1.Add("Uniqueidentifier")
        Columns1.Add("")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColDescription)
        Columns1.Add("varchar(2048)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColTabValLocation)
        Columns1.Add("varchar(1000)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColVersionMajor)
        Columns1.Add("varchar(1000)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColVersionMinor)
        Columns1.Add("varchar(1000)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColVersionBuild)
        Columns1.Add("varchar(1000)")
        Columns1.Add("DEFAULT ''")

        Columns1.Add(m_strTabBomHead)
        Columns1.Add(m_strColVersionRevision)
        Columns1.Add("varchar(1000)")
        Columns1.Add("DEFAULT ''")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        ' A nonzero AddColumns code is what starts CreateFK here; with a zero code the head table
        ' gets its columns but no link to the title table.
        If ErrCode <> 0 Then

            ' Links head to title, for example through the column SYSTEM_MRPLINK_FK_BomTitel and a
            ' constraint first tried as FK_BomTitel_0.
            l_blnRet = CreateFK(ProviderNr, ProviderSystemname, constr, m_strTabBomHead, m_strTabBomTitle, True)
            If Not l_blnRet Then Throw New InvalidOperationException("Foreign key could not be created on " & m_strTabBomHead)

        End If


        Tables.Clear()
        Tables.Add(m_strTabBomValue1)
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        Columns1.Clear()
        ' Value tables 1 to 4 repeat the same two columns and the same link to the head table;
        ' only the table name changes between the blocks.
        Columns1.Add(m_strTabBomValue1)
        Columns1.Add(m_strFKColBomHead)
        Columns1.Add("Uniqueidentifier")
        Columns1.Add("")

        Columns1.Add(m_strTabBomValue1)
        Columns1.Add(m_strColIsBomList)
        ' IsBomList is a bit column whose default clause is written as the string 'FALSE'.
        Columns1.Add("bit")
        Columns1.Add("DEFAULT 'FALSE'")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        If ErrCode <> 0 Then

            l_blnRet = CreateFK(ProviderNr, ProviderSystemname, constr, m_strTabBomValue1, m_strTabBomHead, True)
            If Not l_blnRet Then Throw New InvalidOperationException("Foreign key could not be created on " & m_strTabBomValue1)

        End If

        Tables.Clear()
        Tables.Add(m_strTabBomValue2)
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        Columns1.Clear()
        Columns1.Add(m_strTabBomValue2)
        Columns1.Add(m_strFKColBomHead)
        Columns1.Add("Uniqueidentifier")
        Columns1.Add("")

        Columns1.Add(m_strTabBomValue2)
        Columns1.Add(m_strColIsBomList)
        Columns1.Add("bit")
        Columns1.Add("DEFAULT 'FALSE'")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        If ErrCode <> 0 Then

            l_blnRet = CreateFK(ProviderNr, ProviderSystemname, constr, m_strTabBomValue2, m_strTabBomHead, True)
            If Not l_blnRet Then Throw New InvalidOperationException("Foreign key could not be created on " & m_strTabBomValue2)

        End If

        Tables.Clear()
        Tables.Add(m_strTabBomValue3)
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        Columns1.Clear()
        Columns1.Add(m_strTabBomValue3)
        Columns1.Add(m_strFKColBomHead)
        Columns1.Add("Uniqueidentifier")
        Columns1.Add("")

        Columns1.Add(m_strTabBomValue3)
        Columns1.Add(m_strColIsBomList)
        Columns1.Add("bit")
        Columns1.Add("DEFAULT 'FALSE'")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        If ErrCode <> 0 Then

            l_blnRet = CreateFK(ProviderNr, ProviderSystemname, constr, m_strTabBomValue3, m_strTabBomHead, True)
            If Not l_blnRet Then Throw New InvalidOperationException("Foreign key could not be created on " & m_strTabBomValue3)

        End If

        Tables.Clear()
        Tables.Add(m_strTabBomValue4)
        ErrCode = objDbL1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, Tables, False)

        Columns1.Clear()
        Columns1.Add(m_strTabBomValue4)
        Columns1.Add(m_strFKColBomHead)
        Columns1.Add("Uniqueidentifier")
        Columns1.Add("")

        Columns1.Add(m_strTabBomValue4)
        Columns1.Add(m_strColIsBomList)
        Columns1.Add("bit")
        Columns1.Add("DEFAULT 'FALSE'")

        ErrCode = objDbL1.AddColumns(ProviderNr, ProviderSystemname, constr, Tables, Columns1)

        If ErrCode <> 0 Then

            l_blnRet = CreateFK(ProviderNr, ProviderSystemname, constr, m_strTabBomValue4, m_strTabBomHead, True)
            If Not l_blnRet Then Throw New InvalidOperationException("Foreign key could not be created on " & m_strTabBomValue4)

        End If

    End Sub
    ''' <summary>
    ''' Tries to link TableName to RefTableName on the column SYSTEM_MRPLINK_FK_ plus RefTableName,
    ''' referencing the id column of RefTableName. It returns True as soon as CreateIndex returns a
    ''' nonzero code, and False if every numbered attempt returns zero.
    ''' </summary>
    Private Function CreateFK(ByVal ProviderNr As Integer,
                               ByVal ProviderSystemname As String,
                               ByVal constr As String,
                               ByVal TableName As String,
                               ByVal RefTableName As String, Optional ByVal Cascade As Boolean = True) As Boolean
        Dim objDbL1 As New CDbCom_L1()
        Dim manyTables As New ArrayList
        Dim Tables As ArrayList
        Dim ForeignKeyTables As ArrayList
        Dim ForeignKeyRefTables As ArrayList
        Dim ForeignKeys As ArrayList
        Dim ErrCode As Double
        Dim Name As String

        ' Must equal the column name that CreateBomTables added, for example
        ' SYSTEM_MRPLINK_FK_BomHead when RefTableName is BomHead.
        Name = "SYSTEM_MRPLINK_FK_" & RefTableName
        Tables = New ArrayList
        ForeignKeys = New ArrayList
        ForeignKeyTables = New ArrayList
        ForeignKeyRefTables = New ArrayList
        ' manyTables names the table the index is created on. Tables pairs that table with its
        ' link column, and ForeignKeyRefTables pairs the referenced table with its id column.
        manyTables.Clear()
        manyTables.Add(TableName)
        Tables.Clear()
        Tables.Add(TableName)
        Tables.Add(Name)
        ForeignKeyTables.Clear()
        ForeignKeyTables.Add(RefTableName)
        ForeignKeyRefTables.Clear()
        ForeignKeyRefTables.Add(RefTableName)
        ForeignKeyRefTables.Add(m_strID)
        ForeignKeys.Clear()
        Dim iSeq As Integer = 0
        ErrCode = 0

        ' iSeq runs from 0 to 100000, so there are at most 100001 CreateIndex calls before the
        ' loop gives up.
        Do While (ErrCode = 0 And iSeq <= 100000)
            'Try to avoid collisions by adding a digit to the name of the FK
            ForeignKeys.Clear()
            ' Each attempt gets a new constraint name: FK_BomHead_0, then FK_BomHead_1, and so on,
            ' while the table and column lists stay the same.
            ForeignKeys.Add("FK_" & RefTableName & "_" & iSeq)

            ' Cascade picks the same rule for both constraint arguments, either Cascade or
            ' NoAction; every call from CreateBomTables passes True.
            If Cascade Then
                ErrCode = objDbL1.CreateIndex(ProviderNr,
                                            ProviderSystemname,
                                            constr,
                                            manyTables,
                                            Tables,
                                            ForeignKeys,
                                            CDbCom_L1.eIndexType.ForeignKey,
                                            ForeignKeyTables,
                                            ForeignKeyRefTables,
                                            CDbCom_L1.eFKConstraint.Cascade,
                                            CDbCom_L1.eFKConstraint.Cascade,
                                            "'No Value'",
                                            "'No Value'")
            Else
                ErrCode = objDbL1.CreateIndex(ProviderNr,
                                            ProviderSystemname,
                                            constr,
                                            manyTables,
                                            Tables,
                                            ForeignKeys,
                                            CDbCom_L1.eIndexType.ForeignKey,
                                            ForeignKeyTables,
                                            ForeignKeyRefTables,
                                            CDbCom_L1.eFKConstraint.NoAction,
                                            CDbCom_L1.eFKConstraint.NoAction,
                                            "'No Value'",
                                            "'No Value'")
            End If


            ' Only a zero code moves on to the next suffix; a nonzero code leaves iSeq as it is
            ' and ends the loop.
            If ErrCode = 0 Then
                iSeq = iSeq + 1
            End If

        Loop

        ' A zero code here can only mean that iSeq passed 100000, so the function reports failure;
        ' any nonzero code reports success.
        If ErrCode = 0 Then
            CreateFK = False
        Else
            CreateFK = True
        End If


    End Function

End Class
