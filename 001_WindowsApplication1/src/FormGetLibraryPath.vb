''' <summary>
''' When the button is clicked, shows in TextBox1 the library path returned for "9.1".
''' </summary>
Public Class FormGetLibraryPath

    Private Sub cmdGetLibraryPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibraryPath.Click

        Dim capp1 As New CCSvb_CadstarApp_L1
        Dim p As String

        p = capp1.Get_Cadstar_LibraryPath("9.1")

        Me.TextBox1.Text = p

    End Sub
End Class
