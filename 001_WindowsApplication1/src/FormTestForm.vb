''' <summary>
''' Holds a text and a source address set by the caller through two properties. Setting MyText also
''' shows the text in RichTextBox1. The visit button hands MySourceSide to Process.Start only when
''' it is not empty, and any exception from starting it is swallowed without a message.
''' </summary>
Public Class FormTestForm

    Private _MyText As String
    Private _MySourceSide As String

    Private Sub FormTestForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Public Property MyText() As String
        Set(ByVal Value As String)
            _MyText = Value
            RichTextBox1.Text = _MyText
        End Set
        Get
            Return _MyText
        End Get

    End Property
    Public Property MySourceSide() As String
        Set(ByVal Value As String)
            _MySourceSide = Value

        End Set
        Get
            Return _MySourceSide
        End Get
    End Property


    Private Sub cmdVisitSide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVisitSide.Click
        Try
            If Not MySourceSide = "" Then
                System.Diagnostics.Process.Start(_MySourceSide)
            End If
        Catch ex As System.Exception

        End Try
    End Sub
End Class
