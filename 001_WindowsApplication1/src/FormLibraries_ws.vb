''' <summary>
''' Its button shows the FormGetLibraryDisplayName default instance without blocking this form.
''' </summary>
Public Class FormLibraries_ws

    Private Sub cmdGetLibraryDisplayName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibraryDisplayName.Click
        FormGetLibraryDisplayName.Show()
    End Sub
End Class
