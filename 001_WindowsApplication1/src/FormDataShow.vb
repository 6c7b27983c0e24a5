''' <summary>
''' The data window that FormMaster opens beside the library tree (MrplinkFormsOpen).
''' </summary>
Public Class FormDataShow

End Class
