''' <summary>
''' A window with one grid, which FormFilterTest and FormTabellenErzeugen fill.
''' </summary>
Public Class FormDatagridView

End Class
