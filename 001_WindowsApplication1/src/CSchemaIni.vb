Imports WindowsApplication1.CSform
Imports WindowsApplication1.CSform.CCommon
Imports System.IO
Imports System.Data.Odbc

Public Class CSchemaIni
    'This class is made for creation of schema.ini, which in folder of mdb handles DSN as csv-file.
    Private m_SchemaIniTableName As String = "MySchemaIniTables"
    ''' <summary>
    ''' Logical column names: the schema's alias, one line of that schema, and a class used to group
    ''' schemas. GetSchemaNames maps them to the database's real names before building raw SQL; the
    ''' other methods hand them to list-based helpers as they are.
    ''' </summary>
    Private m_Col1 As String = "SchemaAlias"
    Private m_Col2 As String = "Value"
    Private m_Col3 As String = "CsvClass"

    ''' <summary>
    ''' Returns True when the table already existed, or when both CreateDefaultTable and AddColumns
    ''' return a nonzero value. A zero from either call is taken as failure and gives False.
    ''' </summary>
    Public Function CreateSchemaIniTable(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String) As Boolean
        'Function returns if table is there.
        Const DontCheckWhetherTableExists As Boolean = False
        Dim MyDot_L1 As New CDbCom_L1
        Dim tempdouble As Double
        Dim TableExistsB As Boolean

        'We create a table in the mdb-file, so we have at least one valid table there to read later on, otherwise we get an access-error (no table to read from)
        Dim TablesAL As New ArrayList
        Dim ColDefAL As New ArrayList
        TablesAL.Add(m_SchemaIniTableName)
        ' TableExist gets a list holding the one table name.
        TableExistsB = MyDot_L1.TableExist(ProviderNr, ProviderSystemname, constr, TablesAL)
        If TableExistsB = True Then
        Else
            'Create table with column 1 for table name
            tempdouble = MyDot_L1.CreateDefaultTable(ProviderNr, ProviderSystemname, constr, TablesAL, DontCheckWhetherTableExists)
            If tempdouble = 0.0 Then
                TableExistsB = False
            Else
                'Add rest of columns
                Select Case ProviderNr
                    ' ColDefAL is a flat list with four entries per column: table, column, SQL
                    ' type and an empty string. For providers other than Access and ODBC it stays
                    ' empty, and AddColumns is still called with no columns.
                    Case ProviderNumber.Access, ProviderNumber.ODBC
                        ColDefAL.Add(m_SchemaIniTableName)
                        ColDefAL.Add(m_Col1)
                        ColDefAL.Add("varchar(256)")
                        ColDefAL.Add("")
                        ColDefAL.Add(m_SchemaIniTableName)
                        ColDefAL.Add(m_Col2)
                        ColDefAL.Add("varchar(1024)")
                        ColDefAL.Add("")
                        ColDefAL.Add(m_SchemaIniTableName)
                        ColDefAL.Add(m_Col3)
                        ColDefAL.Add("varchar(256)")
                        ColDefAL.Add("")

                End Select
                tempdouble = MyDot_L1.AddColumns(ProviderNr, ProviderSystemname, constr, TablesAL, ColDefAL)
                If tempdouble = 0.0 Then
                    TableExistsB = False
                Else
                    TableExistsB = True
                End If
            End If
        End If
        Return TableExistsB
    End Function

    ''' <summary>
    ''' Returns the distinct alias values as strings. An empty CsvClass means no class filter. If
    ''' the select returns Nothing, the list is empty. For other providers SQLstring stays empty.
    ''' </summary>
    Public Function GetSchemaNames(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, Optional ByVal CsvClass As String = "") As ArrayList
        'The method returns all schema-names as arraylist. They are all in 1 column.
        Dim res As ArrayList = New ArrayList
        Dim i As Integer
        Dim row As DataRow
        Dim SQLstring As String = ""
        Dim TableName As String
        Dim ColName1 As String
        Dim ColName2 As String
        Dim ColName3 As String
        Dim mydt As DataTable
        Dim MyDot_L1 As New CDbCom_L1
        Dim ALTA As New ArrayList
        Dim ALColNames As New ArrayList

        ' The SQL text below is built by hand, so the logical table and column names are first
        ' resolved to the names actually used in the database.
        TableName = MyDot_L1.GetRealName(ProviderNr, ProviderSystemname, constr, m_SchemaIniTableName)
        ColName1 = MyDot_L1.GetRealName(ProviderNr, ProviderSystemname, constr, m_SchemaIniTableName, m_Col1)
        ColName2 = MyDot_L1.GetRealName(ProviderNr, ProviderSystemname, constr, m_SchemaIniTableName, m_Col2)
        ColName3 = MyDot_L1.GetRealName(ProviderNr, ProviderSystemname, constr, m_SchemaIniTableName, m_Col3)

        Select Case ProviderNr
            Case ProviderNumber.Access, ProviderNumber.ODBC
                SQLstring = "SELECT DISTINCT [" & ColName1 & "]"   'Only select column col1
                SQLstring = SQLstring & " FROM [" & TableName & "]"
                If CsvClass = "" Then
                Else
                    ' Single quotes are doubled, so a class O'Neil becomes the literal 'O''Neil'
                    ' and cannot end the string early.
                    SQLstring = SQLstring & " WHERE [" & TableName & "].[" & ColName3 & "] = '" & CsvClass.Replace("'", "''") & "'"              'Only entries for current csvclass
                End If

        End Select

        mydt = MyDot_L1.MyOwnSelect_SQL(ProviderNr, ProviderSystemname, constr, SQLstring, False, False) 'Use myOwnSelect which reads actual dbnames instead of real names (because here are only columns in the directory)

        res.Clear()
        If mydt Is Nothing Then
        Else
            For Each row In mydt.Rows       'Read the col-name of every row 
                res.Add(row.Item(0).ToString)
            Next
        End If
        Return res

    End Function

    ''' <summary>
    ''' Returns the Value column of every row whose alias equals SchemaName(0); any further list
    ''' elements are ignored. Each result is one schema.ini line, ready for WriteSchemaIni.
    ''' </summary>
    Public Function GetSchema(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SchemaName As ArrayList, Optional ByVal OnlyColDefs As Boolean = False) As ArrayList
        'The method returns all required Col-Defs as arraylist.
        Dim res As ArrayList = New ArrayList
        Dim i As Integer
        Dim row As DataRow
        Dim mydt As DataTable
        Dim MyDot_L1 As New CDbCom_L1
        Dim TalAL As New ArrayList
        Dim ColAL As New ArrayList
        Dim WhereAL As New ArrayList
        Dim SortAL As New ArrayList


        TalAL.Add(m_SchemaIniTableName)
        ColAL.Add(m_SchemaIniTableName)
        ColAL.Add(m_Col2)

        'Condition
        WhereAL.Add(m_SchemaIniTableName)
        ' Condition list format: table, column, operator and a literal that is already quoted. An
        ' "AND" entry joins a second condition built the same way.
        WhereAL.Add(m_Col1)
        WhereAL.Add("=")
        WhereAL.Add("'" & SchemaName.Item(0).ToString.Replace("'", "''") & "'")

        ' With OnlyColDefs only values beginning with ColumnDef are returned, sorted as text. So
        ' ColumnDef10 sorts before ColumnDef2.
        If OnlyColDefs = True Then
            WhereAL.Add("AND")
            WhereAL.Add(m_SchemaIniTableName)
            WhereAL.Add(m_Col2)
            WhereAL.Add("LIKE")
            WhereAL.Add("'ColumnDef%'")

            SortAL.Add(m_SchemaIniTableName)
            SortAL.Add(m_Col2)
            SortAL.Add("Asc")

            mydt = MyDot_L1.SelectWhere(ProviderNr, ProviderSystemname, constr, TalAL, ColAL, WhereAL, SortAL, Nothing)
        Else
            mydt = MyDot_L1.SelectWhere(ProviderNr, ProviderSystemname, constr, TalAL, ColAL, WhereAL, Nothing, Nothing)
        End If

        res.Clear()
        If mydt Is Nothing Then
        Else
            For Each row In mydt.Rows       'Read the col-name of every row 
                res.Add(row.Item(0).ToString)
            Next
        End If
        Return res

    End Function


    ''' <summary>
    ''' Stores one row per SchemaDef entry, all with the same alias and CsvClass. An existing alias
    ''' is either deleted first (Replace) or makes the call return False without any change.
    ''' </summary>
    Public Function SaveSchema(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SchemaName As ArrayList, ByVal SchemaDef As ArrayList, ByVal CsvClass As String, Optional ByVal Replace As Boolean = True) As Boolean
        'If replace=true then it replaces, existing schluma and csvClass are not handled.
        'If replace=false then if schema is there it stops and gives False.
        'Returns if succesfull.
        'first delete all schemas with name "SchemaName"
        'then insert schema
        Dim param As New ArrayList
        Dim ParamWhere As New ArrayList
        Dim sRes As Boolean
        Dim AnzFields As Integer
        Dim MyDot_L1 As New CDbCom_L1
        Dim i As Integer
        Dim tempdouble As Double
        Dim TableAL As New ArrayList
        Dim WhereColDefAL As New ArrayList
        Dim ColDefAL As New ArrayList
        Dim WhereAL As New ArrayList
        Dim SchemaNameString As String = ""
        Dim AnzSchema As Integer
        Dim mydt As New DataTable
        TableAL.Add(m_SchemaIniTableName)

        SchemaNameString = SchemaName.Item(0).ToString
        AnzSchema = SchemaDef.Count

        ColDefAL.Add(m_SchemaIniTableName)
        ColDefAL.Add(m_Col2)

        WhereAL.Add(m_SchemaIniTableName)
        WhereAL.Add(m_Col1)
        WhereAL.Add("=")
        WhereAL.Add("'" & SchemaNameString.Replace("'", "''") & "'")
        mydt = MyDot_L1.SelectWhere(ProviderNr, ProviderSystemname, constr, TableAL, ColDefAL, WhereAL, Nothing, Nothing)

        ' With Replace the old rows are removed before the new ones are inserted. An empty
        ' SchemaDef therefore just deletes the schema and still returns True.
        If mydt.Rows.Count > 0 Then
            If Replace = True Then
                'Schema exists-> delete it
                WhereAL.Clear()
                WhereAL.Add(m_SchemaIniTableName)
                WhereAL.Add(m_Col1)
                WhereAL.Add("=")
                WhereAL.Add("'" & SchemaNameString.Replace("'", "''") & "'")
                tempdouble = MyDot_L1.DeleteWhere(ProviderNr, ProviderSystemname, constr, TableAL, WhereAL)
            Else
                Return False
            End If

        End If
        sRes = True

        For i = 0 To AnzSchema - 1
            param.Clear()
            ' Insert list format: table, column and quoted value for each of the three columns.
            param.Add(m_SchemaIniTableName)
            param.Add(m_Col1)
            param.Add("'" & SchemaNameString.Replace("'", "''") & "'")

            param.Add(m_SchemaIniTableName)
            param.Add(m_Col2)
            param.Add("'" & SchemaDef.Item(i).ToString.Replace("'", "''") & "'")

            param.Add(m_SchemaIniTableName)
            param.Add(m_Col3)
            param.Add("'" & CsvClass.Replace("'", "''") & "'")
            tempdouble = MyDot_L1.InsertInto(ProviderNr, ProviderSystemname, constr, TableAL, param)
            ' InsertInto returning less than 1 is treated as no row inserted, and the loop stops
            ' at the first such row.
            If tempdouble < 1.0 Then
                sRes = False
                Exit For
            End If
        Next i

        ' On failure every row under this alias is deleted, including rows inserted in this call.
        ' With Replace the old rows are already gone, so a failed save leaves no schema under that
        ' name.
        If sRes = False Then
            WhereAL.Clear()
            WhereAL.Add(m_SchemaIniTableName)
            WhereAL.Add(m_Col1)
            WhereAL.Add("=")
            WhereAL.Add("'" & SchemaNameString.Replace("'", "''") & "'")
            tempdouble = MyDot_L1.DeleteWhere(ProviderNr, ProviderSystemname, constr, TableAL, WhereAL)
        End If
        Return sRes

    End Function

    ''' <summary>
    ''' Writes each SchemaDef entry as one line of schema.ini in the folder given by FilePath(0).
    ''' Returns False if an existing file cannot be deleted or if any step throws.
    ''' </summary>
    Public Function WriteSchemaIni(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, ByVal SchemaDef As ArrayList, ByVal FilePath As ArrayList) As Boolean
        'Filepath list has 1 element: the path
        'SchemaDef-list has all lines for the current schema
        Dim Param As New ArrayList
        Dim TheValue As New ArrayList
        Dim sRes As Boolean
        Dim AnzFields As Integer
        Dim MyDot_L1 As New CDbCom_L1
        Dim i As Integer
        Dim tempdouble As Double
        Dim TableAL As New ArrayList
        Dim WhereColDefAL As New ArrayList
        Dim ColDefAL As New ArrayList
        Dim WhereAL As New ArrayList
        Dim PathName As String = ""
        Dim PathAndFileName As String
        Dim fs As IO.FileInfo
        Dim ts As IO.StreamWriter
        Dim LineCounter As Integer
        Dim AnzLine As Integer
        Dim FullPath As String
        Dim SchemaString As String = ""

        sRes = True
        Try
            'Write new header-file

            FullPath = FilePath.Item(0).ToString
            ' A trailing backslash is added when missing, so C:\Data becomes C:\Data\schema.ini.
            If FullPath.EndsWith("\") Then
            Else
                FullPath = FullPath & "\"
            End If

            PathAndFileName = FullPath & "schema.ini"

            fs = New FileInfo(PathAndFileName)
            ' The old file is deleted before a new one is created. If the delete throws, for
            ' example because the file is open, the method returns False at once and writes
            ' nothing.
            If fs.Exists = True Then
                Try
                    fs.Delete()
                Catch ex As Exception
                    'Yes file is in usage
                    sRes = False
                    Return sRes
                End Try
            End If
            AnzLine = SchemaDef.Count
            ' File.CreateText opens a new UTF-8 text file. An empty SchemaDef leaves an empty
            ' schema.ini.
            ts = File.CreateText(PathAndFileName)
            For LineCounter = 0 To AnzLine - 1
                ts.WriteLine(SchemaDef.Item(LineCounter).ToString)
            Next LineCounter
            ts.Close()

        Catch ex As Exception
            sRes = False
        End Try

        Return sRes

    End Function



End Class
