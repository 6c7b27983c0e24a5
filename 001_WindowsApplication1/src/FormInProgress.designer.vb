<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormInProgress))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbxInfo = New System.Windows.Forms.ListBox
        Me.bgwRefresh = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'lbxInfo
        '
        Me.lbxInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lbxInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbxInfo.FormattingEnabled = True
        Me.lbxInfo.Location = New System.Drawing.Point(12, 12)
        Me.lbxInfo.Name = "lbxInfo"
        Me.lbxInfo.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lbxInfo.Size = New System.Drawing.Size(165, 106)
        Me.lbxInfo.TabIndex = 1
        '
        'FormInProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(189, 131)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbxInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormInProgress"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbxInfo As System.Windows.Forms.ListBox
    Friend WithEvents bgwRefresh As System.ComponentModel.BackgroundWorker
End Class
