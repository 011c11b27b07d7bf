' Decides whether a user may perform a given right on a site element, identified either by a tree
' list node or by a path. UserRights maps element serials to five-entry RightValue arrays indexed
' by the Right value. The right is taken from the element's own entry, then from the nearest
' ancestor that defines it, then from "ROOT". A stored value of 0 denies. For Rename, Delete or
' Upload on a folder, every descendant with an explicit 0 also denies. User holds the login
' details, treats the login "ADMIN" as allowed everything, and hands all other checks to its
' UserRights.
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Common
Imports zenleTro.Modules

Namespace WebSite.Users
    <Serializable>
    Friend NotInheritable Class UserRights

        Implements IDisposable

        ''' <summary>
        ''' The getter creates an empty dictionary on demand, so callers never see Nothing,
        ''' including after Dispose or deserialization.
        ''' </summary>
        Friend Property RightList() As Dictionary(Of String, RightValue())
            Get
                If _RightList Is Nothing Then
                    _RightList = New Dictionary(Of String, RightValue())
                End If
                Return _RightList
            End Get
            Set(ByVal value As Dictionary(Of String, RightValue()))
                _RightList = value
            End Set
        End Property
        Private _RightList As Dictionary(Of String, RightValue())

        Sub New()

        End Sub


        Public Sub Dispose() Implements IDisposable.Dispose
            RightList.Clear()
            RightList = Nothing
        End Sub

        ''' <summary>
        ''' Admins get Yes for all five rights. Others get the stored array for the serial, or five
        ''' Undefined entries when the serial has no entry.
        ''' </summary>
        Friend Function GetElementRight(ByVal serial As String, ByVal isAdmin As Boolean) As RightValue()
            If isAdmin Then
                Return {RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes}
            Else
                Dim _rightElement() As RightValue
                _rightElement = {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
                If (RightList.ContainsKey(serial)) Then
                    _rightElement = RightList(serial)
                End If
                Return _rightElement
            End If
        End Function

        ''' <summary>
        ''' Resolves the right for a tree node: the node's own entry, then its ancestors, then
        ''' "ROOT". For folder Rename, Delete or Upload the node's children must also allow it.
        ''' </summary>
        Friend Function GetRightByTreeNode(ByVal treeNode As TreeListNode, ByVal typeRight As Right, ByVal isAdmin As Boolean) As Boolean

            If (isAdmin) Then Return True

            Dim _nodeId As Integer = treeNode.Id
            Dim _treeList As TreeList = treeNode.TreeList
            Dim _isFolder As Boolean = False

            ' A node whose "Extension" column shows empty text is treated as a folder.
            If String.IsNullOrEmpty(treeNode.GetDisplayText("Extension")) Then _isFolder = True

            'To now Right value is not defined
            Dim curRight As RightValue = RightValue.Undefined
            Dim currentSerial As String = treeNode.GetDisplayText("Serial")
            Dim _rightElement() As RightValue

            'If deployed element was modified , took its right 
            _rightElement = {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
            If (RightList.ContainsKey(currentSerial)) Then
                _rightElement = RightList(currentSerial)
            End If
            curRight = _rightElement(typeRight)

            'Search Right at parents nodes
            If curRight = RightValue.Undefined Then
                treeNode = treeNode.ParentNode
                ' The walk stops at the node whose Id is 0, and that node's own entry is not read.
                While treeNode.Id <> 0
                    currentSerial = treeNode.GetDisplayText("Serial")
                    If RightList.ContainsKey(currentSerial) Then
                        _rightElement = RightList(currentSerial)
                    End If
                    curRight = _rightElement(typeRight)
                    If curRight <> RightValue.Undefined Then Exit While
                    treeNode = treeNode.ParentNode
                End While

                'If no Right founded at parents nodes, Check ROOT Right
                If curRight = RightValue.Undefined Then
                    ' Without a "ROOT" entry the right cannot be resolved, so the user is shown an
                    ' error and the request is denied.
                    If (Not RightList.ContainsKey("ROOT")) Then
                        'WARNING, not supposed to happend
                        OError.ShowUserError("01 5 1 02", "", "", "")
                        Return False
                    End If
                    _rightElement = RightList("ROOT")
                    curRight = _rightElement(typeRight)
                End If
            End If

            ' Only a resolved value whose numeric form is 0 denies here.
            If CShort(curRight) = 0 Then Return False


            'If is not "Folder" request or no at Folder problematics node
            If Not (_isFolder And (typeRight = Right.Rename Or typeRight = Right.Delete Or typeRight = Right.Upload)) Then Return True

            ' The node is fetched again from the tree list, using the saved Id as a visible index.
            treeNode = _treeList.GetNodeByVisibleIndex(_nodeId)

            ' A missing node shows a message box and then throws FatalProject, so the caller gets
            ' an exception instead of a Boolean.
            If (treeNode Is Nothing) Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0140, ModMsgBox.MsgBoxType.Err, "")
                Throw (New OException.FatalProject)
            End If

            Return GetChildrenNodeRight(treeNode, typeRight)

        End Function

        ''' <summary>
        ''' Checks children depth first and recurses into subfolders. Only an explicit stored 0
        ''' denies, and children with no entry or another value do not block.
        ''' </summary>
        Private Function GetChildrenNodeRight(ByVal treeNode As TreeListNode, ByVal typeRight As Right) As Boolean

            Dim serial As String

            For Each childNode As TreeListNode In treeNode.Nodes
                'Always check the rights of each child element
                serial = childNode.GetDisplayText("Serial")
                If String.IsNullOrEmpty(childNode.GetDisplayText("Extension")) Then
                    If RightList.ContainsKey(serial) AndAlso CShort(RightList(serial)(typeRight)) = 0 Then Return False
                    If Not GetChildrenNodeRight(childNode, typeRight) Then Return False
                    Continue For
                End If
                If RightList.ContainsKey(serial) AndAlso CShort(RightList(serial)(typeRight)) = 0 Then Return False
            Next
            Return True

        End Function

        ''' <summary>
        ''' Path-based form of GetRightByTreeNode. The serial comes from linksMap, and the parent
        ''' walk uses parent directories, not tree nodes.
        ''' </summary>
        Friend Function GetRightByPath(ByVal itemPath As String, ByVal typeRight As Right, ByRef linksMap As LinksMap, ByVal isAdmin As Boolean) As Boolean

            If (isAdmin) Then Return True

            Dim curRight As RightValue = RightValue.Undefined

            Dim _rightElement() As RightValue

            ' Slashes are normalised to "/" before matching, so the path comparisons below and the
            ' linksMap lookups all see one separator.
            itemPath = Path.SlashConverter(itemPath, "/"c)

            Dim currentPath As String
            currentPath = itemPath
            Dim currentSerial As String

            ' An empty path maps to the "ROOT" entry and the templates structure path maps to
            ' "TEMPLATES". Other paths are resolved through linksMap as a folder or a data page.
            Select Case itemPath
                Case ""
                    currentSerial = "ROOT"
                Case Path.GetStructurePath(Enu.StructureType.Templates, "", "")
                    currentSerial = "TEMPLATES"
                Case Else
                    If Path.IsDirectory(itemPath) Then
                        currentSerial = linksMap.GetSerialFromFolder(itemPath)
                    Else
                        currentSerial = linksMap.GetSerialFromDataPagePath(itemPath)
                    End If
            End Select

            ' A path that linksMap cannot resolve to a serial is reported to the user and denied.
            If currentSerial Is Nothing Then
                OError.ShowUserError("01 5 1 03", itemPath, "", "")
                Return False
            End If

            _rightElement = {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
            If RightList.ContainsKey(currentSerial) Then
                _rightElement = RightList(currentSerial)
            End If
            curRight = _rightElement(typeRight)

            'Search Right at parents Folders nodes
            If curRight = RightValue.Undefined Then
                currentPath = Path.GetParentDirectory(currentPath)
                ' The climb ends once GetParentDirectory returns an empty string. A folder with no
                ' serial or no entry leaves the previous array in place, as in the tree walk.
                While (Not String.IsNullOrEmpty(currentPath))
                    currentSerial = linksMap.GetSerialFromFolder(currentPath)
                    If currentSerial IsNot Nothing AndAlso RightList.ContainsKey(currentSerial) Then
                        _rightElement = RightList(currentSerial)
                    End If
                    curRight = _rightElement(typeRight)
                    If curRight <> RightValue.Undefined Then Exit While
                    currentPath = Path.GetParentDirectory(currentPath)
                End While

                'If no Right founded at parents nodes, Check ROOT Right
                If curRight = RightValue.Undefined Then
                    If (Not RightList.ContainsKey("ROOT")) Then
                        'WARNING, not supposed to happend
                        OError.ShowUserError("01 5 1 02", "", "", "")
                        Return False
                    End If
                    _rightElement = RightList("ROOT")
                    curRight = _rightElement(typeRight)
                End If

            End If

            If CShort(curRight) = 0 Then Return False

            'If it's a DataPage or a right without Folder problematics, return True
            If Not (Path.IsDirectory(itemPath) And (typeRight = Right.Rename Or typeRight = Right.Delete Or typeRight = Right.Upload)) Then Return True

            'If it's a Folder GET all children
            Dim all As List(Of String)
            ' The folder's serials come back as one flat list from linksMap, so no recursion is
            ' needed here. Any explicit 0 among them denies the whole operation.
            all = linksMap.GetAllSerialFromFolder(itemPath)
            For Each childElement As String In all
                'Always check children rights
                If RightList.ContainsKey(childElement) AndAlso CShort(RightList(childElement)(typeRight)) = 0 Then Return False
            Next

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Read-only record of one path's flags. The constructor takes update before delete, unlike the
    ''' order the properties are declared in.
    ''' </summary>
    Friend NotInheritable Class Rights
        Friend ReadOnly Property Path As String
        Friend ReadOnly Property Display As Boolean
        Friend ReadOnly Property Rename As Boolean
        Friend ReadOnly Property Delete As Boolean
        Friend ReadOnly Property Update As Boolean
        Friend ReadOnly Property Upload As Boolean

        Sub New(ByVal path As String, ByVal display As Boolean, ByVal rename As Boolean, ByVal update As Boolean, ByVal delete As Boolean, ByVal upload As Boolean)
            Me._Path = path
            Me._Display = display
            Me._Rename = rename
            Me._Update = update
            Me._Delete = delete
            Me._Upload = upload
        End Sub

    End Class
    <Serializable>
    Friend NotInheritable Class User
        Implements IDisposable

        Private _login As String
        Private _password As String
        Private _email As String
        Private _remenberPasswordQuestion As String
        Private _remenberPasswordAnswer As String
        ''' <summary>
        ''' Set only by the login "ADMIN", in the Login setter or the constructor. Nothing in this
        ''' class clears it.
        ''' </summary>
        Private _IsAdmin As Boolean = False
        ''' <summary>
        ''' Upload permission is left out of serialization, so a deserialized user starts with
        ''' False.
        ''' </summary>
        <NonSerialized>
        Private _SiteUploadRight As Boolean

        Friend Property Login() As String
            Get
                Return _login
            End Get
            Set(ByVal value As String)
                _login = value
                ' Assigning "ADMIN" grants admin status, but assigning any other login later does
                ' not remove it.
                If value = "ADMIN" Then
                    _IsAdmin = True
                End If
            End Set
        End Property

        Friend Property Password() As String
            Get
                Return _password
            End Get
            Set(ByVal value As String)
                _password = value
            End Set
        End Property

        Friend Property Email() As String
            Get
                Return _email
            End Get
            Set(ByVal value As String)
                _email = value
            End Set
        End Property

        Friend Property RemenberPasswordQuestion
            Get
                Return _remenberPasswordQuestion
            End Get
            Set(value)
                _remenberPasswordQuestion = value
            End Set
        End Property

        Friend Property RemenberPasswordAnswer
            Get
                Return _remenberPasswordAnswer
            End Get
            Set(value)
                _remenberPasswordAnswer = value
            End Set
        End Property

        Friend Property Right() As UserRights
            Get
                If (_Right Is Nothing) Then
                    _Right = New UserRights
                End If
                Return _Right
            End Get
            Set(value As UserRights)
                _Right = value
            End Set
        End Property
        ''' <summary>
        ''' Rights are not serialized. After deserialization, the Right property builds an empty
        ''' UserRights, which resolves through "ROOT" and finds no entry.
        ''' </summary>
        <NonSerialized>
        Private _Right As UserRights

        Friend Property SiteUploadRight() As Boolean
            Get
                Return _SiteUploadRight
            End Get
            Set(value As Boolean)
                _SiteUploadRight = value
            End Set
        End Property

        Sub New()

        End Sub

        Sub New(
                ByVal login As String,
                Optional ByVal password As String = "",
                Optional ByVal email As String = "",
                Optional ByVal rememberPasswordQuestion As String = "",
                Optional ByVal rememberPasswordAnswer As String = "",
                Optional ByVal rights As UserRights = Nothing)
            Me._login = login
            Me._password = password
            Me._email = email
            Me._remenberPasswordAnswer = rememberPasswordAnswer
            Me._remenberPasswordQuestion = rememberPasswordQuestion
            ' A Nothing rights argument stays Nothing in the field until the Right property or
            ' LoadRights fills it.
            Me._Right = rights

            If _login = "ADMIN" Then _IsAdmin = True

        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Clears the rights dictionary before the references are released.
            If (Not _Right Is Nothing) Then _Right.Dispose()
            _login = Nothing
            _password = Nothing
            _email = Nothing
            _remenberPasswordQuestion = Nothing
            _remenberPasswordAnswer = Nothing
            _IsAdmin = Nothing
            _Right = Nothing
        End Sub

        ''' <summary>
        ''' Admins get an empty UserRights because their checks return before any lookup. Others
        ''' take the entry stored under their login, and the Dictionary indexer throws
        ''' KeyNotFoundException if that login is absent. False is returned only when the stored
        ''' entry is Nothing.
        ''' </summary>
        Friend Function LoadRights(ByVal listUsersRights As Dictionary(Of String, UserRights)) As Boolean
            If _IsAdmin Then
                _Right = New UserRights
                Return True
            End If
            _Right = listUsersRights(_login)
            If _Right Is Nothing Then Return False
            Return True
        End Function

        Friend Function GetElementRight(ByVal serial As String) As RightValue()

            If _IsAdmin Then Return {RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes}
            ' This call reads the field directly, not the lazy property, so it relies on
            ' LoadRights or the constructor having set it.
            Return _Right.GetElementRight(serial, False)
        End Function


        Friend Function GetRight(ByVal path As String, ByVal typeRight As Right, ByRef linksMap As LinksMap) As Boolean
            If _IsAdmin Then Return True
            ' isAdmin is passed as False because the admin case has already returned above.
            Return Me.Right.GetRightByPath(path, typeRight, linksMap, False)
        End Function

        Friend Function GetRight(ByVal treeNode As TreeListNode, ByVal typeRight As Right) As Boolean
            If _IsAdmin Then Return True
            Return Me.Right.GetRightByTreeNode(treeNode, typeRight, False)
        End Function

    End Class
End Namespace
