''' <summary>
''' Acts as a launcher: each of the ten button click handlers calls Show on one matching form object
''' and does nothing else. No state is kept or shared here, and the buttons can be clicked in any
''' order.
''' </summary>
Public Class CadstarClass_Check

    Private Sub cmdCadstarApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCadstarApp.Click
        ' Show opens the form modelessly, so this handler returns at once and this form stays
        ' usable while others are open.
        FormCadstarApp_ws.Show()
    End Sub

    Private Sub cmdLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLibrary.Click
        FormLibrary_ws.Show()
    End Sub

    Private Sub cmdLibraries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLibraries.Click
        FormLibraries_ws.Show()
    End Sub

    Private Sub cmdParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParts.Click
        FormParts_ws.Show()
    End Sub

    Private Sub cmdPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPart.Click
        FormPart_ws.Show()
    End Sub

    Private Sub cmdComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComponents.Click
        FormComponents_ws.Show()
    End Sub

    Private Sub cmdComponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComponent.Click
        FormComponent_ws.Show()
    End Sub

    Private Sub cmdNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNets.Click
        FormNets_ws.Show()
    End Sub

    Private Sub cmdNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNet.Click
        FormNet_ws.Show()
    End Sub

    Private Sub cmdDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDesign.Click
        ' No data goes to the opened form, which must get whatever it needs on its own.
        FormDesign_ws.Show()
    End Sub

End Class
