Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property TypeWeb() As System.Drawing.Icon
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("NorneRo.Resources", GetType(Resources).Assembly)
                End If
                Return CType(resourceMan.GetObject("TypeWeb"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
