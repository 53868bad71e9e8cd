Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SecureDelete.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The window icon (a blank placeholder).
        ''' </summary>
        Friend ReadOnly Property icon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("icon"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
