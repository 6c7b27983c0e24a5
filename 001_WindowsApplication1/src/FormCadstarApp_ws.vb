
''' <summary>
''' Button handlers that connect to the CADSTAR application, show the current design name, or open
''' other forms. The two handlers that talk to the application each build their own CCSvb_CadstarApp
''' and ocsName on every click with the fixed version "9.1", so no connection state is kept between
''' clicks.
''' </summary>
Public Class FormCadstarApp_ws

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim gb_CCadstarApp As New CCSvb_CadstarApp
        Dim ocsName As CCadstarApp
        Dim version As String = "9.1"
        ' The Boolean result of the connect call alone picks which message Label1 shows.
        If gb_CCadstarApp.ConnectToCadstar(version, ocsName) = True Then
            Label1.Text = "Connect was successful"
        Else
            Label1.Text = "NO Connect"
        End If
    End Sub


    Private Sub cmdGetDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetDesign.Click
        Dim gb_Design As New CCSvb_Design
        Dim gb_CCadstarApp As New CCSvb_CadstarApp
        Dim ocsName As CCadstarApp
        Dim DesignName As String
        Dim version As String = "9.1"
        ' Connects first so the name query gets the same version and ocsName; only the name call's
        ' result reaches Label1.
        gb_CCadstarApp.ConnectToCadstar(version, ocsName)

        DesignName = gb_Design.Get_Cadstar_Design_Name(version, ocsName)
        Label1.Text = DesignName
    End Sub

    Private Sub cmdAddPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPart.Click
        ' Show on the form's default instance brings up the same instance on repeated clicks while
        ' it stays open.
        FormAddPart_ws.Show()
    End Sub


    Private Sub cmdGetInitialDesignPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetInitialDesignPath.Click
        FormGetInitialDesignPath.Show()
    End Sub

    Private Sub cmdGetLibraryPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibraryPath.Click
        FormGetLibraryPath.Show()

    End Sub

    Private Sub cmdGetLibrariePaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetLibrariePaths.Click
        FormGetLibrariePaths.Show()
    End Sub


    Private Sub cmdGetImageForSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetImageForSymbol.Click
        FormGetImageSymbole.Show()
    End Sub
End Class
