''' <summary>
''' Keeps a name and measures elapsed time. Start stores the current time, and each read of Stopped
''' returns the rounded milliseconds since then as an Integer, which CInt cannot hold beyond about
''' 24 days. NameNeu returns its argument with " Du" appended.
''' </summary>
Public Class Class1

    Private _Name As String
    Private _StartTime As Date
    Private _Mytime As Date
    Private _EndTime As Date

    Private _span As TimeSpan

    Public Property Name() As String
        Get
            Name = _Name
        End Get
        Set(ByVal strName As String)
            _Name = strName
        End Set
    End Property

    Public Sub Start()
        _StartTime = Now
    End Sub

    Public ReadOnly Property Stopped() As Integer
        Get
            _span = Now.Subtract(_StartTime)
            Return CInt(Format(_span.TotalMilliseconds))
        End Get
    End Property

    Public Function NameNeu(ByVal strName As String) As String
        strName &= " Du"
        NameNeu = strName
    End Function
End Class
