'------------------------------------------------------------------------------
' Strongly typed access to My/Resources.resx (manifest name Uninstall.Resources).
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Uninstall.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property _001() As String
            Get
                Return ResourceManager.GetString("_001", Culture)
            End Get
        End Property

        Friend ReadOnly Property _002() As String
            Get
                Return ResourceManager.GetString("_002", Culture)
            End Get
        End Property

        Friend ReadOnly Property _003() As String
            Get
                Return ResourceManager.GetString("_003", Culture)
            End Get
        End Property
    End Module
End Namespace
