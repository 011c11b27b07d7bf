' Declares four plain data holders with no behaviour of their own. AddButton describes one add
' action by name, caption, icon and a properties-grid flag, and EditConfig groups a list of
' AddButton with a form name and an edit form name. ColumnTag carries an index, a width and a
' property name, plus a settable RadioButton flag. NodeTag links an object to its parent list and
' parent object, with a read-only flag and a destination list. No value is checked, so Nothing and
' any Object are stored as given.
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Controls.Common
Imports zenleTro.WebElement.Editors.Common
Imports zenleTro.WebElement.Editors.Internal
Imports zenleTro.WebElement.Editors.GridPropertiesEditor

Namespace WebElement.Editors
    Namespace EditListOfCommon
        ''' <summary>
        ''' Every value is fixed by a constructor and exposed only through read-only properties, so
        ''' an instance cannot change after creation.
        ''' </summary>
        Public Class AddButton
            Private _Name As String
            Private _Caption As String
            Private _Icon As Drawing.Image
            Private _OpenPropertiesGrid As Boolean
            ''' <summary>
            ''' This overload sets OpenPropertiesGrid to True; use the four-argument overload to
            ''' create a button with it False.
            ''' </summary>
            Public Sub New(ByVal name As String, ByVal caption As String, ByVal icon As Drawing.Image)
                _Name = name
                _Caption = caption
                _Icon = icon
                _OpenPropertiesGrid = True
            End Sub
            Public Sub New(ByVal name As String, ByVal caption As String, ByVal icon As Drawing.Image, ByVal openPropertiesGrid As Boolean)
                _Name = name
                _Caption = caption
                _Icon = icon
                _OpenPropertiesGrid = openPropertiesGrid
            End Sub
            Public ReadOnly Property Caption As String
                Get
                    Return _Caption
                End Get
            End Property
            Public ReadOnly Property Icon As Drawing.Image
                Get
                    Return _Icon
                End Get
            End Property
            Public ReadOnly Property Name As String
                Get
                    Return _Name
                End Get
            End Property
            Public ReadOnly Property OpenPropertiesGrid As Boolean
                Get
                    Return _OpenPropertiesGrid
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Index, WidthObj and PropertyName are set once in the constructor. RadioButton is the
        ''' only value that can change later, and it starts False because the constructor leaves it
        ''' at the Boolean default.
        ''' </summary>
        Public Class ColumnTag
            Private _Index As Integer
            Private _WidthObj As Integer
            Private _RadioButton As Boolean
            Private _PropertyName As String
            Public Sub New(ByVal index As Integer, ByVal widthObj As Integer, ByVal propertyName As String)
                _Index = index
                _WidthObj = widthObj
                _PropertyName = propertyName
            End Sub
            ''' <summary>
            ''' These are Friend accessors, so code outside this assembly can construct a ColumnTag
            ''' but cannot read these three values back.
            ''' </summary>
            Friend ReadOnly Property Index As Integer
                Get
                    Return _Index
                End Get
            End Property
            Friend ReadOnly Property WidthObj As Integer
                Get
                    Return _WidthObj
                End Get
            End Property
            Friend ReadOnly Property PropertyName As String
                Get
                    Return _PropertyName
                End Get
            End Property
            Public Property RadioButton As Boolean
                Get
                    Return _RadioButton
                End Get
                Set(ByVal value As Boolean)
                    _RadioButton = value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' All five values have public setters. The constructor fills Obj, ParentListOf and
        ''' ParentObj, while RowReadOnly starts False and DestListOf starts Nothing until set.
        ''' </summary>
        Public Class NodeTag
            Private _ParentListOf As Object
            Private _Obj As Object
            Private _ParentObj As Object
            Private _RowReadOnly As Boolean
            Private _DestListOf As Object
            Public Sub New(ByVal obj As Object, ByVal parentListOf As Object, ByVal parentObj As Object)
                _Obj = obj
                _ParentListOf = parentListOf
                _ParentObj = parentObj
            End Sub
            Public Property Obj As Object
                Get
                    Return _Obj
                End Get
                Set(ByVal Value As Object)
                    _Obj = Value
                End Set
            End Property
            Public Property ParentListOf As Object
                Get
                    Return _ParentListOf
                End Get
                Set(ByVal Value As Object)
                    _ParentListOf = Value
                End Set
            End Property
            Public Property ParentObj As Object
                Get
                    Return _ParentObj
                End Get
                Set(ByVal Value As Object)
                    _ParentObj = Value
                End Set
            End Property
            Public Property RowReadOnly As Boolean
                Get
                    Return _RowReadOnly
                End Get
                Set(ByVal value As Boolean)
                    _RowReadOnly = value
                End Set
            End Property
            Public Property DestListOf As Object
                Get
                    Return _DestListOf
                End Get
                Set(ByVal value As Object)
                    _DestListOf = value
                End Set
            End Property
        End Class

        Public Class EditConfig
            Private _ListAddButton As List(Of AddButton)
            Private _FormName As String
            Private _EditFormName As String
            ''' <summary>
            ''' Leaves FormName, EditFormName and ListAddButton all Nothing, so readers of an
            ''' instance made this way must handle a Nothing list.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' The argument order puts editFormName second and the list last. The list reference
            ''' itself is stored, so later changes the caller makes to that list show through
            ''' ListAddButton.
            ''' </summary>
            Public Sub New(ByVal formName As String, ByVal editFormName As String, ByVal listAddButton As List(Of AddButton))
                _FormName = formName
                _ListAddButton = listAddButton
                _EditFormName = editFormName
            End Sub
            Friend ReadOnly Property EditFormName As String
                Get
                    Return _EditFormName
                End Get
            End Property
            Friend ReadOnly Property FormName As String
                Get
                    Return _FormName
                End Get
            End Property
            ''' <summary>
            ''' The property is read-only but returns the stored list itself, so callers can still
            ''' add or remove buttons in it.
            ''' </summary>
            Friend ReadOnly Property ListAddButton As List(Of AddButton)
                Get
                    Return _ListAddButton
                End Get
            End Property
        End Class

    End Namespace

End Namespace
