Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The program's own images.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Simulador.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Base() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Base"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Demos() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Demos"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
