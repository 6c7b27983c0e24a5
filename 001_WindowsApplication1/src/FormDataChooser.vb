Imports ControlLibrary
Imports System.IO.File
Imports System.ComponentModel
Imports Microsoft.Win32


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDataChooser
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExternalPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalPlayerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlayAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Private m_strFullPath As String
    Private m_strPath As String
    Private m_strFile As String
    Private m_strExt As String
    Private _MyParentForm As FormMain
    Private m_strPathXmlAll As String
    Private m_strPathXmlSelectedTemp As String
    Private m_strPathXmlSelectedCurrentPartlist As String
End Class
