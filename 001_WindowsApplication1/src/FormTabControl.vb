''' <summary>
''' A form class whose body declares no fields, handlers or other members.
''' </summary>
Public Class FormTabControl

End Class
