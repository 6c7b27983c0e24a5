''' <summary>
''' Modal message box offering Yes/No, OK/Cancel or OK alone, plus a "don't show again" check box.
''' ShowMe sets caption and text, lays out the buttons for the chosen eButtons value, resets the
''' check box and m_Return, then blocks in ShowDialog. A button handler sets m_Return and hides the
''' form, which ends ShowDialog, and ShowMe then returns m_Return and passes the check box state out
''' through its ByRef argument.
''' </summary>
Public Class FormInfo

    ''' <summary>
    ''' Set by the button handlers while ShowDialog runs and read by ShowMe after it returns.
    ''' </summary>
    Private m_Return As Boolean

    Public Enum eButtons
        YesNo   'First Button the Yes Botton; second Button the No Button
        OkCancel 'First Button the OK Botton; second Button the Cancel Button
        Ok   'Bot only the first (OK) Button will exist.
    End Enum

    Public Property InfoText() As String
        Get
            Return lblInfoText.Text
        End Get
        Set(ByVal Value As String)
            lblInfoText.Text = Value
        End Set
    End Property

    Public Property HeaderText() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property


    Private Sub FormInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Function ShowMe(ByVal MyInfoText As String, ByVal MyHeaderText As String, ByVal Buttons As FormInfo.eButtons, ByRef DontShowMeAgainResult As Boolean) As Boolean


        HeaderText = MyHeaderText
        InfoText = MyInfoText


        'Set the right buttons
        Select Case Buttons
            ' A value outside the three members matches no case, leaving the buttons as the
            ' designer or an earlier call left them.
            Case FormInfo.eButtons.Ok
                With cmd1
                    .Visible = True
                    .Text = "OK"
                    .Location = New Point(85, 96)
                End With
                With cmd2
                    .Visible = False
                End With

            ' Both two-button layouts put cmd1 at x 85 and cmd2 at x 174 on the same row, 89
            ' pixels apart.
            Case FormInfo.eButtons.OkCancel
                With cmd1
                    .Visible = True
                    .Text = "OK"
                    .Location = New Point(85, 96)
                End With
                With cmd2
                    .Visible = True
                    .Text = "Cancel"
                    .Location = New Point(174, 96)
                End With

            Case FormInfo.eButtons.YesNo
                With cmd1
                    .Visible = True
                    .Text = "Yes"
                    .Location = New Point(85, 96)
                End With
                With cmd2
                    .Visible = True
                    .Text = "No"
                    .Location = New Point(174, 96)
                End With
        End Select

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        ' Cleared on every call so a reused form does not carry the previous answer or check mark
        ' into this one.
        cbxDontShowAgain.Checked = False
        m_Return = False
        Me.TopMost = True

        Me.ShowDialog()


        ' Read after the dialog ends, so it holds the check box state at the moment a button was
        ' pressed or the window was closed.
        DontShowMeAgainResult = cbxDontShowAgain.Checked

        ' m_Return is cleared before showing, so it is False unless the first button was clicked.
        Return m_Return
    End Function

    'Actions of the buttons:
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        m_Return = True
        ' Hiding ends ShowDialog in ShowMe while leaving the form's controls available for ShowMe
        ' to read.
        Me.Hide()
    End Sub
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        m_Return = False
        Me.Hide()
    End Sub

    Private Sub cbxDontShowAgain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDontShowAgain.CheckedChanged

    End Sub
End Class
