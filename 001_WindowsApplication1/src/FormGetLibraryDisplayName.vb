''' <summary>
''' When the button is clicked, passes "9.1" and the text in TextBox1 to
''' Get_Cadstar_LibraryDisplayName and writes the result back into TextBox1.
''' </summary>
Public Class FormGetLibraryDisplayName

    Private Sub cmdGetLibraryDisplayName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibraryDisplayName.Click

        Dim libs1 As New CCSvb_Libraries_L1
        Dim DisplayName As String
        Dim inputLibName As String

        inputLibName = TextBox1.Text

        DisplayName = libs1.Get_Cadstar_LibraryDisplayName("9.1", inputLibName)

        ' The result replaces the typed name, so a second click looks up the returned display name
        ' instead of the original input.
        TextBox1.Text = DisplayName

    End Sub

    Private Sub FormGetLibraryDisplayName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub FormGetLibraryDisplayName_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
