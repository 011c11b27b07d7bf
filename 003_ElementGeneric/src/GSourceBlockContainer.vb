''' <summary>
''' Defines three block kinds used for layout: a styles zone with a tag, attributes and child
''' blocks; a named container; and an editor block with a state and child blocks. Only the styles
''' zone attributes are created lazily, and child lists stay Nothing unless they are supplied. The
''' editor state is lower-cased through its setter but stored as given by the constructor.
''' </summary>
<Serializable()>
Public Class GSourceBlockStylesZone
    Inherits GSourceBlockBase


    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _Tag As String
    Public Property Tag() As String
        Get
            Return _Tag
        End Get
        Set(ByVal value As String)
            _Tag = value
        End Set
    End Property

    Private _Attributs As Dictionary(Of String, String)
    Public Property Attributs() As Dictionary(Of String, String)
        Get
            ' Created lazily, so callers can add attributes even when the constructor received
            ' Nothing.
            If _Attributs Is Nothing Then _Attributs = New Dictionary(Of String, String)
            Return _Attributs
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _Attributs = value
        End Set
    End Property

    Private _Child As List(Of GSourceBlockBase)
    Public Property Child() As List(Of GSourceBlockBase)
        Get
            Return _Child
        End Get
        Set(ByVal value As List(Of GSourceBlockBase))
            _Child = value
        End Set
    End Property

    Sub New(name As String, tag As String, attributs As Dictionary(Of String, String), Child As List(Of GSourceBlockBase))
        MyBase.New(EnuGBlockType.StylesZone)
        _Name = name
        _Tag = tag
        _Attributs = attributs
        _Child = Child
    End Sub


End Class

<Serializable()>
Public Class GSourceBlockContainer
    Inherits GSourceBlockBase


    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' A container holds only the zone name. Container.Extract records the positioning mode
    ''' separately in GData.Containers.
    ''' </summary>
    Sub New(name As String)
        MyBase.New(EnuGBlockType.Container)
        _Name = name
    End Sub

End Class

<Serializable()>
Public Class GSourceBlockEditor
    Inherits GSourceBlockBase


    Private _State As String
    Public Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            ' Lower-cased on set, so "ReadOnly" becomes "readonly".
            _State = value.ToLower
        End Set
    End Property

    Private _Child As List(Of GSourceBlockBase)
    Public Property Child() As List(Of GSourceBlockBase)
        Get
            Return _Child
        End Get
        Set(ByVal value As List(Of GSourceBlockBase))
            _Child = value
        End Set
    End Property

    Sub New(state As String, child As List(Of GSourceBlockBase))
        MyBase.New(EnuGBlockType.Editor)
        ' Stored without lower-casing, so a state given to the constructor keeps its original case
        ' until it is reassigned through State.
        _State = state
        _Child = child
    End Sub
End Class
