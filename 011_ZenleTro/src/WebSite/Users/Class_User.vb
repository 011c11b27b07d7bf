' Models a site user and what that user may do on elements of the site. User holds the login,
' password, email and recovery question and answer. The login "ADMIN" sets an admin flag that
' short-circuits every rights check. UserRights maps element serials to five-slot RightValue
' arrays indexed by the Right enum. It resolves an undefined right by climbing parent folders,
' either in the tree control or by path through the links map, and finally by the "ROOT" entry.
' For rename, delete and upload on a folder, it also refuses when any descendant explicitly denies
' the right. Rights is a separate read-only record of flags for one path.
Imports ZenleTro.Tools.Enu

Namespace WebSite.Users

    <Serializable()> _
    Friend NotInheritable Class User
        Implements IDisposable

#Region "Déclaration"

        ''' <summary>
        ''' Plain credential and profile fields. Dispose sets them all to Nothing.
        ''' </summary>
        Private _login As String
        Private _password As String
        Private _email As String
        Private _remenberPasswordQuestion As String
        Private _remenberPasswordAnswer As String
        ''' <summary>
        ''' Raised whenever the login is exactly "ADMIN", by the constructor or the Login setter.
        ''' Admins bypass every rights lookup.
        ''' </summary>
        Private _IsAdmin As Boolean = False
        ''' <summary>
        ''' Not serialized, so after deserialization it reads False until set again.
        ''' </summary>
        <NonSerialized()> Private _SiteUploadRight As Boolean
        ''' <summary>
        ''' Not serialized. After deserialization it is Nothing until LoadRights runs or the Right
        ''' getter creates an empty set.
        ''' </summary>
        <NonSerialized()> _
        Private _Right As UserRights

#End Region

#Region "Public Properties"

        Friend Property Login() As String
            Get
                Return _login
            End Get
            Set(ByVal value As String)
                _login = value
                ' The comparison is case-sensitive. The flag is only ever raised here, and
                ' assigning another login afterwards leaves it as it was.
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

        ''' <summary>
        ''' Typed Object but stored as String through CStr, so any assigned value is converted to
        ''' its string form.
        ''' </summary>
        Friend Property RemenberPasswordQuestion() As Object
            Get
                Return _remenberPasswordQuestion
            End Get
            Set(ByVal value As Object)
                _remenberPasswordQuestion = CStr(value)
            End Set
        End Property

        Friend Property RemenberPasswordAnswer() As Object
            Get
                Return _remenberPasswordAnswer
            End Get
            Set(ByVal value As Object)
                _remenberPasswordAnswer = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Created empty on first read, so callers never get Nothing from this property.
        ''' </summary>
        Friend Property Right() As WebSite.Users.UserRights
            Get
                If _Right Is Nothing Then _Right = New UserRights
                Return _Right
            End Get
            Set(ByVal value As WebSite.Users.UserRights)
                _Right = value
            End Set
        End Property


        Friend Property SiteUploadRight() As Boolean
            Get
                Return _SiteUploadRight
            End Get
            Set(ByVal value As Boolean)
                _SiteUploadRight = value
            End Set
        End Property


#End Region

#Region "New"

        Public Sub New()

        End Sub

        Public Sub New(ByVal Login As String, Optional ByVal Password As String = "", Optional ByVal Email As String = "", Optional ByVal RememberPasswordQuestion As String = "", Optional ByVal RememberPasswordAnswer As String = "", Optional ByVal Rights As UserRights = Nothing)
            _login = Login
            _password = Password
            _email = Email
            _remenberPasswordAnswer = RememberPasswordAnswer
            _remenberPasswordQuestion = RememberPasswordQuestion
            _Right = Rights
            If _login = "ADMIN" Then
                _IsAdmin = True
            End If
        End Sub

#End Region

#Region "Public methods"

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not _Right Is Nothing Then _Right.Dispose()
            _login = Nothing
            _password = Nothing
            _email = Nothing
            _remenberPasswordQuestion = Nothing
            _remenberPasswordAnswer = Nothing
            _IsAdmin = Nothing
            _Right = Nothing
        End Sub

        ''' <summary>
        ''' Admins get an empty rights set and succeed without any lookup. Other users take the
        ''' entry stored under their login. When there is none, _Right is cleared and False is
        ''' returned, and the caller is left with no rights loaded.
        ''' </summary>
        Friend Function LoadRights(ByVal ListUsersRights As Dictionary(Of String, UserRights)) As Boolean
            ' Les admins n'ont aucune restriction ' Admin do not have any restrictions
            If _IsAdmin Then
                _Right = New UserRights()
                Return True
            End If

            If ListUsersRights.ContainsKey(_login) Then _Right = ListUsersRights.Item(_login) Else _Right = Nothing
            If _Right Is Nothing Then
                Return False
            End If
            Return True
        End Function

        Friend Function GetElementRight(Serial As String) As RightValue()
            ' Admins get five Yes values, one per right slot, without consulting _Right.
            If _IsAdmin Then Return New RightValue(4) {RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes}
            Return Me._Right.GetElementRight(Serial, False)
        End Function


        ''' <summary>
        ''' Path-based check that hands the user's rights set to UserRights.GetRightByPath. The set
        ''' is reached through the Right property, so a missing set is replaced by an empty one and
        ''' resolution falls back to inherited and "ROOT" values.
        ''' </summary>
        Friend Function GetRight(path As String, TypeRight As Right, ByRef LinksMap As WebElement.LinksManager.LinksMap) As Boolean
            If _IsAdmin Then Return True

            Return Right.GetRightByPath(path, TypeRight, LinksMap, False)
        End Function

        ''' <summary>
        ''' Same check driven by a site-map tree node instead of a path.
        ''' </summary>
        Friend Function GetRight(ByVal TreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal TypeRight As Right) As Boolean
            If _IsAdmin Then Return True
            Return Right.GetRightByTreeNode(TreeNode, TypeRight, False)
        End Function

#End Region

    End Class

#Region "Class _RightsValue(Une liste de code de droit standard) "

    ''' <summary>
    ''' Rights of one user, keyed by element serial, with special keys "ROOT" and "TEMPLATES". Each
    ''' value is a five-entry RightValue array indexed by the Right enum.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class UserRights
        Implements IDisposable

#Region "Déclaration"

        ''' <summary>Clé = Serial de l'élément, contenu = Liste des droits.</summary>
        Private _RightList As Dictionary(Of String, RightValue())

#End Region

#Region "Public Properties"

        Friend Property RightList() As Collections.Generic.Dictionary(Of String, RightValue())
            Get
                ' Created on first read, so an empty set behaves as if every element were
                ' Undefined.
                If _RightList Is Nothing Then _RightList = New Dictionary(Of String, RightValue())
                Return _RightList
            End Get
            Set(ByVal value As Collections.Generic.Dictionary(Of String, RightValue()))
                _RightList = value
            End Set
        End Property

#End Region

#Region "New"

        Public Sub New()
        End Sub

#End Region

#Region "Public methods"

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.RightList.Clear()
            _RightList = Nothing
        End Sub

        ''' <summary>
        ''' Returns the stored array for the serial. When there is none, it returns five Undefined
        ''' values, so pages with no rights line still get a full array.
        ''' </summary>
        Friend Function GetElementRight(Serial As String, IsAdmin As Boolean) As RightValue()
            ' Les admins n'ont aucune restriction ' Admin do not have any restrictions
            If IsAdmin Then Return New RightValue(4) {RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes}

            ' Pour gerer les page sans la ligne des droit
            Dim arrData As RightValue() = New RightValue(4) {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
            If RightList.ContainsKey(Serial) Then arrData = RightList(Serial)
            Return arrData
        End Function

#Region "Tools"

        ''' <summary>
        ''' Resolves one right for a tree node. A node whose "Extension" column is empty counts as a
        ''' folder. The node's own slot is used when defined. Otherwise the walk climbs ParentNode,
        ''' checking each parent's serial, until it reaches the node with Id 0. A right still
        ''' Undefined then falls back to the "ROOT" entry, and with no "ROOT" entry the user sees an
        ''' error and gets False.
        ''' </summary>
        Friend Function GetRightByTreeNode(ByVal TreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal TypeRight As Right, ByVal IsAdmin As Boolean) As Boolean
            If IsAdmin Then Return True
            Dim OldCurrentNodeId As Integer = TreeNode.Id
            Dim SiteMapList As DevExpress.XtraTreeList.TreeList = TreeNode.TreeList
            'controle de la securite 

            '-- 1 : obtention du  node correspondant
            Dim IsFolder As Boolean = False
            If String.IsNullOrEmpty(TreeNode.GetDisplayText("Extension")) Then IsFolder = True

            Dim ValueRetour As RightValue = RightValue.Undefined
            Dim CurrentSerial As String = TreeNode.GetDisplayText("Serial")
            Dim ArrRights As RightValue() = New RightValue(4) {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
            If RightList.ContainsKey(CurrentSerial) Then ArrRights = RightList(CurrentSerial)
            ValueRetour = ArrRights(TypeRight)

            '-- 2 : obtention du  Right directe sur le Node
            If ValueRetour = RightValue.Undefined Then
                'Si le droit n'est pas défini il faut aller le chercher dans le dossier parent.
                TreeNode = TreeNode.ParentNode
                Dim ParentSerial As String
                While TreeNode.Id <> 0
                    ParentSerial = TreeNode.GetDisplayText("Serial")

                    If RightList.ContainsKey(ParentSerial) Then ArrRights = RightList(ParentSerial)
                    ValueRetour = ArrRights(TypeRight)

                    If ValueRetour <> RightValue.Undefined Then Exit While

                    TreeNode = TreeNode.ParentNode
                End While

                If ValueRetour = RightValue.Undefined Then
                    If Not (RightList.ContainsKey("ROOT")) Then
                        ' Impossible de trouver les droits de l'utilisateurs sur l'élément, jusqu'à la racine du site.
                        OError.ShowUserError("01 5 1 02", "", "", "")
                        Return False
                    End If
                    ArrRights = RightList("ROOT")
                    ValueRetour = ArrRights(TypeRight)
                End If
            End If

            ' No denies at once. For rename, delete or upload on a folder, an allowed or inherited
            ' right is not enough: the original node is looked up again from its stored Id,
            ' because TreeNode may have been moved to an ancestor, and its whole subtree is
            ' checked. Failing to find it shows a message and throws FatalProject.
            If ValueRetour = RightValue.No Then
                Return False
            ElseIf IsFolder = True And (TypeRight = ZenleTro.Tools.Enu.Right.Rename Or TypeRight = ZenleTro.Tools.Enu.Right.Delete Or TypeRight = ZenleTro.Tools.Enu.Right.Upload) Then
                '-- 3 : Verif des droit sur les élément enfant seulement pour le renommage, upload et supp du dossier

                TreeNode = SiteMapList.GetNodeByVisibleIndex(OldCurrentNodeId)
                If TreeNode Is Nothing Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0140, Modules.ModMsgBox.MsgBoxType.Err, "")
                    Throw New OException.FatalProject
                End If

                Return GetChildrenNodeRight(TreeNode, TypeRight)

            End If

            Return True
        End Function

        ''' <summary>
        ''' Depth-first over the subtree. Any child with an explicit No for this right fails the
        ''' whole check. Children with no entry, or with Undefined or Yes, pass, and only folders
        ''' are descended into.
        ''' </summary>
        Private Function GetChildrenNodeRight(ByVal TreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal TypeRight As Right) As Boolean
            For Each childtreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeNode.Nodes
                Dim CurrentSerial As String = childtreeNode.GetDisplayText("Serial")

                'Ajout 460 Retravail de la gestion des droits
                If String.IsNullOrEmpty(childtreeNode.GetDisplayText("Extension")) Then
                    ' Folder
                    If RightList.ContainsKey(CurrentSerial) Then
                        If RightList(CurrentSerial)(TypeRight) = ZenleTro.Tools.Enu.RightValue.No Then Return False
                    End If

                    If Not GetChildrenNodeRight(childtreeNode, TypeRight) Then Return False
                Else
                    ' File
                    If RightList.ContainsKey(CurrentSerial) Then
                        If RightList(CurrentSerial)(TypeRight) = ZenleTro.Tools.Enu.RightValue.No Then Return False
                    End If
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Path counterpart of GetRightByTreeNode. Backslashes are normalised to "/" first. The
        ''' empty path maps to "ROOT" and the templates structure path to "TEMPLATES". Any other
        ''' path is looked up in the links map, as a folder serial for directories and as a page
        ''' serial otherwise, and an unknown serial is reported and returns False.
        ''' </summary>
        Friend Function GetRightByPath(ByVal Path As String, ByVal TypeRight As Right, ByRef LinksMap As WebElement.LinksManager.LinksMap, ByVal IsAdmin As Boolean) As Boolean
            If IsAdmin Then Return True

            Dim ValueRetour As RightValue = RightValue.Undefined
            Path = Tools.Path.SlashConverter(Path, "/"c)
            Dim CurrentNodePath As String = Path

            '-- 1 : obtention du bon Node
            Dim CurrentSerial As String
            Select Case CurrentNodePath
                Case ""
                    CurrentSerial = "ROOT"

                Case Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Templates, "", "")
                    CurrentSerial = "TEMPLATES"

                Case Else

                    If Tools.Path.IsDirectory(Path) = True Then
                        CurrentSerial = LinksMap.GetSerialFromFolder(Path)
                    Else
                        CurrentSerial = LinksMap.GetSerialFromDataPagePath(Path)
                    End If

            End Select

            If CurrentSerial Is Nothing Then
                ' Impossible de Trouver le GUID de [0]
                OError.ShowUserError("01 5 1 03", Path, "", "")
                Return False
            End If

            '-- 2 : obtention du  Right directe sur le Node
            Dim ArrRights As RightValue() = New RightValue(4) {RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined, RightValue.Undefined}
            If RightList.ContainsKey(CurrentSerial) Then ArrRights = RightList(CurrentSerial)
            ValueRetour = ArrRights(TypeRight)

            '-- 3 : obtention du  Right hérité
            If ValueRetour = RightValue.Undefined Then
                'Si le droit n'est pas défini il faut aller le chercher dans le dossier parent.
                CurrentNodePath = Tools.Path.GetParentDirectory(CurrentNodePath)

                ' Climbs one folder at a time until the path is empty. For example, with
                ' "a/b/page" Undefined, the lookup tries "a/b" and then "a". A Yes on "a" stops
                ' the climb and allows the action, and only an Undefined value all the way up
                ' reaches the "ROOT" fallback.
                While Not String.IsNullOrEmpty(CurrentNodePath)
                    Dim ParentSerial As String = LinksMap.GetSerialFromFolder(CurrentNodePath)
                    If ParentSerial IsNot Nothing AndAlso RightList.ContainsKey(ParentSerial) Then ArrRights = RightList(ParentSerial)
                    ValueRetour = ArrRights(TypeRight)

                    If ValueRetour <> RightValue.Undefined Then Exit While

                    CurrentNodePath = Tools.Path.GetParentDirectory(CurrentNodePath)
                End While

                If ValueRetour = RightValue.Undefined Then
                    If Not RightList.ContainsKey("ROOT") Then
                        ' Impossible de trouver les droits de l'utilisateurs sur l'élément, jusqu'à la racine du site.
                        OError.ShowUserError("01 5 1 02", "", "", "")
                        Return False
                    End If
                    ArrRights = RightList("ROOT")
                    ValueRetour = ArrRights(TypeRight)
                End If
            End If

            'Ajout 460 Retravail de la gestion des droits
            If ValueRetour = RightValue.No Then
                Return False
            ElseIf Tools.Path.IsDirectory(Path) = True And (TypeRight = ZenleTro.Tools.Enu.Right.Rename Or TypeRight = ZenleTro.Tools.Enu.Right.Delete Or TypeRight = ZenleTro.Tools.Enu.Right.Upload) Then
                '-- 4 : Verification des droit sur les élément enfant

                Dim SerialList As List(Of String) = LinksMap.GetAllSerialFromFolder(Path)

                For Each s As String In SerialList
                    If RightList.ContainsKey(s) Then
                        'Si on trouve un seul droit refusé
                        If RightList(s)(TypeRight) = ZenleTro.Tools.Enu.RightValue.No Then Return False
                    End If
                Next
            End If

            Return True
        End Function

#End Region

#End Region

    End Class

    ''' <summary>
    ''' Immutable set of flags for one path, filled only through the constructor.
    ''' </summary>
    Friend NotInheritable Class Rights

#Region "Public Properties"

        Friend ReadOnly Property Path As String
        Friend ReadOnly Property Display As Boolean
        Friend ReadOnly Property Rename As Boolean
        Friend ReadOnly Property Delete As Boolean
        Friend ReadOnly Property Update As Boolean
        Friend ReadOnly Property Upload As Boolean

#End Region

#Region "New"

        ''' <summary>
        ''' The parameter order is Update before Delete, unlike the property order, so positional
        ''' callers must follow this signature.
        ''' </summary>
        Public Sub New(ByVal Path As String, ByVal Display As Boolean, ByVal Rename As Boolean, ByVal Update As Boolean, ByVal Delete As Boolean, ByVal Upload As Boolean)
            Me.Path = Path
            Me.Display = Display
            Me.Rename = Rename
            Me.Update = Update
            Me.Delete = Delete
            Me.Upload = Upload
        End Sub

#End Region


    End Class

#End Region

End Namespace
