' Shows an always-on-top progress window that logs status messages in a list box and can draw a
' red indicator dot near its centre. Load sizes the form to 230x180, but Shown then pins it to
' 130x80 and starts a one-second timer. Each tick repaints the whole form. NextStep draws directly
' with CreateGraphics instead of from a Paint handler, so its dot is not kept across repaints and
' lasts only until the next tick unless NextStep is called again.
Imports System.Drawing.Drawing2D


Public Class FormInProgress

    ''' <summary>
    ''' Holds only the latest message; ClearForm empties the list but leaves this value unchanged.
    ''' </summary>
    Private m_InfoText As String = ""            ' Text zur Anzeige der aktuellen Tätigkeit

    Dim _AutomaticRefresh As Boolean = False

    Property InfoText() As String
        Get
            Return m_InfoText
        End Get
        Set(ByVal value As String)
            ' Every assignment appends a new entry, even when the text repeats the previous one,
            ' so the list keeps growing until ClearForm runs.
            m_InfoText = value
            lbxInfo.Items.Add(m_InfoText)
            Me.Select()
            ' Repaints the list straight away, so the new line is visible without waiting for the
            ' normal paint cycle.
            lbxInfo.Refresh()
        End Set
    End Property

    Sub ClearForm()
        ' Löschen der Anzeige
        lbxInfo.Items.Clear()
    End Sub

    Private Sub FormInProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "In Progress"
        TopMost = True
        MaximizeBox = False
        MinimizeBox = False
        ' Start is not called here; the timer only begins running in Shown.
        Timer1.Interval = 1000
        Dim newSize As Size
        newSize.Width = 230
        newSize.Height = 180
        Size = newSize
        MaximumSize = newSize
        ' Setting equal minimum and maximum sizes stops the user from resizing the window.
        MinimumSize = newSize
    End Sub
    Dim m_blnLight As Boolean = False
    Dim m_intStep As Integer
    ''' <summary>
    ''' The dot's position comes from the form's outer Width and Height. With the 130x80 size from
    ''' Shown, PosX = 65 - 12.5 = 52.5, which rounds to 52, and PosY = 40 - 25 = 15. The 25-pixel
    ''' circle is therefore drawn at (53, 16). Light selects red, otherwise dark red.
    ''' </summary>
    Sub NextStep(ByVal Light As Boolean, ByVal Value As Integer)
        Dim gr As Drawing.Graphics = Me.CreateGraphics
        Dim lsblGradientPoint1 As New Point
        lsblGradientPoint1.X = 1
        lsblGradientPoint1.Y = 1
        Dim lsblGradientPoint2 As New Point
        lsblGradientPoint2.X = 100
        lsblGradientPoint2.Y = 100
        gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Dim lsblGradientBrush As LinearGradientBrush
        If Light Then
            lsblGradientBrush = New LinearGradientBrush(lsblGradientPoint1, _
                                                        lsblGradientPoint2, _
                                                        Color.Red, _
                                                        Color.DarkGreen)
        Else
            lsblGradientBrush = New LinearGradientBrush(lsblGradientPoint1, _
                                                        lsblGradientPoint2, _
                                                        Color.DarkRed, _
                                                        Color.Green)
        End If
        Dim Radius As Int32 = 25
        Dim PosX As Int32 = Me.Width / 2 - (Radius / 2)
        Dim PosY As Int32 = Me.Height / 2 - Radius
        If Light Then
            gr.FillEllipse(Brushes.Red, PosX + 1, PosY + 1, Radius, Radius)
        Else
            gr.FillEllipse(Brushes.DarkRed, PosX + 1, PosY + 1, Radius, Radius)
        End If
        ' Both GDI objects are created on every call, so they are disposed here to avoid leaking
        ' handles when NextStep is called repeatedly.
        lsblGradientBrush.Dispose()
        gr.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Timer1.Start()
        Timer1.Interval = 1000
    End Sub

    Private Sub pbxStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub pbxStep_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Timer
        Refresh()
    End Sub

    Private Sub FormInProgress_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub

    Private Sub FormInProgress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Text = "In Progress..."                          ' Text Leiste zur Information
        TopMost = True
        MaximizeBox = False
        MinimizeBox = False
        ' The interval is set after Start, but Load already set it to 1000, so the period does not
        ' change.
        Timer1.Start()
        Timer1.Interval = 1000
        Dim newSize As Size
        newSize.Width = 130
        newSize.Height = 80
        MinimumSize = newSize
        MaximumSize = newSize
        ' The minimum and maximum are set to the same size first, so this size is accepted exactly
        ' and replaces the 230x180 set in Load.
        Size = newSize               ' Größe des Forms ändern
    End Sub
End Class
