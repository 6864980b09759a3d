Option Strict On
Option Explicit On

Namespace My.Resources

    'Strongly-typed access to My/Resources.resx, in the form the resource designer writes it.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BackupChampion.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        'The name of the font family that the dialogs use.
        Friend ReadOnly Property Pls() As String
            Get
                Return ResourceManager.GetString("Pls")
            End Get
        End Property

        Friend ReadOnly Property BC_Champ_icon_transparent_b1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BC_Champ_icon_transparent_b1"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
