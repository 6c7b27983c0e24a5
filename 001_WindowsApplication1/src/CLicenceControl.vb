' Creates a registration table whose name is set through UserRegistrationTable. It uses the global
' provider and connection settings from CDbCom instead of parameters. CreateLicenceTable does
' nothing while the name is empty; otherwise it creates a default table and adds three text
' columns to it.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Collections
Public Class CLicenceControl

  Private _UserRegistrationTable As String = ""

  Public Property UserRegistrationTable() As String
    Get
      UserRegistrationTable = _UserRegistrationTable
    End Get
    Set(ByVal value As String)
      _UserRegistrationTable = value
    End Set
  End Property

  Public Function CreateLicenceTable() As Boolean

    Dim CDB As New CDbCom_L1
    Dim TableList, ColumnList As ArrayList
    Dim dSuccess As Double

    TableList = New ArrayList
    ColumnList = New ArrayList

    If Not Me._UserRegistrationTable = "" Then
      TableList.Clear()
      TableList.Add(Me._UserRegistrationTable)
      ColumnList.Clear()
      ColumnList.Add(Me._UserRegistrationTable)
      ColumnList.Add("Name")
      ColumnList.Add("varchar(1024)")
      ' Each four-entry group adds a varchar(1024) column with an empty-string default. No
      ' existence check is made before creation.
      ColumnList.Add("Default ''")
      ColumnList.Add(Me._UserRegistrationTable)
      ColumnList.Add("Filter")
      ColumnList.Add("varchar(1024)")
      ColumnList.Add("Default ''")
      ColumnList.Add(Me._UserRegistrationTable)
      ColumnList.Add("Type")
      ColumnList.Add("varchar(1024)")
      ColumnList.Add("Default ''")

      dSuccess = CDB.CreateDefaultTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, _
                                        CDbCom.g_ConnectionString, TableList, _
                                        False)
      ' Both results land in dSuccess and are not returned. With no Return statement, the function
      ' yields the Boolean default False.
      dSuccess = CDB.AddColumns(CDbCom.g_Providernummer, _
                                CDbCom.g_ProviderSystemName, _
                                CDbCom.g_ConnectionString, _
                                TableList, ColumnList)

    End If


  End Function

End Class
