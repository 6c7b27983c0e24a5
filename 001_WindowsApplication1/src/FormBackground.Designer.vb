<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBackground
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dcwRss = New WindowControls.DockingWindow
        Me.lblRss = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrNextTitle = New System.Windows.Forms.Timer(Me.components)
        Me.dcwRss.ContainerPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcwRss
        '
        Me.dcwRss.BackColor = System.Drawing.Color.Gainsboro
        Me.dcwRss.BodyBackcolor = System.Drawing.Color.Yellow
        Me.dcwRss.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'dcwRss.ContainerPanel
        '
        Me.dcwRss.ContainerPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dcwRss.ContainerPanel.BackColor = System.Drawing.Color.Yellow
        Me.dcwRss.ContainerPanel.Controls.Add(Me.lblRss)
        Me.dcwRss.ContainerPanel.Location = New System.Drawing.Point(1, 18)
        Me.dcwRss.ContainerPanel.Name = "ContainerPanel"
        Me.dcwRss.ContainerPanel.Size = New System.Drawing.Size(298, 22)
        Me.dcwRss.ContainerPanel.TabIndex = 0
        Me.dcwRss.ContainerPanel.TabStop = True
        Me.dcwRss.HeaderColor = System.Drawing.Color.Black
        Me.dcwRss.HeaderText = "Rss-Inhalt"
        Me.dcwRss.Location = New System.Drawing.Point(78, 77)
        Me.dcwRss.MyActiveLayout = True
        Me.dcwRss.Name = "dcwRss"
        Me.dcwRss.ShowOrientation = True
        Me.dcwRss.Size = New System.Drawing.Size(309, 50)
        Me.dcwRss.TabIndex = 3
        '
        'lblRss
        '
        Me.lblRss.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRss.Location = New System.Drawing.Point(0, 0)
        Me.lblRss.Name = "lblRss"
        Me.lblRss.Size = New System.Drawing.Size(298, 22)
        Me.lblRss.TabIndex = 4
        Me.lblRss.Text = "Info"
        Me.lblRss.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRss, "fffsda")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'tmrNextTitle
        '
        Me.tmrNextTitle.Interval = 1000
        '
        'FormBackground
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 273)
        Me.Controls.Add(Me.dcwRss)
        Me.Name = "FormBackground"
        Me.Text = "FormBackground"
        Me.dcwRss.ContainerPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dcwRss As WindowControls.DockingWindow
    Friend WithEvents lblRss As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tmrNextTitle As System.Windows.Forms.Timer
End Class
