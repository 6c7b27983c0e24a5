Option Strict On
Option Explicit On


Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowControls.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property pfeile_Hoch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pfeile-Hoch"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pfeile_links() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pfeile-links"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pfeile_rechts() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pfeile-rechts"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pfeile_runter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pfeile-runter"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
