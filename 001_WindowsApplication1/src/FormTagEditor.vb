''' <summary>
''' Form with an empty load handler and no behaviour of its own.
''' </summary>
Public Class FormTagEditor

    Private Sub FormTagEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
