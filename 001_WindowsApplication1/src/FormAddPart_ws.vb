''' <summary>
''' A test window of the CAD application's classes, as the other *_ws forms; its designer adds no controls.
''' </summary>
Public Class FormAddPart_ws

End Class
