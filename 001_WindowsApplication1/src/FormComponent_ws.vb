''' <summary>
''' Declares a memberless class whose Public access lets other assemblies use it as well.
''' </summary>
Public Class FormComponent_ws

End Class
