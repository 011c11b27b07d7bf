Namespace WebElement.Common.Attributes
    ''' <summary>
    ''' Export la variable ecrite en Js
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class ExportVar
        Inherits System.Attribute

#Region "New"

        Public Sub New(ByVal VarType As EnuVarType)
            _VarType = VarType
        End Sub

#End Region

#Region "Private Parameters"

#End Region

#Region "Public Parameters"

        ''' <summary>
        ''' The values are consecutive, not bit flags. All (2) is not Js combined with Php, so a
        ''' test for Php has to check All separately.
        ''' </summary>
        Public Enum EnuVarType As Short
            Js = 0
            Php = 1
            All = 2
            ''' <summary>
            ''' Not exported: the default of a generic element's property (ElementGeneric.GProperty.ExportValue).
            ''' </summary>
            None = -1
        End Enum

        Private _VarType As EnuVarType

        Friend Property VarType() As EnuVarType
            Get
                Return _VarType
            End Get
            Set(ByVal value As EnuVarType)
                _VarType = value
            End Set
        End Property

#End Region

    End Class

End Namespace
