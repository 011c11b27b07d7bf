Namespace WebElement.Common.Attributes.EditListOf
    ''' <summary>
    ''' Définit que l'élément est afficher dans une grid
    ''' </summary>
    ''' <remarks>
    ''' Permet de visualiser une liste d'element
    ''' </remarks>
    <System.AttributeUsage(System.AttributeTargets.Property, Inherited:=True)> _
Public Class ShowColumn
        Inherits System.Attribute

        ''' <summary>
        ''' Editor shown in the column; None (the parameterless form) leaves the column's default editor.
        ''' </summary>
        Public Enum EnuRepositoryType
            None
            RepositoryItemCheck
            RepositoryItemPicture
            RepositoryItemText
            RepositoryItemMemo
            RepositoryItemRadio
        End Enum

#Region "New"

        ''' <summary>
        ''' This form leaves RepositoryType at None and WidthObj and HeightObj at 0. Readers have
        ''' to treat these values as "not given".
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The properties are read-only, so this constructor is the only place the type and size
        ''' can be set.
        ''' </summary>
        ''' <summary>
        ''' Editor given, size left at 0 (not given).
        ''' </summary>
        Public Sub New(ByVal RepositoryType As EnuRepositoryType)
            _RepositoryType = RepositoryType
        End Sub

        Public Sub New(ByVal RepositoryType As EnuRepositoryType, ByVal WidthObj As Integer, ByVal HeightObj As Integer)
            _RepositoryType = RepositoryType
            _WidthObj = WidthObj
            _HeightObj = HeightObj
        End Sub

#End Region

#Region "Private Parameters"

#End Region

#Region "Public Parameters"

        Private _WidthObj As Integer
        Private _HeightObj As Integer
        Private _RepositoryType As EnuRepositoryType

        Friend ReadOnly Property HeightObj() As Integer
            Get
                Return _HeightObj
            End Get
        End Property

        Friend ReadOnly Property WidthObj() As Integer
            Get
                Return _WidthObj
            End Get
        End Property


        Friend ReadOnly Property RepositoryType() As EnuRepositoryType
            Get
                Return _RepositoryType
            End Get
        End Property

#End Region

    End Class


End Namespace
