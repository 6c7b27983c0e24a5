Imports System.Reflection
Imports WindowControls

Public Class DockingWindowTests

    Private Shared Sub Raise(ctl As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>Grabs the pane's header at x = X and moves it by (40, 30).</summary>
    Private Shared Sub MoveByHeader(dcw As DockingWindow, x As Integer)
        Dim header As Control = dcw.Controls("lblHeader")
        Raise(header, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0))
        Raise(header, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x + 40, 35, 0))
        Raise(header, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x + 40, 35, 0))
    End Sub

    ''' <summary>Hovers a button of the dock buttons shown, which must be one pane's only.</summary>
    Private Shared Sub HoverDockButton(button As String)
        Dim dockShow As Form = Application.OpenForms.OfType(Of FormDockShow)().Single(Function(frm) frm.Visible)
        Raise(dockShow.Controls(button), "OnMouseEnter", EventArgs.Empty)
        Assert.False(dockShow.Visible)
    End Sub

    Private Shared Function MoveByHeader(moveable As Boolean) As DockingWindow
        Dim frm As New Form With {.Size = New Size(600, 400)}
        ' Docked at the top behind a pane that fills the form, and grabbed at x = 360 of its header, which is 150 wide undocked.
        Dim dcw As New DockingWindow With {.HeaderText = "Library", .Dock = DockStyle.Top, .Moveable = moveable}
        frm.Controls.Add(dcw)
        frm.Controls.Add(New DockingWindow With {.HeaderText = "Data", .Dock = DockStyle.Fill})
        frm.Controls(1).BringToFront()
        frm.Show()
        MoveByHeader(dcw, 360)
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
        HoverDockButton("cmdBottom")
        Assert.Equal(DockStyle.Bottom, dcw.Dock)
        Assert.Equal(1, dcw.Parent.Controls.GetChildIndex(dcw))
        dcw.FindForm().Close()
    End Sub

    <Fact>
    Public Sub TwoMovedWindowsDockBackBesideEachOther()
        Dim frm As New Form With {.ClientSize = New Size(600, 400)}
        Dim dcwTree As New DockingWindow With {.HeaderText = "Tree", .Dock = DockStyle.Left, .Width = 100}
        Dim dcwFilter As New DockingWindow With {.HeaderText = "Filter", .Dock = DockStyle.Top, .Height = 80}
        Dim dcwData As New DockingWindow With {.HeaderText = "Data", .Dock = DockStyle.Fill}
        ' The tree at full height on the left, the filter above the data.
        frm.Controls.AddRange(New Control() {dcwData, dcwFilter, dcwTree})
        frm.Show()
        MoveByHeader(dcwTree, 20)
        MoveByHeader(dcwFilter, 20)
        ' A floating pane moved again comes in front of the other one.
        MoveByHeader(dcwTree, 20)
        Assert.Equal(0, frm.Controls.GetChildIndex(dcwTree))
        HoverDockButton("cmdLeft")
        MoveByHeader(dcwFilter, 20)
        HoverDockButton("cmdTop")
        Assert.Equal(New Rectangle(0, 0, dcwTree.Width, 400), dcwTree.Bounds)
        Assert.Equal(New Rectangle(dcwTree.Width, 0, 600 - dcwTree.Width, dcwFilter.Height), dcwFilter.Bounds)
        Assert.Equal(Rectangle.FromLTRB(dcwTree.Width, dcwFilter.Height, 600, 400), dcwData.Bounds)
        frm.Close()
    End Sub

    <Fact>
    Public Sub FixedWindowStaysDocked()
        Dim dcw As DockingWindow = MoveByHeader(False)
        Assert.Equal(DockStyle.Top, dcw.Dock)
        dcw.FindForm().Close()
    End Sub

End Class
