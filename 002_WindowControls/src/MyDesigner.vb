' Designer for DockingWindow that exposes the inner pnlContainer to the Windows Forms designer as
' "ContainerPanel", so controls can be dropped into it at design time.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Windows.Forms


Friend Class MyDesigner
    Inherits ControlDesigner
    Private MyControl As DockingWindow

    Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
        MyBase.Initialize(component)

        MyControl = CType(component, DockingWindow)

        EnableDesignMode(MyControl.pnlContainer, "ContainerPanel")

    End Sub


End Class
