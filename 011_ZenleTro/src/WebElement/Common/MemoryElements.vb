Imports ZenleTro.WebElement.Elements
Namespace WebElement.Common
    ''' <summary>
    ''' Catalogue of element types, one ElementItem per AddControl call. Duplicates are not checked,
    ''' so the Find methods return the first match.
    ''' </summary>
    Friend NotInheritable Class MemoryElements
        Private _ElementsItems As New List(Of ElementItem)
        Friend Property ElementsItems() As List(Of ElementItem)
            Get
                Return _ElementsItems
            End Get
            Set(ByVal value As List(Of ElementItem))
                _ElementsItems = value
            End Set
        End Property

        Private _StylesModels As New StylesManager.StylesModels
        Friend Property StylesModels() As StylesManager.StylesModels
            Get
                Return _StylesModels
            End Get
            Set(ByVal value As StylesManager.StylesModels)
                _StylesModels = value
            End Set
        End Property


        ''' <summary>
        ''' Style models of the open site (the application's, the generic elements' and the site's own).
        ''' </summary>
        Friend ReadOnly Property CurrentStylesModels() As StylesManager.StylesModels
            Get
                Return _StylesModels
            End Get
        End Property

        ''' <summary>
        ''' Skins that come with the application (ElementsLibrary), loaded at start-up.
        ''' </summary>
        Friend Property SkinsApplication() As New List(Of StylesManager.StylesSkinModel)

        ''' <summary>
        ''' Default skins of the site's generic elements; emptied with them by RemoveAllGeneric.
        ''' </summary>
        Friend Property SkinsDefaultGeneric() As New List(Of StylesManager.StylesSkinModel)

        ''' <summary>
        ''' Removes the generic elements (types derived from GElement, loaded from the site's DLLs)
        ''' from the catalogue, with their default skins.
        ''' </summary>
        Friend Sub RemoveAllGeneric()
            _ElementsItems.RemoveAll(Function(item) item.Type IsNot Nothing AndAlso item.Type.BaseType IsNot Nothing AndAlso item.Type.BaseType.Name.Equals("GElement"))
            SkinsDefaultGeneric.Clear()
        End Sub

        Friend Function AddControl(ByVal DLLFile As String, ByVal Type As Type) As ElementItem
            Try
                Dim ElementItem As New ElementItem
                ElementItem.Type = Type
                ElementItem.DLLFile = DLLFile

                ' The instance exists only to read ElementInfo and UniqueName. The type must
                ' derive from ElementBase and have a constructor taking a Page and two strings
                ' (a generic element also takes its unique name first: CreateElementInstance).
                Dim oElementBase As ElementBase = _
                    Tools.WebElem.CreateElementInstance(Type, New Page(), "", "")
                ElementItem.ElementInfo = oElementBase.ElementInfo
                ElementItem.UniqueName = oElementBase.UniqueName

                _ElementsItems.Add(ElementItem)
                Return ElementItem
            Catch ex As Exception
                ' On any failure, including a type without that constructor, the error is reported
                ' and nothing is added to the catalogue.
                OEBug.Capture(ex, True, True, "")
                Return Nothing
            End Try
        End Function

        Friend Function FindControlByTypeName(ByVal TypeName As String) As ElementItem
            For Each Item As ElementItem In _ElementsItems
                ' Ordinal, case-sensitive match against the namespace-qualified type name.
                If String.Equals(Item.Type.FullName, TypeName) Then
                    Return Item
                End If
            Next
            Return Nothing
        End Function

        Friend Function FindControlByUniqueName(ByVal UniqueName As String) As ElementItem
            For Each Item As ElementItem In _ElementsItems
                If String.Equals(Item.UniqueName, UniqueName) Then
                    Return Item
                End If
            Next
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class ElementItem
        Private _UniqueName As String
        Friend Property UniqueName() As String
            Get
                Return _UniqueName
            End Get
            Set(ByVal value As String)
                _UniqueName = value
            End Set
        End Property

        Private _Type As Type
        Friend Property Type() As Type
            Get
                Return _Type
            End Get
            Set(ByVal value As Type)
                _Type = value
            End Set
        End Property
        Private _DLLFile As String
        Friend Property DLLFile() As String
            Get
                Return _DLLFile
            End Get
            Set(ByVal value As String)
                _DLLFile = value
            End Set
        End Property

        Private _ElementInfo As ElementInfo
        Friend Property ElementInfo() As ElementInfo
            Get
                Return _ElementInfo
            End Get
            Set(ByVal value As ElementInfo)
                _ElementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' True when the element type is marked Obsolete: pages that hold it still load, but the
        ''' tool box no longer offers it.
        ''' </summary>
        Friend ReadOnly Property Obsolete As Boolean
            Get
                Return _Type IsNot Nothing AndAlso _Type.IsDefined(GetType(ObsoleteAttribute), True)
            End Get
        End Property

        ''' <summary>
        ''' Generic elements are the types derived from GElement, loaded from the site's DLLs (see
        ''' MemoryElements.RemoveAllGeneric).
        ''' </summary>
        Friend ReadOnly Property IsGeneric As Boolean
            Get
                Return _Type IsNot Nothing AndAlso _Type.BaseType IsNot Nothing AndAlso _Type.BaseType.Name.Equals("GElement")
            End Get
        End Property

        ''' <summary>
        ''' A generic element installed for the first time gets a "&lt;dll&gt;.new" marker file
        ''' beside its DLL (FrmPageView); it stays new until the element is first added to a page.
        ''' </summary>
        Friend ReadOnly Property IsNew As Boolean
            Get
                Return Not String.IsNullOrEmpty(_DLLFile) AndAlso OEIO.File.Exists(_DLLFile & ".new", False, False) = OESuccess.Yes
            End Get
        End Property

        Friend Sub DeleteNewFile()
            If IsNew Then OEIO.File.Delete(_DLLFile & ".new", True, True)
        End Sub
    End Class



End Namespace
