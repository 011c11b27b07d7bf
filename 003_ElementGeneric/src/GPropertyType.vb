<Serializable()>
Public Class GPropertyType

    Private ReadOnly _ParentGProperty As GPropertyBase

    ''' <summary>
    ''' The parent link is fixed at construction. Its ParentGData is used to check and resolve
    ''' child object names.
    ''' </summary>
    Public Sub New(parentGProperty As GPropertyBase, name As String, type As Type)
        _ParentGProperty = parentGProperty
        _Name = name
        _Type = type
    End Sub

    ''' <summary>Parent GProperty </summary>
    Public ReadOnly Property ParentGProperty() As GPropertyBase
        Get
            Return _ParentGProperty
        End Get
    End Property

    ''' <summary>Name of Property type (string Name for generic, ObjectName.FullName for Object, Enumeration Name for List of string)</summary>
    Private _Name As String
    ''' <summary>Name of Property type (string Name for generic, ObjectName.FullName for Object, Enumeration Name for List of string)</summary>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>Value Type (like System.Drawing.Color, System.Boolean, System.String, List(of String), List(of Of...)</summary>
    Private _Type As Type
    ''' <summary>Value Serialisation type (like System.Drawing.Color, System.Boolean, System.String, List(of String), List(of Of...)</summary>
    Public Property Type() As Type
        Get
            Return _Type
        End Get
        Set(value As Type)
            _Type = value
        End Set
    End Property

    ''' <summary>default params used by type to create new instance</summary>
    Public Property DefaultValueParams() As Object()

    Private _MakeDefaultValue As Boolean
    Public Property MakeDefaultValue() As Boolean
        Get
            ' ListOfObject always reports that a default value is made. The setter has no
            ' effect for it.
            If Name.Equals("ListOfObject") Then Return True
            Return _MakeDefaultValue
        End Get
        Set(ByVal value As Boolean)
            _MakeDefaultValue = value
        End Set
    End Property


    ''' <summary>type definition to convert new object in string for document</summary>
    Public Property Converter() As Type

    ''' <summary>type definition to edit value</summary>
    Public Property Editor() As Type

    ''' <summary>update the current BiblioControl to refresh when the Choice change for current property (not used ...)</summary>
    Public Property ConfigBiblio() As Boolean()

    ''' <summary>Reference to child ObjectName</summary>
    Private _ChildObjectName As String
    ''' <summary>Reference to child ObjectName</summary>
    Public Property ChildObjectName() As String
        Get
            ' A name whose child object no longer exists in the parent GData is dropped on
            ' read, so a removed object leaves Nothing.
            If _ChildObjectName IsNot Nothing AndAlso Not ParentGProperty.ParentGData.ChildObjects.ContainsKey(_ChildObjectName) Then
                _ChildObjectName = Nothing
            End If
            Return _ChildObjectName
        End Get
        Set(ByVal value As String)
            ' Unknown names are refused with a message and the previous value is kept. Nothing
            ' is always accepted and clears the link.
            If value IsNot Nothing AndAlso Not ParentGProperty.ParentGData.ChildObjects.ContainsKey(value) Then
                MsgBox(My.Resources.MsgBox._0025, MsgBoxStyle.Critical)
                Exit Property
            End If
            _ChildObjectName = value
        End Set
    End Property

    ''' <summary>list of enumeration items for list of string or list of list of string</summary>
    Private _Enumeration As SortedDictionary(Of Integer, String)
    ''' <summary>list of enumeration items for list of string or list of list of string</summary>
    Public ReadOnly Property Enumeration() As SortedDictionary(Of Integer, String)
        Get
            ' Integer keys keep items ordered by key, not by insertion order. The dictionary
            ' is created on first read.
            If _Enumeration Is Nothing Then _Enumeration = New SortedDictionary(Of Integer, String)()
            Return _Enumeration
        End Get
    End Property


    Public Function GetChildObjectProperty() As List(Of GPropertyBase)
        ' Returns an empty list when no child object is linked or the linked one was removed.
        If Not String.IsNullOrEmpty(ChildObjectName) Then
            'ajoute toutes les propriétés de l'objet à la liste de propriété
            Return ParentGProperty.ParentGData.GetChildObjectPropertyByName(ChildObjectName)
        End If
        Return New List(Of GPropertyBase)()
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
