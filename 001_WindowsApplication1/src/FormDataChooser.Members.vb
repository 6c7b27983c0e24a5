' Holds the state of the data chooser form: tables for the filtered output, tree-sorted input and
' selected rows, plus sort and filter strings, mouse and drag flags, paging counters and helper
' forms. Every field is created with its default when an instance is built. The constructor only
' runs InitializeComponent, and Dispose releases the components container before the base form
' cleans up.
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports ControlLibrary
Imports System.ComponentModel

Partial Public Class FormDataChooser
    Inherits System.Windows.Forms.Form

#Region "members"
    Private m_frmReflex As New FormReflex
    Private m_dtAll As New DataTable '- das ist das gefilterte Output
    Private m_dtAllTreeSorted As New DataTable '- das ist das nach dem Tree gefilterte und sortierte Input für den Output (mit Gruppierlein)
    Friend f_dtSelected As New DataTable
    Private m_blnOldColsAreSaved As Boolean = False
    Private m_arlOldCols As New ArrayList
    Private _DefaultButtonOn As Boolean = True
    Private m_strFormulaName As String = ""
    Private m_arlFormulaTables As New ArrayList
    Private m_blnMouseDown As Boolean = False
    Private m_intMouseDown As Integer = -1
    Private m_blnTest As Boolean = False
    Private m_blnDgvAllCellMouseDown As Boolean = False
    ''' <summary>
    ''' Default sort orders rows by Artist, then Album, both ascending, written as column name plus
    ''' ASC.
    ''' </summary>
    Private m_strDgvAllSort As String = "Artist ASC, Album ASC"
    ''' <summary>
    ''' The tree filters on Artist by default, the same column as the first sort key.
    ''' </summary>
    Private m_strTreeFilterColumn As String = "Artist"
    Private m_strDgvAllFilter As String = ""
    Private m_strTreeTagFilter As String = ""
    Private m_blnDgvAllReload As Boolean = False
    Private m_strDgvAllCurrentColName As String = ""
    Private m_blnDgvSelectedCellMouseDown As Boolean = False
    Private m_strCurrentPlayListName As String = ""
    Private m_intCountTimerShow As Integer = 0
    Private m_intPagingStep As Integer = 0
    Private m_intPagingStepMax As Integer = 0
    Private m_intResizeBeginWidth As Integer = 0
    Private m_intResizeBeginHeight As Integer = 0
    Private m_blnDragDropCanceledByQueryContinueDrag As Boolean = False
    Private m_arlDgvAllCols As New ArrayList
    Private m_arlDgvSelCols As New ArrayList
    Private m_arlCopyFileMapping As New ArrayList '-> Array(i, 0) = strFullFileName (=Source); Array(i, 1) = strNameTo (= filename after move/copy)
    Private m_blnDeleteSourceFiles As Boolean = False
    ''' <summary>
    ''' Shadows hides any inherited member named _Data behind this private table.
    ''' </summary>
    Shadows Private _Data As New DataTable
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Member Functions"
    Private m_arlLocalExtensions As New ArrayList
#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit dispose, and only if it exists.
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        ' Base cleanup runs last, after this form's own components are gone.
        MyBase.Dispose(disposing)
    End Sub

    Private m_dtAllFilteredInBgw As New DataTable
    Private m_strlblPaging As String = ""
    Private m_strtxtPagin As String = ""
    Private m_strlblFileCount As String = ""
    Private m_frmImageViewer As New FormDataImageViewer
#Region "Properties"
    Private _ShowFormat As eShowFormat = eShowFormat.Music


#End Region

End Class
