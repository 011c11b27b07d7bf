Option Strict On
Option Explicit On

Namespace My.Resources.Code

    '''<summary>Strongly typed access to the Builder texts (ElementGeneric.Code.Builder.resources).</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Builder

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ElementGeneric.Code.Builder", GetType(Builder).Assembly)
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

        Friend Shared ReadOnly Property InvalidPropertyName() As String
            Get
                Return ResourceManager.GetString("InvalidPropertyName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidPropertyType() As String
            Get
                Return ResourceManager.GetString("InvalidPropertyType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MandatoryAtt() As String
            Get
                Return ResourceManager.GetString("MandatoryAtt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OeTagNotExist() As String
            Get
                Return ResourceManager.GetString("OeTagNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResTagMustHaveNameAtt() As String
            Get
                Return ResourceManager.GetString("ResTagMustHaveNameAtt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResTagWithInvalidName() As String
            Get
                Return ResourceManager.GetString("ResTagWithInvalidName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StylesZoneDontExsiste() As String
            Get
                Return ResourceManager.GetString("StylesZoneDontExsiste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StylesZoneHaveToHaveName() As String
            Get
                Return ResourceManager.GetString("StylesZoneHaveToHaveName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StylesZoneHaveToHaveOneTagName() As String
            Get
                Return ResourceManager.GetString("StylesZoneHaveToHaveOneTagName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
