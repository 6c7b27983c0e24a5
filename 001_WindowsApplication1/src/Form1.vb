''' <summary>
''' The MDI test window that FormMaster's "form1" item opens.
''' </summary>
Public Class Form1

End Class
