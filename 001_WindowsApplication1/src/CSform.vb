Namespace CSform

    Public Class CCommon

        ''' <summary>
        ''' The provider numbers whose schema.ini table CSchemaIni builds: Access (Jet) and the
        ''' SQL Server connection that the connect dialog chooses by default.
        ''' </summary>
        Public Enum ProviderNumber
            Access = 1
            ODBC = 5
        End Enum

    End Class

End Namespace
