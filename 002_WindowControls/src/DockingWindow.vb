Imports System.ComponentModel

''' <summary>
''' A pane with a header and a body panel (ContainerPanel). Where Moveable is set, the pane is
''' moved by its header, and FormDockShow shows the buttons that dock it.
''' </summary>
<Designer(GetType(MyDesigner))> _
Public Class DockingWindow

    Private _ShowOrientation As Boolean = True
    Private _MyActiveLayout As Boolean = True
    Private _Moveable As Boolean = True
    Private m_ptMouseDown As Point
    Private m_frmDockShow As FormDockShow
    ''' <summary>While the pane floats in front of its form's controls, their order as they lie docked, or Nothing.</summary>
    Private m_ctlsLayout As Control()

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ContainerPanel() As Panel
        Get
            Return pnlContainer
        End Get
    End Property

    Public Property HeaderText() As String
        Get
            Return lblHeader.Text
        End Get
        Set(ByVal value As String)
            lblHeader.Text = value
        End Set
    End Property

    Public Property HeaderColor() As Color
        Get
            Return lblHeader.ForeColor
        End Get
        Set(ByVal value As Color)
            lblHeader.ForeColor = value
        End Set
    End Property

    Public Property BodyBackcolor() As Color
        Get
            Return pnlContainer.BackColor
        End Get
        Set(ByVal value As Color)
            pnlContainer.BackColor = value
        End Set
    End Property

    ''' <summary>Shows FormDockShow's dock buttons while the pane is moved.</summary>
    Public Property ShowOrientation() As Boolean
        Get
            Return _ShowOrientation
        End Get
        Set(ByVal value As Boolean)
            _ShowOrientation = value
        End Set
    End Property

    ''' <summary>Marks the header of the pane that holds the focus.</summary>
    Public Property MyActiveLayout() As Boolean
        Get
            Return _MyActiveLayout
        End Get
        Set(ByVal value As Boolean)
            _MyActiveLayout = value
        End Set
    End Property

    Public Property Moveable() As Boolean
        Get
            Return _Moveable
        End Get
        Set(ByVal value As Boolean)
            _Moveable = value
        End Set
    End Property

    Private Sub lblHeader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseDown
        m_ptMouseDown = e.Location
        If _Moveable AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso Me.Dock = DockStyle.None Then LeaveLayout()
    End Sub

    ''' <summary>
    ''' The pane comes in front of its form's other panes. Leaving their layout, it notes their order as
    ''' they lie docked, where another floating pane has not noted it already.
    ''' </summary>
    Private Sub LeaveLayout()
        If m_ctlsLayout Is Nothing Then
            Dim dcwFloating As DockingWindow = FloatingPanes().FirstOrDefault()
            m_ctlsLayout = If(dcwFloating Is Nothing, Parent.Controls.Cast(Of Control)().ToArray(), dcwFloating.m_ctlsLayout)
        End If
        BringToFront()
    End Sub

    ''' <summary>The other panes of the form that float, having left its layout.</summary>
    Private Function FloatingPanes() As IEnumerable(Of DockingWindow)
        Return Parent.Controls.OfType(Of DockingWindow)().Where(Function(dcw) dcw IsNot Me AndAlso dcw.m_ctlsLayout IsNot Nothing)
    End Function

    Private Sub lblHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseMove
        If Not _Moveable OrElse e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' e is relative to the header where it was, docked or not.
        Dim ptFrom As Point = Me.Location
        If Me.Dock <> DockStyle.None Then
            Me.Dock = DockStyle.None
            ' Mono gives the pane back its undocked bounds but keeps its docked client size: both are set again, and it is laid out.
            UpdateBounds(Left, Top, Width, Height)
            PerformLayout()
            ' In front of the form's other panes, held at a point of its header, which may now be narrower.
            LeaveLayout()
            m_ptMouseDown.X = Math.Min(m_ptMouseDown.X, lblHeader.Width - 1)
        End If
        Me.Location = New Point(ptFrom.X + e.X - m_ptMouseDown.X, ptFrom.Y + e.Y - m_ptMouseDown.Y)
    End Sub

    Private Sub lblHeader_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseUp
        If Not _Moveable OrElse Not _ShowOrientation OrElse Me.Dock <> DockStyle.None Then Exit Sub
        If m_frmDockShow Is Nothing Then
            m_frmDockShow = New FormDockShow
            m_frmDockShow.MyDockingWindow(Me)
        End If
        ' The dock buttons stand over the middle of the pane's form, where another floating pane's buttons are hidden.
        For Each dcw As DockingWindow In Parent.Controls.OfType(Of DockingWindow)()
            If dcw IsNot Me AndAlso dcw.m_frmDockShow IsNot Nothing Then dcw.m_frmDockShow.Hide()
        Next
        Dim frm As Form = Me.FindForm
        m_frmDockShow.StartPosition = FormStartPosition.Manual
        m_frmDockShow.Location = New Point(frm.Left + (frm.Width - m_frmDockShow.Width) \ 2, frm.Top + (frm.Height - m_frmDockShow.Height) \ 2)
        m_frmDockShow.Show(frm)
    End Sub

    Private Sub DockingWindow_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DockChanged
        If m_frmDockShow IsNot Nothing AndAlso Me.Dock <> DockStyle.None Then m_frmDockShow.Hide()
        ' Docked again, it takes its place back in the order in which the form lays out its panes, behind the panes that still float.
        If Me.Dock <> DockStyle.None AndAlso m_ctlsLayout IsNot Nothing Then
            Dim ctlsOrder As New List(Of Control)(FloatingPanes())
            ctlsOrder.AddRange(m_ctlsLayout.Where(Function(ctl) ctl.Parent Is Parent AndAlso Not ctlsOrder.Contains(ctl)))
            m_ctlsLayout = Nothing
            For i As Integer = 0 To ctlsOrder.Count - 1
                Parent.Controls.SetChildIndex(ctlsOrder(i), i)
            Next
        End If
    End Sub

    ''' <summary>The body fills the pane under the header, whatever size a form's designer code gave it.</summary>
    Private Sub DockingWindow_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        pnlContainer.SetBounds(1, lblHeader.Bottom + 1, ClientSize.Width - 2, ClientSize.Height - lblHeader.Bottom - 2)
    End Sub

    Private Sub DockingWindow_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If _MyActiveLayout Then lblHeader.BackColor = SystemColors.GradientActiveCaption
    End Sub

    Private Sub DockingWindow_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If _MyActiveLayout Then lblHeader.BackColor = Color.Transparent
    End Sub

End Class
