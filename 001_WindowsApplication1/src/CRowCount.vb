''' <summary>
''' The row counter of FormMain's search; FormMain keeps one instance.
''' </summary>
Public Class CRowCount

End Class
