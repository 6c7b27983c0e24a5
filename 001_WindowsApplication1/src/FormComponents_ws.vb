''' <summary>
''' Declares a public class with no members, holding no state or behavior.
''' </summary>
Public Class FormComponents_ws

End Class
