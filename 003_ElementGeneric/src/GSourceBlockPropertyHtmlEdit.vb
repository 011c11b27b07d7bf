''' <summary>
''' Block of kind HtmlEdit for a property, with options for multiline editing, a target flag and an
''' optional linked property. The constructor takes only the property and its parent, so these
''' options start as False and Nothing and must be set afterwards.
''' </summary>
<Serializable()>
Public Class GSourceBlockPropertyHtmlEdit
    Inherits GSourceBlockBaseProperty

    '============================================================
    ' propriétés spécifiques pour objet htmlEdit
    '============================================================

    Private _Multiline As Boolean
    Public Property Multiline() As Boolean
        Get
            Return _Multiline
        End Get
        Set(ByVal value As Boolean)
            _Multiline = value
        End Set
    End Property
    Private _Target As Boolean
    Public Property Target() As Boolean
        Get
            Return _Target
        End Get
        Set(ByVal value As Boolean)
            _Target = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until a link is assigned.
    ''' </summary>
    Private _GPropertyLink As GPropertyBase
    Public Property GPropertyLink() As GPropertyBase
        Get
            Return _GPropertyLink
        End Get
        Set(ByVal value As GPropertyBase)
            _GPropertyLink = value
        End Set
    End Property

    Sub New(gProperty As GPropertyBase, gPropertyParent As GPropertyBase)
        MyBase.New(EnuGBlockType.HtmlEdit, gProperty, gPropertyParent)
    End Sub

End Class
