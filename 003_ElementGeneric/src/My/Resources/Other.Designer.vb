Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>Strongly typed access to the Other texts (ElementGeneric.Other.resources).</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Other

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ElementGeneric.Other", GetType(Other).Assembly)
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

        Friend Shared ReadOnly Property _0026() As String
            Get
                Return ResourceManager.GetString("_0026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0027() As String
            Get
                Return ResourceManager.GetString("_0027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0028() As String
            Get
                Return ResourceManager.GetString("_0028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0029() As String
            Get
                Return ResourceManager.GetString("_0029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0030() As String
            Get
                Return ResourceManager.GetString("_0030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0037() As String
            Get
                Return ResourceManager.GetString("_0037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property desc_E_F_a_propos_1() As String
            Get
                Return ResourceManager.GetString("desc_E_F_a_propos_1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property desc_E_F_a_propos_3() As String
            Get
                Return ResourceManager.GetString("desc_E_F_a_propos_3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property desc_E_F_a_propos_4() As String
            Get
                Return ResourceManager.GetString("desc_E_F_a_propos_4", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
