''' <summary>
''' An About dialog: on load it shows a banner picture taken from the Images folder under the
''' installation path and fills the name label with the application name and version. Its link
''' handlers pass a fixed web or mailto address to CFile.OpenWithDesktop and show any exception in a
''' message box. TextColor recolours the form's labels, and OK closes the form.
''' </summary>
Public Class FormDataAbout

    Public WriteOnly Property TextColor() As Color
        Set(ByVal value As Color)
            SetTextColor(value)
        End Set
    End Property
    ''' <summary>
    ''' Only the form's direct child controls are visited, so labels inside panels or group boxes
    ''' keep their colour.
    ''' </summary>
    Sub SetTextColor(ByVal Col As Color)
        Dim CLabel As New Label
        Dim CLinkLabel As New LinkLabel
        ' Each control is cast to Label and then to LinkLabel. A failed cast throws and is
        ' ignored, so only matching controls change. A LinkLabel is also a Label, so it gets both
        ' ForeColor and LinkColor.
        For Each C As Control In Controls
            Try
                CLabel = CType(C, Label)
                CLabel.ForeColor = Col
            Catch ex As Exception
            End Try

            Try
                CLinkLabel = CType(C, LinkLabel)
                CLinkLabel.LinkColor = Col
            Catch ex As Exception
            End Try
        Next C
    End Sub

    Private Sub FormDataAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Display Banner image
        Dim MyPaint As New CPaint
        Dim CPicture As String = ""
        Dim App As New CMyApp
        CPicture = App.GetInstallationPath()
        ' If the installation path is "C:\App", the picture path becomes
        ' "C:\App\Images\Banner-Top-Playlist-Manager.jpg".
        CPicture = CPicture & "\Images\Banner-Top-Playlist-Manager.jpg"
        MyPaint.ShowPic(Me.picTop, CPicture)
        lblAppName.Text = CMyApp.g_MyApplicationName & " " & CMyApp.g_MyApplicationVersion

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            CFile.OpenWithDesktop("http://www.media-site.example")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub LinkLabelEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEmail.LinkClicked
        Try
            CFile.OpenWithDesktop("mailto: contact@mail.example")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other link handlers, this one has no Handles clause, so this declaration does not
    ''' attach it to any control.
    ''' </summary>
    Private Sub LinkLabelHotline_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            CFile.OpenWithDesktop("mailto: contact@mail.example")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub LinkLabelOnlineHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
