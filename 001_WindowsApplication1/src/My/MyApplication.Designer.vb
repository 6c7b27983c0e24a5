Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend Class MyApplication
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            ' "/Start Master" opens the parts database and CAD libraries, "/Start PicView" the desktop
            ' companion; without it the media library opens.
            Dim i As Integer = Me.CommandLineArgs.IndexOf("/Start")
            Select Case If(i >= 0 AndAlso i + 1 < Me.CommandLineArgs.Count, Me.CommandLineArgs(i + 1), "")
                Case "Master"
                    Me.MainForm = Global.WindowsApplication1.FormMaster
                Case "PicView"
                    Me.MainForm = Global.WindowsApplication1.CMyApp.g_frmGetFiles
                Case Else
                    Me.MainForm = Global.WindowsApplication1.FormDataMaster
            End Select
        End Sub
    End Class
End Namespace
