' Declares the designer-managed half of the main window: the state fields the form keeps and the
' controls that InitializeComponent creates. Field initializers run first, so the two chooser
' forms, the empty data table, the selected-column list and the row-count object already exist
' when the constructor calls InitializeComponent. The tables declared without New stay Nothing
' until other code assigns them. The controls are WithEvents fields, so any handler declared with
' Handles on one of them is attached as soon as InitializeComponent assigns that field. Dispose
' releases the designer's component container and then the base form.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Drawing
Imports ControlLibrary
Imports System.ComponentModel
Imports WindowControls
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created when FormMain is constructed, before the constructor body runs, so it exists even if
    ''' InitializeComponent has not yet been called.
    ''' </summary>
    Dim m_frmFilterChooser As FormFilterChooser = New FormFilterChooser
    ''' <summary>
    ''' Public, unlike the filter chooser above, so other classes can reach this instance through
    ''' the form.
    ''' </summary>
    Public g_frmColumnChooser As FormColumnChooser = New FormColumnChooser
    ''' <summary>
    ''' Starts as an empty table with no columns and no rows, so code that reads it before it is
    ''' filled sees zero rows rather than Nothing.
    ''' </summary>
    Public m_dtData As DataTable = New DataTable
    ''' <summary>
    ''' An untyped ArrayList that starts empty, so every item comes back as Object and must be cast
    ''' by the reader.
    ''' </summary>
    Public g_arlSelectedCols As ArrayList = New ArrayList
    Dim m_blnCheckSubFolder As Boolean
    Dim m_CursorOffset As Point
    Dim m_CurrentCursor As Cursor
    Dim m_blnSelectSubFolders As Boolean = False
    Dim m_blnCellMouseDown As Boolean = False
    Dim m_Moving As Boolean
    Dim _ShowFormat As FormColumnMapping.MyShowFormat
    Dim _AllColumns As ArrayList
    ''' <summary>
    ''' Declared without New, so it is Nothing until some code assigns it; callers outside the form
    ''' must allow for that.
    ''' </summary>
    Public g_dtProperties As DataTable
    Dim m_blnTopMost As Boolean
    Dim m_strMainFormTitle As String = ""
    ''' <summary>
    ''' These three tables are also Nothing until assigned, unlike m_dtData above.
    ''' </summary>
    Dim m_dtComparators As DataTable
    Dim m_dtOrder As DataTable
    Dim m_dtBool As DataTable
    Dim m_strTabParts As String = "Parts"
    ''' <summary>
    ''' Field initializers run top to bottom, so m_strTabParts already holds "Parts" here and this
    ''' evaluates to "FK_Parts"; placed above that field it would concatenate Nothing and give just
    ''' "FK_".
    ''' </summary>
    Dim m_strColFK As String = "FK_" & m_strTabParts
    Dim m_strColPartName As String = "Partname"
    ''' <summary>
    ''' Copies the string held by CDbCom_L1.g_strColID at the moment FormMain is constructed; a
    ''' later reassignment of that shared field does not reach this copy.
    ''' </summary>
    Dim m_strID As String = CDbCom_L1.g_strColID
    ''' <summary>
    ''' Created with the form, so this reference is never Nothing unless code replaces it.
    ''' </summary>
    Dim m_insCRowCount As New CRowCount
    ''' <summary>
    ''' Starts at zero for each new FormMain instance.
    ''' </summary>
    Dim m_intCountTimerShow As Integer = 0
    Dim m_blnAfterSelect As Boolean = False
    ''' <summary>
    ''' The eight m_strKeyN fields hold, in the same order, the same text as m_strSoftware through
    ''' m_strSettings below; they are separate fields, so editing one set leaves the other
    ''' unchanged.
    ''' </summary>
    Dim m_strKey1 As String = "Software"
    Dim m_strKey2 As String = "CAD Systeme Nordanix"
    Dim m_strKey3 As String = "MRPLINK"
    Dim m_strKey4 As String = "10.0"
    Dim m_strKey5 As String = "Installer"
    Dim m_strKey6 As String = "Resources"
    Dim m_strKey7 As String = "Install Path"
    Dim m_strKey8 As String = "Settings"
    Dim m_strSoftware As String = "Software"
    Dim m_strCADSystemeNordanix As String = "CAD Systeme Nordanix"
    Dim m_strMRPLINK As String = "MRPLINK"
    Dim m_strVersionNr As String = "10.0"
    Dim m_strInstaller As String = "Installer"
    Dim m_strResources As String = "Resources"
    Dim m_strInstallPath As String = "Install Path"
    Dim m_strSettings As String = "Settings"
    Dim m_strCadstar As String = "Cadstar"
    Dim m_strKeyCSVersionNr As String = "CS_VersionNr"
    Dim m_strKeyPath As String = "Path"
    Dim m_strKeyMaxResult As String = "Max_Result"
    Dim m_strKeyTempFolder As String = "Temp_Folder"
    Dim m_strKeyColumns As String = "Columns"

    ''' <summary>
    ''' Field initializers above have already run when this executes; InitializeComponent then
    ''' builds the controls and assigns the WithEvents fields, so any code touching a control must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is only present when the designer needed one, so the Nothing check avoids
        ' a NullReferenceException; when disposing is False, as on the finalizer path, managed
        ' components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called on both paths so the base Form always releases its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a WithEvents field moves its Handles-declared handlers to the new object, so
    ''' replacing a control in code keeps those handlers but not ones added with AddHandler to the
    ''' old instance.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents dcwData As WindowControls.DockingWindow
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents cmsRightButData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddPartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnChooserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dcwTree As WindowControls.DockingWindow
    Friend WithEvents dcwFilter As WindowControls.DockingWindow
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents dgvFilter As System.Windows.Forms.DataGridView
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslTime As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, so that handler must not touch the
    ''' form's controls directly; ProgressChanged and RunWorkerCompleted come back on the UI thread
    ''' when RunWorkerAsync is called from it. Calling RunWorkerAsync again while IsBusy is True
    ''' throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents bgwRowCounter As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlTree As System.Windows.Forms.Panel
    Friend WithEvents trvLibTree As System.Windows.Forms.TreeView
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents pnlAllDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlPics As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents picSCM As System.Windows.Forms.PictureBox
    Friend WithEvents picPCB As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPartDetails As System.Windows.Forms.Panel
    Friend WithEvents lblLibraryPath As System.Windows.Forms.Label
    Friend WithEvents txtLibraryPath As System.Windows.Forms.TextBox
    Friend WithEvents lblLibraryAlias As System.Windows.Forms.Label
    Friend WithEvents txtLibraryAlias As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblComponent As System.Windows.Forms.Label
    Friend WithEvents txtComponent As System.Windows.Forms.TextBox
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents txtPartNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblPartName As System.Windows.Forms.Label
    Friend WithEvents txtPartName As System.Windows.Forms.TextBox
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The navigator's position box, count label and move buttons follow the BindingSource assigned
    ''' to it and refresh themselves whenever the current position or item count changes.
    ''' </summary>
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may update controls
    ''' directly but blocks the interface for as long as it runs.
    ''' </summary>
    Friend WithEvents TimerShowPicDetail As System.Windows.Forms.Timer
    Friend WithEvents EditComponentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSymboleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PartDetailsTreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButFilter As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SearchFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButPartDetails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PartDetailsPartDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButSCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PartDetailsSCMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButPCB As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PartDetailsPCBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSymboleSCMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditComponentPCBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPartPartDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFilterRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExpandAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollapseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ShowDialog is modal and returns DialogResult.OK only when the user confirms a colour;
    ''' otherwise the dialog's Color property keeps its previous value.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchInAllFoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These four workers follow the same threading rules as bgwRowCounter and bgwSearch, and each
    ''' one can run only a single job at a time.
    ''' </summary>
    Friend WithEvents bgwAddPart As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwEditPart As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwEditSymbole As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwEditComponent As System.ComponentModel.BackgroundWorker
    Friend WithEvents AddSymbolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddComponentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddSymboleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddComponentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents cbxSelectSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents tslRecCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAltSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtAltComponent As System.Windows.Forms.TextBox
    Friend WithEvents LinksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbExportCurrentView As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectSubfoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFavorites As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRightButDataProperties As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExportCurrentViewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator

End Class
