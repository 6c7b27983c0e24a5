''' <summary>
''' Lets the mouse re-dock a DockingWindow: entering a dock button sets that window's Dock at once,
''' without a click. MyDockingWindow must store the target before any button is entered, because
''' every MouseEnter handler writes through _MyDockingWindow. The form loads at 90% opacity and
''' comes to the front when first shown.
''' </summary>
Public Class FormDockShow

    ''' <summary>
    ''' Target whose Dock property the MouseEnter handlers set; it stays Nothing until
    ''' MyDockingWindow is called.
    ''' </summary>
    Private _MyDockingWindow As DockingWindow

    ''' <summary>
    ''' Call this before the mouse can reach a dock button, or those handlers throw
    ''' NullReferenceException on _MyDockingWindow.
    ''' </summary>
    Public Sub MyDockingWindow(ByRef DW As DockingWindow)
        _MyDockingWindow = DW

    End Sub

    Private Sub FormDocking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An opacity of 0.9 leaves the form 90% opaque, so the window being docked shows faintly
        ' behind it.
        Me.Opacity = 0.9

    End Sub

    Private Sub cmdLeft_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.MouseEnter
        ' Docking happens on hover rather than click, so passing over this button is enough to
        ' move the window to its parent's left edge.
        _MyDockingWindow.Dock = DockStyle.Left


    End Sub
    Private Sub cmdBottom_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBottom.MouseEnter
        _MyDockingWindow.Dock = DockStyle.Bottom

    End Sub

    Private Sub cmdRight_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.MouseEnter
        _MyDockingWindow.Dock = DockStyle.Right

    End Sub

    Private Sub cmdTop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTop.MouseEnter
        _MyDockingWindow.Dock = DockStyle.Top

    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer inside its own tick makes each enabling fire exactly once.
        Me.Timer1.Enabled = False
    End Sub

    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click
    End Sub


    Private Sub FormDockShow_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub

    Private Sub FormDockShow_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub FormDockShow_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub FormDockShow_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires only on first display, and bringing the form forward keeps the buttons above
        ' the window it moves.
        Me.BringToFront()

    End Sub

    Private Sub cmdTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTop.Click

    End Sub

    Private Sub cmdLeft_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.MouseHover

    End Sub

    Private Sub cmdLeft_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.MouseLeave

    End Sub

    Private Sub cmdLeft_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdLeft.MouseMove

    End Sub

    Private Sub cmdFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFill.Click

    End Sub

    Private Sub cmdFill_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFill.MouseEnter
        ' With Fill, the window takes all of its parent's client area left over by other docked
        ' siblings.
        _MyDockingWindow.Dock = DockStyle.Fill

    End Sub
End Class
