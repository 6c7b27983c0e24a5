''' <summary>
''' The parts window of the CAD libraries. In its DbTree format it shows the library tree kept in
''' the database (CMyApp.g_LibTreeTable).
''' </summary>
Public Class FormReadParts

    Public Enum eShowFormat
        DbTree
    End Enum

    Private _ShowFormat As eShowFormat = eShowFormat.DbTree

    Public Property ShowFormat() As eShowFormat
        Get
            Return _ShowFormat
        End Get
        Set(ByVal value As eShowFormat)
            _ShowFormat = value
        End Set
    End Property

    Private Sub FormReadParts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _ShowFormat = eShowFormat.DbTree Then
            Dim tree As New ControlLibrary.CControls.CadstarTree
            tree.Providernumber = CDbCom.g_Providernummer
            tree.ProviderSystemname = CDbCom.g_ProviderSystemName
            tree.ConnectionString = CDbCom.g_ConnectionString
            tree.SourceTable = CMyApp.g_LibTreeTable
            tree.Initialize(trvLibTree, Nothing, "", "")
            tree.FillTree()
        End If
    End Sub

End Class
