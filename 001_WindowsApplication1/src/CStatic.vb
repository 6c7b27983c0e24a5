''' <summary>
''' Gives the whole application shared instances of several forms, a menu control object and a
''' timer; all are created together when any shared member of the class is first used.
''' </summary>
Friend Class CStatic

    Public Shared StandardForm1 As New Form1
    Public Shared StandardFormDocking As New WindowControls.FormDockShow
    Public Shared StandardForm2 As New Form2
    Public Shared StandardFormDatagridView As New FormDatagridView
    Public Shared StandardFormTabellenErzeugen As New FormTabellenErzeugen
    Public Shared StandardFormMaster As New FormMaster
    ''' <summary>
    ''' This is a separate instance from StandardFormConnect_to_Server, though both use the same
    ''' form type.
    ''' </summary>
    Public Shared StandardFormDbWahl As New FormConnect_to_Server
    Public Shared StandardFormConnect_to_Server As New FormConnect_to_Server
    Public Shared m_inst_Control As New CControls.MenuControls
    Public Shared m_Timer As New CTimeSpan

    Public Shared Function TxtAusgabe(ByVal text As String, ByVal Ausgabeort As String) As Int32
        TxtAusgabe = -1


    End Function

    ''' <summary>
    ''' Stays Nothing until some code assigns it.
    ''' </summary>
    Public Shared Tabelle As String

End Class
