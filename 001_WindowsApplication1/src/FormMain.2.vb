Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.ComponentModel
Imports WindowControls
Imports Microsoft.Win32
Imports controllibrary
Imports System.Drawing.Imaging


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

End Class
