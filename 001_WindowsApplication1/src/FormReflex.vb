''' <summary>
''' A borderless overlay showing one picture: the wait animation over a busy window, or the
''' desktop companion's background picture behind FormPicView.
''' </summary>
Public Class FormReflex

    Private _MyParentForm As FormPicView

    ''' <summary>The desktop companion the background picture belongs to.</summary>
    Public Property MyParentForm() As FormPicView
        Get
            Return _MyParentForm
        End Get
        Set(ByVal value As FormPicView)
            _MyParentForm = value
        End Set
    End Property

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' A click on the background brings the companion back in front of it.
        If _MyParentForm IsNot Nothing Then _MyParentForm.BringToFront()
    End Sub

End Class
