''' <summary>
''' The start-up window of FormDataMaster: the welcome page, and the progress of the start in its
''' status strip.
''' </summary>
Public Class FormOnlyWebBrowser

End Class
