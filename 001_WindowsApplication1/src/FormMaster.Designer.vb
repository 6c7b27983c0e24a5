<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMaster))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatagridviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Form1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Form2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StsatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InitiliazeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabelleErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FHlepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZeitmessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateStandardTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCSVimportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CdsdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestMRPLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FdsfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CadstarClassesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FdsfsdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CadstarLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FdfdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VertikalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArrangedIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRightBut = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MatchWindowLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.MenuStrip1.SuspendLayout()
        Me.cmsRightBut.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.FdfdToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1240, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatagridviewToolStripMenuItem, Me.Form1ToolStripMenuItem, Me.Form2ToolStripMenuItem, Me.StsatToolStripMenuItem, Me.FHlepToolStripMenuItem, Me.ExitToolStripMenuItem, Me.ZeitmessenToolStripMenuItem, Me.CreateStandardTablesToolStripMenuItem, Me.MenuCSVimportToolStripMenuItem, Me.PartsToolStripMenuItem, Me.CdsdToolStripMenuItem, Me.TestMRPLINKToolStripMenuItem, Me.FilterToolStripMenuItem, Me.FdsfToolStripMenuItem, Me.CadstarClassesToolStripMenuItem, Me.FdsfsdToolStripMenuItem, Me.CadstarLibraryToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        Me.DateiToolStripMenuItem.Visible = False
        '
        'DatagridviewToolStripMenuItem
        '
        Me.DatagridviewToolStripMenuItem.Name = "DatagridviewToolStripMenuItem"
        Me.DatagridviewToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.DatagridviewToolStripMenuItem.Text = "Datagridview"
        '
        'Form1ToolStripMenuItem
        '
        Me.Form1ToolStripMenuItem.Name = "Form1ToolStripMenuItem"
        Me.Form1ToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.Form1ToolStripMenuItem.Text = "form1"
        '
        'Form2ToolStripMenuItem
        '
        Me.Form2ToolStripMenuItem.Name = "Form2ToolStripMenuItem"
        Me.Form2ToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.Form2ToolStripMenuItem.Text = "Form2"
        '
        'StsatToolStripMenuItem
        '
        Me.StsatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InitiliazeToolStripMenuItem, Me.TabelleErstellenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.LadenToolStripMenuItem})
        Me.StsatToolStripMenuItem.Name = "StsatToolStripMenuItem"
        Me.StsatToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.StsatToolStripMenuItem.Text = "Formspeichern"
        '
        'InitiliazeToolStripMenuItem
        '
        Me.InitiliazeToolStripMenuItem.Name = "InitiliazeToolStripMenuItem"
        Me.InitiliazeToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.InitiliazeToolStripMenuItem.Text = "Initiliaze"
        '
        'TabelleErstellenToolStripMenuItem
        '
        Me.TabelleErstellenToolStripMenuItem.Name = "TabelleErstellenToolStripMenuItem"
        Me.TabelleErstellenToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.TabelleErstellenToolStripMenuItem.Text = "Tabelle erstellen"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SpeichernToolStripMenuItem.Text = "Speichern"
        '
        'LadenToolStripMenuItem
        '
        Me.LadenToolStripMenuItem.Name = "LadenToolStripMenuItem"
        Me.LadenToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.LadenToolStripMenuItem.Text = "Laden"
        '
        'FHlepToolStripMenuItem
        '
        Me.FHlepToolStripMenuItem.Name = "FHlepToolStripMenuItem"
        Me.FHlepToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FHlepToolStripMenuItem.Text = "fHlep"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ZeitmessenToolStripMenuItem
        '
        Me.ZeitmessenToolStripMenuItem.Name = "ZeitmessenToolStripMenuItem"
        Me.ZeitmessenToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ZeitmessenToolStripMenuItem.Text = "Zeitmessen"
        '
        'CreateStandardTablesToolStripMenuItem
        '
        Me.CreateStandardTablesToolStripMenuItem.Name = "CreateStandardTablesToolStripMenuItem"
        Me.CreateStandardTablesToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CreateStandardTablesToolStripMenuItem.Text = "CreateStandardTables"
        '
        'MenuCSVimportToolStripMenuItem
        '
        Me.MenuCSVimportToolStripMenuItem.Name = "MenuCSVimportToolStripMenuItem"
        Me.MenuCSVimportToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.MenuCSVimportToolStripMenuItem.Text = "MenuCSVimport"
        '
        'PartsToolStripMenuItem
        '
        Me.PartsToolStripMenuItem.Name = "PartsToolStripMenuItem"
        Me.PartsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.PartsToolStripMenuItem.Text = "Parts"
        '
        'CdsdToolStripMenuItem
        '
        Me.CdsdToolStripMenuItem.Name = "CdsdToolStripMenuItem"
        Me.CdsdToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CdsdToolStripMenuItem.Text = "cdsd"
        '
        'TestMRPLINKToolStripMenuItem
        '
        Me.TestMRPLINKToolStripMenuItem.Name = "TestMRPLINKToolStripMenuItem"
        Me.TestMRPLINKToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.TestMRPLINKToolStripMenuItem.Text = "TestMRPLINK"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FilterToolStripMenuItem.Text = "filter"
        '
        'FdsfToolStripMenuItem
        '
        Me.FdsfToolStripMenuItem.Name = "FdsfToolStripMenuItem"
        Me.FdsfToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FdsfToolStripMenuItem.Text = "fdsf"
        '
        'CadstarClassesToolStripMenuItem
        '
        Me.CadstarClassesToolStripMenuItem.Name = "CadstarClassesToolStripMenuItem"
        Me.CadstarClassesToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CadstarClassesToolStripMenuItem.Text = "Cadstar-Classes"
        '
        'FdsfsdToolStripMenuItem
        '
        Me.FdsfsdToolStripMenuItem.Name = "FdsfsdToolStripMenuItem"
        Me.FdsfsdToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FdsfsdToolStripMenuItem.Text = "fdsfsd"
        '
        'CadstarLibraryToolStripMenuItem
        '
        Me.CadstarLibraryToolStripMenuItem.Name = "CadstarLibraryToolStripMenuItem"
        Me.CadstarLibraryToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CadstarLibraryToolStripMenuItem.Text = "Cadstar Library"
        '
        'FdfdToolStripMenuItem
        '
        Me.FdfdToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FfToolStripMenuItem, Me.DsToolStripMenuItem, Me.TestToolStripMenuItem, Me.VertikalToolStripMenuItem, Me.HorizontalToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.ArrangedIconsToolStripMenuItem})
        Me.FdfdToolStripMenuItem.Name = "FdfdToolStripMenuItem"
        Me.FdfdToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.FdfdToolStripMenuItem.Text = "Fenster"
        Me.FdfdToolStripMenuItem.Visible = False
        '
        'FfToolStripMenuItem
        '
        Me.FfToolStripMenuItem.Name = "FfToolStripMenuItem"
        Me.FfToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.FfToolStripMenuItem.Text = "ff"
        '
        'DsToolStripMenuItem
        '
        Me.DsToolStripMenuItem.Name = "DsToolStripMenuItem"
        Me.DsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DsToolStripMenuItem.Text = "ds"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.TestToolStripMenuItem.Text = "test"
        '
        'VertikalToolStripMenuItem
        '
        Me.VertikalToolStripMenuItem.Name = "VertikalToolStripMenuItem"
        Me.VertikalToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.VertikalToolStripMenuItem.Text = "Vertikal"
        '
        'HorizontalToolStripMenuItem
        '
        Me.HorizontalToolStripMenuItem.Name = "HorizontalToolStripMenuItem"
        Me.HorizontalToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.HorizontalToolStripMenuItem.Text = "Horizontal"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.CascadeToolStripMenuItem.Text = "Cascade"
        '
        'ArrangedIconsToolStripMenuItem
        '
        Me.ArrangedIconsToolStripMenuItem.Name = "ArrangedIconsToolStripMenuItem"
        Me.ArrangedIconsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ArrangedIconsToolStripMenuItem.Text = "Arranged Icons"
        '
        'cmsRightBut
        '
        Me.cmsRightBut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MatchWindowLayoutToolStripMenuItem})
        Me.cmsRightBut.Name = "cmsRightBut"
        Me.cmsRightBut.Size = New System.Drawing.Size(192, 26)
        '
        'MatchWindowLayoutToolStripMenuItem
        '
        Me.MatchWindowLayoutToolStripMenuItem.Name = "MatchWindowLayoutToolStripMenuItem"
        Me.MatchWindowLayoutToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MatchWindowLayoutToolStripMenuItem.Text = "Match Window Layout"
        '
        'FormMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1240, 760)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMaster"
        Me.Text = "FormMaster"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsRightBut.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatagridviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FdfdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StsatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VertikalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangedIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FHlepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabelleErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitiliazeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeitmessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateStandardTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCSVimportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CdsdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestMRPLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FdsfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadstarClassesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FdsfsdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadstarLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightBut As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MatchWindowLayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
