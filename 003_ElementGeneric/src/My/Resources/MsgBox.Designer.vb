Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>Strongly typed access to the MsgBox texts (ElementGeneric.MsgBox.resources).</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class MsgBox

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ElementGeneric.MsgBox", GetType(MsgBox).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0002() As String
            Get
                Return ResourceManager.GetString("_0002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0003() As String
            Get
                Return ResourceManager.GetString("_0003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0004() As String
            Get
                Return ResourceManager.GetString("_0004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0005() As String
            Get
                Return ResourceManager.GetString("_0005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0006() As String
            Get
                Return ResourceManager.GetString("_0006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0007() As String
            Get
                Return ResourceManager.GetString("_0007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0008() As String
            Get
                Return ResourceManager.GetString("_0008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0009() As String
            Get
                Return ResourceManager.GetString("_0009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0010() As String
            Get
                Return ResourceManager.GetString("_0010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0011() As String
            Get
                Return ResourceManager.GetString("_0011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0012() As String
            Get
                Return ResourceManager.GetString("_0012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0013() As String
            Get
                Return ResourceManager.GetString("_0013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0014() As String
            Get
                Return ResourceManager.GetString("_0014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0016() As String
            Get
                Return ResourceManager.GetString("_0016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0017() As String
            Get
                Return ResourceManager.GetString("_0017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0018() As String
            Get
                Return ResourceManager.GetString("_0018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0019() As String
            Get
                Return ResourceManager.GetString("_0019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0020() As String
            Get
                Return ResourceManager.GetString("_0020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0021() As String
            Get
                Return ResourceManager.GetString("_0021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0022() As String
            Get
                Return ResourceManager.GetString("_0022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0023() As String
            Get
                Return ResourceManager.GetString("_0023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0024() As String
            Get
                Return ResourceManager.GetString("_0024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0025() As String
            Get
                Return ResourceManager.GetString("_0025", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
