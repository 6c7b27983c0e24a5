' Declares the option sets used by the class and replaces NULLs in one column with a blank value
' that fits its datatype. InitializeNullFields resolves the table and column names through
' GetRealName and asks a CDbCom instance whether the column holds character or numeric data. It
' then builds three lists and passes them to UpdateWhere. The lists are the table to update, the
' SET target with its value, and the WHERE test "column is NULL".
Imports System.Data.Odbc
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.Common

Partial Class CDbCom_L1

#Region "Enumerators"
    Public Enum eFKConstraint As Integer
        Cascade = 1
        NoAction = 2
        SetDefault = 3
        SetNull = 4
    End Enum

    Public Enum eIndexType As Integer
        PrimaryKey = 1
        Unique = 2
        ForeignKey = 3
    End Enum

    Enum eAction
        RemoveOld = 0
        AddNew = 1
        Both = 2
    End Enum

    Enum eCharacterFormat
        ASCII = 0
        ANSI = 1
        UTF8 = 2
        DefaultCharSet = 3
    End Enum

    Public Enum eAggregateType As Integer
        Max = 1
        Min = 2
        Count = 3
        AVG = 4
    End Enum

#End Region

    ''' <summary>
    ''' Returns True once the update has been issued for a character or numeric column. Returns
    ''' False for any other datatype or any exception. The row count UpdateWhere returns in iCnt is
    ''' never read.
    ''' </summary>
    Public Function InitializeNullFields(ByVal ProviderNr As Integer, ByVal ProviderSystemname As String, ByVal constr As String, _
                                            ByVal TableName As String, ByVal ColumnName As String) As Boolean

        Dim lstSet As ArrayList
        Dim lstWhere As ArrayList
        Dim lstUpdate As ArrayList
        Dim bRetval As Boolean
        Dim destCommand As CDbCom
        Dim iCnt As Double
        Dim iCnt2 As Double
        destCommand = New CDbCom

        lstUpdate = New ArrayList
        lstWhere = New ArrayList
        lstSet = New ArrayList
        Dim realName As String
        Dim sSql = ""
        Dim realTableName As String


        Try
            lstUpdate.Clear()
            lstUpdate.Add(TableName)

            ' The WHERE list holds table, column, the operator text "is " and the value text
            ' "NULL", so the filter becomes "column is NULL".
            lstWhere.Clear()
            lstWhere.Add(TableName)
            lstWhere.Add(ColumnName)
            lstWhere.Add("is ")
            lstWhere.Add("NULL")

            lstSet.Clear()
            lstSet.Add(TableName)
            lstSet.Add(ColumnName)

            ' The resolved names are used only for the datatype checks, while the three lists keep
            ' the names passed in.
            realTableName = GetRealName(ProviderNr, ProviderSystemname, constr, TableName)
            realName = GetRealName(ProviderNr, ProviderSystemname, constr, TableName, ColumnName)

            Dim bIsChar As Boolean = destCommand.IsCharacterDatatype(ProviderNr, ProviderSystemname, constr, realTableName, realName)

            If bIsChar Then
                ' The quotes are part of the value, so a character column is set to an empty
                ' string literal.
                lstSet.Add("''")
                iCnt = UpdateWhere(ProviderNr, ProviderSystemname, constr, lstUpdate, lstSet, lstWhere)
                bRetval = True
            Else

                ' The numeric check runs only when the column is not a character type.
                bIsChar = destCommand.IsNumericalDatatype(ProviderNr, ProviderSystemname, constr, realTableName, realName)
                If bIsChar Then
                    lstSet.Add("0")
                    iCnt = UpdateWhere(ProviderNr, ProviderSystemname, constr, lstUpdate, lstSet, lstWhere)
                    bRetval = True
                Else
                    bRetval = False
                End If
            End If

        Catch ex As Exception
            bRetval = False
        End Try

        Return bRetval

    End Function


End Class
