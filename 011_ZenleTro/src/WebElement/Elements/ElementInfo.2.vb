' Holds the toolbox description of a web element (caption, 16-pixel icon, group, version,
' description, sort properties and JavaScript events) and the sort entries listed with it.
' ElementInfo is a plain property bag whose two collections are created on first read, so callers
' can add to them without a null check. Dispose releases the icon and drops the references.
' SortProperty is a read-only triple filled by its three-argument constructor.
Imports ZenleTro.Tools.Path
Namespace WebElement.Elements
    <Serializable()> _
    Public Class ElementInfo
          Implements IDisposable

        Private _ToolBoxCaption As String ' Texte affiché en ToolTips
        Private _ToolBoxIco As Image ' Image en 16*16 pixels
        Private _GroupName As String ' Nom du groupe de l'objet
        Private _ToolBoxGroupCaption As String ' texte affiché en tooltips pour le group de controls
        Private _VersionMajor As Integer
        Private _VersionMinor As Integer
        Private _ToolBoxDescription As String
        ''' <summary>
        ''' Stays Nothing until SortPropertyList is first read; Dispose leaves this list in place.
        ''' </summary>
        Private _SortPropertyList As List(Of SortProperty)
        Private _AutoOpenProperty As String
        ''' <summary>
        ''' String keys with string values; created on the first read of JSEvents.
        ''' </summary>
        Private _JSEvents As Dictionary(Of String, String)

        ''' <summary>
        ''' Disposes whatever image is held at that moment, so an Image handed to ToolBoxIco is
        ''' owned by this object from then on. Assigning Nothing to the Integer fields sets them to
        ''' 0.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _ToolBoxIco IsNot Nothing Then
                _ToolBoxIco.Dispose()
            End If
            _ToolBoxCaption = Nothing
            _ToolBoxIco = Nothing
            _GroupName = Nothing
            _ToolBoxGroupCaption = Nothing
            _VersionMajor = Nothing
            _VersionMinor = Nothing
            ' The dictionary is emptied before the field is cleared, so a caller that kept the
            ' reference returned by JSEvents also sees it empty.
            If _JSEvents IsNot Nothing Then
                _JSEvents.Clear()
                _JSEvents = Nothing
            End If
        End Sub

        Public Property AutoOpenProperty() As String
            Get
                Return _AutoOpenProperty
            End Get
            Set(ByVal value As String)
                _AutoOpenProperty = value
            End Set
        End Property
        Public Property ToolBoxCaption() As String
            Get
                Return _ToolBoxCaption
            End Get
            Set(ByVal value As String)
                _ToolBoxCaption = value
            End Set
        End Property
        Public Property ToolBoxDescription() As String
            Get
                Return _ToolBoxDescription
            End Get
            Set(ByVal value As String)
                _ToolBoxDescription = value
            End Set
        End Property

        Public Property ToolBoxIco() As Image
            Get
                Return _ToolBoxIco
            End Get
            Set(ByVal value As Image)
                ' The previous image is not disposed here; only the image held when Dispose runs
                ' is released.
                _ToolBoxIco = value
            End Set
        End Property
        Public Property GroupName() As String
            Get
                Return _GroupName
            End Get
            Set(ByVal value As String)
                _GroupName = value
            End Set
        End Property
        Public Property ToolBoxGroupCaption() As String
            Get
                Return _ToolBoxGroupCaption
            End Get
            Set(ByVal value As String)
                _ToolBoxGroupCaption = value
            End Set
        End Property

        Public Property VersionMajor() As Integer
            Get
                Return _VersionMajor
            End Get
            Set(ByVal value As Integer)
                _VersionMajor = value
            End Set
        End Property
        Public Property VersionMinor() As Integer
            Get
                Return _VersionMinor
            End Get
            Set(ByVal value As Integer)
                _VersionMinor = value
            End Set
        End Property

        Public Property SortPropertyList() As List(Of SortProperty)
            Get
                ' The getter never returns Nothing: when the field is empty, from a new instance
                ' or from the setter, the next read stores and returns a new empty list.
                If _SortPropertyList Is Nothing Then
                    _SortPropertyList = New List(Of SortProperty)
                End If
                Return _SortPropertyList
            End Get
            Set(ByVal value As List(Of SortProperty))
                _SortPropertyList = value
            End Set
        End Property
 
        Public Property JSEvents() As Dictionary(Of String, String)
            Get
                ' Same lazy rule as SortPropertyList; after Dispose a read yields a new empty
                ' dictionary rather than Nothing.
                If _JSEvents Is Nothing Then
                    _JSEvents = New Dictionary(Of String, String)
                End If
                Return _JSEvents
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _JSEvents = value
            End Set
        End Property

    End Class

    <Serializable()> _
    Public Class SortProperty
        Private _ImageName As String
        Private _PropertyName As String
        Private _Name As String

        ''' <summary>
        ''' Arguments come in the order PropertyName, ImageName, Name, which differs from the field
        ''' order.
        ''' </summary>
        Public Sub New(ByVal PropertyName As String, ByVal ImageName As String, ByVal Name As String)
            _PropertyName = PropertyName
            _ImageName = ImageName
            _Name = Name
        End Sub

        ''' <summary>
        ''' Leaves all three values Nothing, and with no setters such an instance stays empty.
        ''' </summary>
        Public Sub New()

        End Sub
        Public ReadOnly Property ImageName() As String
            Get
                Return _ImageName
            End Get
        End Property
        Public ReadOnly Property PropertyName() As String
            Get
                Return _PropertyName
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return _Name
            End Get
        End Property
        
    End Class

End Namespace
