' Declares the FormParts_ws form, whose Load handler does nothing.
Imports ControlLibrary
Public Class FormParts_ws
    Private Sub FormParts_ws_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
