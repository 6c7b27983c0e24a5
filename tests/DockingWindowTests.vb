Imports System.Reflection
Imports WindowControls

Public Class DockingWindowTests

    Private Shared Sub Raise(ctl As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    Private Shared Function MoveByHeader(moveable As Boolean) As DockingWindow
        Dim frm As New Form With {.Size = New Size(600, 400)}
        ' Docked at the top behind a pane that fills the form, and grabbed at x = 360 of its header, which is 150 wide undocked.
        Dim dcw As New DockingWindow With {.HeaderText = "Library", .Dock = DockStyle.Top, .Moveable = moveable}
        frm.Controls.Add(dcw)
        frm.Controls.Add(New DockingWindow With {.HeaderText = "Data", .Dock = DockStyle.Fill})
        frm.Controls(1).BringToFront()
        frm.Show()
        Dim header As Control = dcw.Controls("lblHeader")
        Raise(header, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 360, 5, 0))
        Raise(header, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 400, 35, 0))
        Raise(header, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 400, 35, 0))
        Return dcw
    End Function

    <Fact>
    Public Sub MovedWindowDocksOnTheHoveredSide()
        Dim dcw As DockingWindow = MoveByHeader(True)
        Assert.Equal(DockStyle.None, dcw.Dock)
        ' In front of the Data pane, with the point grabbed on its header.
        Assert.Equal(0, dcw.Parent.Controls.GetChildIndex(dcw))
        Assert.True(dcw.RectangleToScreen(dcw.Controls("lblHeader").Bounds).Contains(dcw.Parent.PointToScreen(New Point(400, 35))), dcw.Bounds.ToString)
        ' Floating, the pane's body lies inside it.
        Assert.True(dcw.ClientRectangle.Contains(dcw.ContainerPanel.Bounds), dcw.ContainerPanel.Bounds.ToString & " in " & dcw.ClientRectangle.ToString)
        Dim dockShow As Form = Application.OpenForms.OfType(Of FormDockShow)().Single()
        Assert.True(dockShow.Visible)
        Raise(dockShow.Controls("cmdBottom"), "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(DockStyle.Bottom, dcw.Dock)
        Assert.Equal(1, dcw.Parent.Controls.GetChildIndex(dcw))
        Assert.False(dockShow.Visible)
        dcw.FindForm().Close()
    End Sub

    <Fact>
    Public Sub FixedWindowStaysDocked()
        Dim dcw As DockingWindow = MoveByHeader(False)
        Assert.Equal(DockStyle.Top, dcw.Dock)
        dcw.FindForm().Close()
    End Sub

End Class
