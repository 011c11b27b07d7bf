Namespace WebElement.Editors.Control
    ''' <summary>
    ''' Classe d'attribut, utiliser pour la personnalisation 
    ''' du desing et de la configuration du controle.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, Inherited:=True)> _
    Public Class ConfigSelectIDElement
        Inherits Attribute

        ''' <summary>
        ''' With TypeFilter allowed this lists the accepted elements; with notAllowed it lists the
        ''' refused ones.
        ''' </summary>
        Private _Filter As String
        Private _TypeFilter As TypeFilterAuthorized
        Private _IsUniqueID As Boolean


#Region "Properties"

        ''' <summary>
        ''' Obtient ou définit le filtre d'élément à prendre en compte.
        ''' </summary>
        Public Property Filter() As String
            Get
                Return Me._Filter
            End Get
            Set(ByVal Value As String)
                _Filter = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou définit le filtre d'élément à prendre en compte.
        ''' </summary>
        Public Property TypeFilter() As ConfigSelectIDElement.TypeFilterAuthorized
            Get
                Return Me._TypeFilter
            End Get
            Set(ByVal Value As TypeFilterAuthorized)
                Me._TypeFilter = Value
            End Set
        End Property

        Public Property IsUniqueID() As Boolean
            Get
                Return Me._IsUniqueID
            End Get
            Set(ByVal Value As Boolean)
                Me._IsUniqueID = Value
            End Set
        End Property

#End Region

#Region "Type"

        ''' <summary>
        ''' allowed is 1 and notAllowed is 0, so an unset value means notAllowed and Filter is read
        ''' as the refused list.
        ''' </summary>
        Public Enum TypeFilterAuthorized As Short
            ''' <summary>Il s'agit de la liste des éléments acceptés.</summary>
            allowed = 1

            ''' <summary>Il s'agit de la liste des éléments refusés.</summary>
            notAllowed = 0
        End Enum


#End Region
#Region "Methods"
        ''' <summary>
        ''' The only constructor, so every use of the attribute supplies the filter, its type and
        ''' IsUniqueID.
        ''' </summary>
        Public Sub New(ByVal Filter As String, ByVal TypeSelectIDElement As TypeFilterAuthorized, ByVal IsUniqueID As Boolean)
            Me._Filter = Filter
            Me._TypeFilter = TypeSelectIDElement
            Me._IsUniqueID = IsUniqueID
        End Sub
#End Region
    End Class

End Namespace
