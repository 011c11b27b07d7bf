' Dialog for creating or editing a website user: login, password, e-mail, an optional recovery
' question, and a tree of rights over the site's folders and files. Each ShowDialog overload
' stores the user, the file map and the user table, then fills TreeListRight from the FilesMap.
' Every node carries five right cells, and each cell holds one of the icon byte arrays kept in the
' form's fields. A click on a cell moves it through the states allowed for that kind of node and
' adjusts the cells that depend on it. On Save, ValidData checks the login, CreateUserRight turns
' the icons back into RightValue arrays keyed by serial, and the user is passed to the admin users
' control before the form is disposed.
#Region " IMPORTS "
Imports System.Security.Cryptography
Imports DevExpress.Skins
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTreeList
Imports zenleTro.Modules
Imports zenleTro.Tools
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Users
#End Region
Namespace Forms
Friend NotInheritable Class FrmNewUser

#Region " PRIVATE "
    ''' <summary>
    ''' User being created or edited. AddRightToNodeInfo reads its rights while the tree is built,
    ''' so it must be assigned before TreeViewLoad. BtnSave_Click overwrites its rights, login,
    ''' password and e-mail.
    ''' </summary>
    Private _EditUser As User
    Private _IsNewUser As Boolean
    Private _FileList As FilesMap
    ''' <summary>
    ''' ID of the edited user's row. IsUserExist compares it with the table's ID column, and
    ''' UpdateUser receives it. It is never set for a new user.
    ''' </summary>
    Private _Index As Integer
    Private _ListUser As DataTable
    ''' <summary>
    ''' The four icon arrays are both the pictures shown in the right cells and the state markers.
    ''' Cells are tested with Equals, which for arrays compares references, so a cell matches a
    ''' state only while it holds one of these exact instances. TreeViewLoad builds new arrays,
    ''' which works only because the tree is cleared and refilled straight after.
    ''' </summary>
    Private _IconeFalse As Byte()
    Private _IconeTrue As Byte()
    Private _IconeUndefined As Byte()
    Private _IconeNothing As Byte()
    ''' <summary>
    ''' Back colour of the current skin's form element, read by SetSkinColor and applied by
    ''' SetSeparateColumnColor.
    ''' </summary>
    Private _SkinColor As Color

#End Region

#Region " PUBLIC "
    Public Overloads Sub ShowDialog(FileList As FilesMap, ListUser As DataTable)

        _IsNewUser = True
        '
        BtnSave.Enabled = False
        '
        _EditUser = New User()
        '
        SetSkinColor()
        '
        If Not _EditUser.Login = "ADMIN" And _EditUser.Right.RightList.Count = 0 Then
            'Init rights for root
            Dim right = {RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes, RightValue.Yes}
            ' A fresh User gets Yes for all five rights on the ROOT and TEMPLATES serials, so both
            ' top nodes start fully granted. This must happen before TreeViewLoad, because the
            ' cells are filled from these rights.
            _EditUser.Right.RightList.Add("ROOT", right)
            '
            _EditUser.Right.RightList.Add("TEMPLATES", right)

        End If
        '
        _FileList = FileList
        _ListUser = ListUser
        '
        LayoutControlGroupManageRight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        ' The recovery question and answer are shown only when editing ADMIN.
        LayoutControlItemQuestion.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        LayoutControlItemAnswer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        TreeViewLoad()
        SetSeparateColumnColor()
        MyBase.ShowDialog()

    End Sub

    ''' <summary>
    ''' Index must be the user's value in the ID column of ListUser, since IsUserExist compares it
    ''' with that column.
    ''' </summary>
    Public Overloads Sub ShowDialog(EditUser As User, Index As Integer, FileList As FilesMap, ListUser As DataTable)
        _IsNewUser = False
        '
        SetSkinColor()
        _EditUser = EditUser
        _Index = Index
        _FileList = FileList
        _ListUser = ListUser
        ' Setting Text raises EditValueChanged, so EnabledBtnSage sets the Save state from the
        ' loaded values.
        TxtLogin.Text = _EditUser.Login
        TxtPwd.Text = _EditUser.Password
        TxtEmail.Text = _EditUser.Email
        '
        ComboQuestion.EditValue = _EditUser.RemenberPasswordQuestion
        TxtAnswer.Text = _EditUser.RemenberPasswordAnswer
        '
        If _EditUser.Login = "ADMIN" Then
            ' ADMIN's login is locked and its rights group is hidden. Its tree is never loaded, so
            ' at Save no ROOT or TEMPLATES node is found and CreateUserRight adds nothing.
            TxtLogin.Enabled = False

            LayoutControlGroupManageRight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemQuestion.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemAnswer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ' Answering No disposes the form before it is ever shown.
            If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0019, vbCrLf), ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
                MyBase.Dispose()
                Exit Sub
            End If
        Else
            LayoutControlGroupManageRight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemQuestion.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemAnswer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            '
            TreeViewLoad()
        End If
        '
        SetSeparateColumnColor()
        MyBase.ShowDialog()
    End Sub
#End Region

#Region " PRIVATE "

#Region " TREELISTRIGHT "
    ''' <summary>
    ''' Loads the four icons by key from ImageIcon, then rebuilds the tree, which compares cells
    ''' against these icons.
    ''' </summary>
    Private Sub TreeViewLoad()

        _IconeFalse = Picture.ImageToByteArray(ImageIcon.Images(ImageIcon.Images.IndexOf(ImageIcon.Images("NORight.png"))))
        _IconeTrue = Picture.ImageToByteArray(ImageIcon.Images(ImageIcon.Images.IndexOf(ImageIcon.Images("Right.png"))))
        _IconeNothing = Picture.ImageToByteArray(ImageIcon.Images(ImageIcon.Images.IndexOf(ImageIcon.Images("Nothing.png"))))
        _IconeUndefined = Picture.ImageToByteArray(ImageIcon.Images(ImageIcon.Images.IndexOf(ImageIcon.Images("Undefined.png"))))
        FillTreeListRightData()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree inside an unbound load. The file map's root becomes a top-level row with
    ''' image 2, and its contents are added beneath it.
    ''' </summary>
    Private Sub FillTreeListRightData()
        TreeListRight.Nodes.Clear()
        TreeListRight.BeginUnboundLoad()

        Dim RootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        ' Add Root Node
        Dim ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeViewCreateRow(_FileList, RootNode, 2)
        CreateChildren(_FileList, ParentNode)

        TreeListRight.EndUnboundLoad()
        TreeListRight.ExpandAll()

    End Sub
    ''' <summary>
    ''' For each folder of FileMapsElement, adds a row for that folder, then a row for each of its
    ''' subfolders with a recursive call on that subfolder, then its files. The files of
    ''' FileMapsElement itself go under ParentNode.
    ''' </summary>
    Private Sub CreateChildren(FileMapsElement As FilesMap, ByRef ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim ParentChild As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each element In FileMapsElement.CollFolder
            ' The Templates folder is not placed under ParentNode. TreeViewAddTemplatesRow appends
            ' it as its own top-level node.
            If element.FilePath = "Templates" Then
                ParentChild = TreeViewAddTemplatesRow(element)
            Else
                ParentChild = TreeViewCreateRow(element, ParentNode, 0)
            End If
            '
            For Each folder In element.CollFolder
                ' Subfolder rows are built here rather than by TreeViewCreateRow: they get no
                ' extension, no image index and no root-site label.
                Dim nodeDatas() As Object = {folder.FileName, folder.Serial, "", folder.FilePath}
                nodeDatas = AddRightToNodeInfo(nodeDatas, folder.Serial, folder.FilePath)

                Dim ChildNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListRight.AppendNode(nodeDatas, ParentChild)
                ' Recursing on the subfolder adds that subfolder's own folders and files under
                ' ChildNode.
                CreateChildren(folder, ChildNode)
            Next
            '
            For Each file In element.CollFile
                TreeViewCreateRow(file, ParentChild, 1)
            Next
        Next
        '
        For Each file In FileMapsElement.CollFile
            TreeViewCreateRow(file, ParentNode, 1)
        Next
    End Sub

    ''' <summary>
    ''' Appends a row with Display text, Serial, Extension and FullPath plus the right cells.
    ''' IconeIndex is used as the image (2 root, 0 folder, 1 file in the callers), except for the
    ''' site's default file.
    ''' </summary>
    Private Function TreeViewCreateRow(FileMap As FilesMap, parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, IconeIndex As Integer) As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Ajout d'un enfant
        Dim isRootSite As Boolean
        '
        Dim DisplayTag As String
        '
        If FileMap.FilePath = Common.GlobalConfiguration.DefaultFileName Then
            DisplayTag = My.Resources.Text.Control._0087

            isRootSite = True
        Else
            DisplayTag = FileMap.FileName

        End If
        '
        Dim nodeData() As Object = {DisplayTag, FileMap.Serial, FileMap.Extension, FileMap.FilePath}
        '
        nodeData = AddRightToNodeInfo(nodeData, FileMap.Serial, FileMap.FilePath)
        '
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListRight.AppendNode(nodeData, parentNode)

        If isRootSite Then
            node.ImageIndex = 8
            node.SelectImageIndex = 8
        Else
            node.ImageIndex = IconeIndex
            node.SelectImageIndex = IconeIndex
        End If

        Return node
    End Function
    ''' <summary>
    ''' The Templates row always gets Serial TEMPLATES, whatever the map's serial is. This is the
    ''' key BtnSave_Click searches for and the key rights are saved under. It is appended with no
    ''' parent and shown with image 3.
    ''' </summary>
    Private Function TreeViewAddTemplatesRow(FileMap As FilesMap) As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Ajout d'un enfant
        Dim atv As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        '
        Dim nodeData() As Object = {FileMap.FileName, "TEMPLATES", FileMap.Extension, FileMap.FilePath}
        nodeData = AddRightToNodeInfo(nodeData, "TEMPLATES", FileMap.FilePath)
        '
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListRight.AppendNode(nodeData, atv)
        node.ImageIndex = 3
        node.SelectImageIndex = 3
        TreeListRight.EndUnboundLoad()
        Return node
    End Function
    ''' <summary>
    ''' Widens a four-item row array and fills the right cells. ElementRight(0) to (4) go to slots
    ''' 4, 5, 7, 8 and 9, which hold Display, Rename, Add_Update, Delete and Upload, the same order
    ''' CreateUserRight writes back.
    ''' </summary>
    Private Function AddRightToNodeInfo(NodeInfo() As Object, Serial As String, FullPath As String) As Object()
        ' ReDim takes an upper bound, so a four-item array (bound 3) becomes bound 10 with 11
        ' slots. Slot 6 is skipped and slot 10 stays Nothing.
        ReDim Preserve NodeInfo(NodeInfo.Length + 6)
        ' Rows with no serial get Nothing in every right cell. No click branch matches Nothing, so
        ' these cells never change, and CreateUserRight stores nothing for them.
        If Serial = String.Empty Then
            NodeInfo(4) = _IconeNothing
            NodeInfo(5) = _IconeNothing
            NodeInfo(7) = _IconeNothing
            NodeInfo(8) = _IconeNothing
            NodeInfo(9) = _IconeNothing

            Return NodeInfo
        End If
        '
        Dim ElementRight() As RightValue = _EditUser.GetElementRight(Serial)
        Dim index As Integer = 4
        NodeInfo(index) = SetIconeRight(ElementRight(0))

        index = 5
        NodeInfo(index) = SetIconeRight(ElementRight(1))

        index = 7
        NodeInfo(index) = SetIconeRight(ElementRight(2))

        index = 8
        NodeInfo(index) = SetIconeRight(ElementRight(3))

        index = 9
        NodeInfo(index) = SetIconeRight(ElementRight(4))
        '
        If FullPath.StartsWith("Templates") Then
            NodeInfo(4) = _IconeTrue
            NodeInfo(9) = _IconeNothing
        End If

        Return NodeInfo
    End Function
    ''' <summary>
    ''' Maps Undefined, No and Yes to their icons. Any other value shows the Nothing icon, which
    ''' later reads back as Undefined.
    ''' </summary>
    Private Function SetIconeRight(Right As RightValue) As Byte()

        Select Case Right
            Case RightValue.Undefined : Return _IconeUndefined
            Case RightValue.No : Return _IconeFalse
            Case RightValue.Yes : Return _IconeTrue
            Case Else : Return _IconeNothing
        End Select
    End Function
    ''' <summary>
    ''' Sends a cell click to a rule set chosen by the node's FullPath. An empty path goes to the
    ''' root rules, exactly "Templates" to the templates-node rules, and "Templates/..." to the
    ''' template-folder rules. Anything else, for example "images/logo.png", gets the standard
    ''' three-state rules.
    ''' </summary>
    Private Sub TreeListRight_Click(sender As Object, e As EventArgs) Handles TreeListRight.Click
        Dim tree As TreeList = CType(sender, TreeList)
        Dim p As Point = tree.PointToClient(MousePosition)
        Dim info As TreeListHitInfo = tree.CalcHitInfo(p)
        '
        If Not info.Column Is Nothing And Not info.Node Is Nothing Then
            If String.IsNullOrEmpty(CStr(info.Node("FullPath"))) Then
                ChangeRightIconeRoot(info)
                Exit Sub
            End If
            '
            If CStr(info.Node("FullPath")) = "Templates" Then
                ChangeRightIconeTemplates(info)
                Exit Sub
            End If
            '
            If CStr(info.Node("FullPath")).StartsWith("Templates/") Then
                ChangeRightIconeTemplateFolder(info)
                Exit Sub
            End If
            '
            ChangeRightIconeStandart(info)
        End If
    End Sub
    ''' <summary>
    ''' Root rules are two-state: each cell toggles between False and True. A root cell holding
    ''' Undefined or Nothing matches neither branch and stays as it is.
    ''' </summary>
    Private Sub ChangeRightIconeRoot(Info As TreeListHitInfo)

        Select Case Info.Column.Name
            Case "TreeListColumnDisplay"
                If Info.Node("Display").Equals(_IconeFalse) Then
                    Info.Node("Display") = _IconeTrue
                    Exit Sub
                End If
                '
                If Info.Node("Display").Equals(_IconeTrue) Then
                    ' Removing Display removes every other right, since nothing can be done on an
                    ' element that cannot be seen.
                    Info.Node("Display") = _IconeFalse
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnRename"
                If Info.Node("Rename").Equals(_IconeFalse) Then
                    Info.Node("Rename") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Rename").Equals(_IconeTrue) Then
                    ' Removing Rename also removes Delete and Upload. Granting either of those
                    ' later grants Rename again.
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnUpdate"
                If Info.Node("Add_Update").Equals(_IconeFalse) Then
                    Info.Node("Add_Update") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Add_Update").Equals(_IconeTrue) Then
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnDelete"
                If Info.Node("Delete").Equals(_IconeFalse) Then
                    ' Granting Delete also grants Display, Rename and Add_Update. Upload below
                    ' follows the same rule.
                    Info.Node("Delete") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeTrue) Then
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnUpload"
                If Info.Node("Upload").Equals(_IconeFalse) Then
                    Info.Node("Upload") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Upload").Equals(_IconeTrue) Then
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If

            Case Else : Exit Sub

        End Select
    End Sub
    ''' <summary>
    ''' Template folders cycle Rename, Add_Update and Delete through Undefined, then False, then
    ''' True, then back to Undefined. Clicks on Display or Upload fall to Case Else and change
    ''' nothing.
    ''' </summary>
    Private Sub ChangeRightIconeTemplateFolder(Info As TreeListHitInfo)

        Select Case Info.Column.Name

            Case "TreeListColumnRename"

                ' Going from Undefined to False also sets Delete to False, so Delete is never left
                ' undefined while Rename is denied.
                If Info.Node("Rename").Equals(_IconeUndefined) Then
                    'Cannot edit the parent folder of a web page
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If

                If Info.Node("Rename").Equals(_IconeFalse) Then
                    Info.Node("Rename") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If

                If Info.Node("Rename").Equals(_IconeTrue) Then
                    Info.Node("Rename") = _IconeUndefined
                    Exit Sub
                End If


            Case "TreeListColumnUpdate"

                If Info.Node("Add_Update").Equals(_IconeUndefined) Then
                    'Cannot add a page or an image whitout web page
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If

                If Info.Node("Add_Update").Equals(_IconeFalse) Then
                    Info.Node("Add_Update") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If

                If Info.Node("Add_Update").Equals(_IconeTrue) Then
                    Info.Node("Add_Update") = _IconeUndefined

                    Exit Sub
                End If


            Case "TreeListColumnDelete"
                If Info.Node("Delete").Equals(_IconeUndefined) Then
                    'Cannot delete parent folder of web page
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeFalse) Then
                    Info.Node("Delete") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeTrue) Then
                    Info.Node("Delete") = _IconeUndefined

                    Exit Sub
                End If

            Case Else : Exit Sub

        End Select
    End Sub
    ''' <summary>
    ''' On the Templates node, a click on Display keeps it granted and a click on Upload keeps it
    ''' empty. The other three cells toggle between False and True with the same dependencies as the
    ''' root.
    ''' </summary>
    Private Sub ChangeRightIconeTemplates(Info As TreeListHitInfo)

        Select Case Info.Column.Name
            Case "TreeListColumnDisplay"
                Info.Node("Display") = _IconeTrue

                Exit Sub

            Case "TreeListColumnRename"
                If Info.Node("Rename").Equals(_IconeFalse) Then
                    Info.Node("Rename") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Rename").Equals(_IconeTrue) Then
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Exit Sub
                End If

            Case "TreeListColumnUpdate"
                If Info.Node("Add_Update").Equals(_IconeFalse) Then
                    Info.Node("Add_Update") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Add_Update").Equals(_IconeTrue) Then
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnDelete"
                If Info.Node("Delete").Equals(_IconeFalse) Then
                    Info.Node("Delete") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeTrue) Then
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If

            Case "TreeListColumnUpload"
                Info.Node("Upload") = _IconeNothing

                Exit Sub

            Case Else : Exit Sub

        End Select
    End Sub
    ''' <summary>
    ''' Ordinary files and folders cycle all five cells through Undefined, then False, then True,
    ''' then Undefined. Setting a cell from Undefined to False also denies the rights that depend on
    ''' it.
    ''' </summary>
    Private Sub ChangeRightIconeStandart(Info As TreeListHitInfo)

        Select Case Info.Column.Name
            Case "TreeListColumnDisplay"
                ' For example, clicking an Undefined Display cell sets all five cells to False in
                ' one step.
                If Info.Node("Display").Equals(_IconeUndefined) Then
                    Info.Node("Display") = _IconeFalse
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Display").Equals(_IconeFalse) Then
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Display").Equals(_IconeTrue) Then
                    Info.Node("Display") = _IconeUndefined

                    Exit Sub
                End If

            Case "TreeListColumnRename"
                If Info.Node("Rename").Equals(_IconeUndefined) Then
                    Info.Node("Rename") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Rename").Equals(_IconeFalse) Then
                    Info.Node("Rename") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Rename").Equals(_IconeTrue) Then
                    Info.Node("Rename") = _IconeUndefined

                    Exit Sub
                End If

            Case "TreeListColumnUpdate"
                If Info.Node("Add_Update").Equals(_IconeUndefined) Then
                    Info.Node("Add_Update") = _IconeFalse
                    Info.Node("Delete") = _IconeFalse
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Add_Update").Equals(_IconeFalse) Then
                    Info.Node("Add_Update") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Add_Update").Equals(_IconeTrue) Then
                    Info.Node("Add_Update") = _IconeUndefined

                    Exit Sub
                End If

            Case "TreeListColumnDelete"
                If Info.Node("Delete").Equals(_IconeUndefined) Then
                    Info.Node("Delete") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeFalse) Then
                    Info.Node("Delete") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Delete").Equals(_IconeTrue) Then
                    Info.Node("Delete") = _IconeUndefined

                    Exit Sub
                End If

            Case "TreeListColumnUpload"
                If Info.Node("Upload").Equals(_IconeUndefined) Then
                    Info.Node("Upload") = _IconeFalse

                    Exit Sub
                End If
                '
                If Info.Node("Upload").Equals(_IconeFalse) Then
                    Info.Node("Upload") = _IconeTrue
                    'Cannot change the right if no see
                    Info.Node("Display") = _IconeTrue
                    Info.Node("Rename") = _IconeTrue
                    Info.Node("Add_Update") = _IconeTrue

                    Exit Sub
                End If
                '
                If Info.Node("Upload").Equals(_IconeTrue) Then
                    Info.Node("Upload") = _IconeUndefined

                    Exit Sub
                End If

            Case Else : Exit Sub

        End Select
    End Sub
#End Region
    ''' <summary>
    ''' Cancel disposes the form without touching _EditUser or the user list.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Save validates first. It then rebuilds the user's whole rights dictionary from the tree,
    ''' copies the text fields, and hands the user to the admin control as an add or an update
    ''' depending on which ShowDialog overload opened the form.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        If Not ValidData() Then Exit Sub
        '
        Dim RightList As New Dictionary(Of String, RightValue())
        '
        CreateUserRight(TreeListRight.FindNodeByFieldValue("Serial", "ROOT"), RightList)
        CreateUserRight(TreeListRight.FindNodeByFieldValue("Serial", "TEMPLATES"), RightList)
        '
        Dim UserRight As New UserRights
        UserRight.RightList = RightList
        ' The new UserRights replaces the old one outright. Serials no longer present in the tree,
        ' or left fully undefined, are dropped.
        _EditUser.Right = UserRight
        '
        _EditUser.Login = TxtLogin.Text
        _EditUser.Password = TxtPwd.Text
        _EditUser.Email = TxtEmail.Text

        ' Only ADMIN keeps recovery data. An empty SelectedText leaves the previous question in
        ' place, while the answer is always overwritten.
        If _EditUser.Login = "ADMIN" Then
            If Not String.IsNullOrEmpty(ComboQuestion.SelectedText) Then
                _EditUser.RemenberPasswordQuestion = ComboQuestion.SelectedText
            End If
            _EditUser.RemenberPasswordAnswer = TxtAnswer.Text
        Else
            _EditUser.RemenberPasswordQuestion = String.Empty
            _EditUser.RemenberPasswordAnswer = String.Empty
        End If
        '
        If _IsNewUser Then
            ' The admin form's default instance receives the user. Add is used for the new-user
            ' overload, and Update with _Index for the edit overload.
            FrmAdmin.CtlAdminUsers1.AddUser(_EditUser)
        Else
            FrmAdmin.CtlAdminUsers1.UpdateUser(_EditUser, _Index)
        End If

        MyBase.Dispose()
    End Sub

    Private Sub PassWordGenerate_Click(sender As Object, e As EventArgs) Handles PassWordGenerate.Click
        Dim generator As New RNGCryptoServiceProvider()
        ' Six random bytes each choose one character by taking the byte modulo the 50-character
        ' alphabet. For example, 200 mod 50 is 0 and gives 'A', while 73 mod 50 is 23 and gives
        ' '9'.
        Dim Octets(6 - 1) As Byte

        generator.GetBytes(Octets)
        Dim Caracteres((Octets.Length) - 1) As Char
        Dim PassString As String = "ABCDEGHJKMNRSTUWXY235689abcdefghijklmnopqrstuvwxyz"
        '
        For x = 0 To Octets.Length - 1
            Caracteres(x) = PassString(Octets(x) Mod PassString.Length)
        Next
        '
        TxtPwd.Text = New String(Caracteres)

    End Sub
    ''' <summary>
    ''' Collects every validation error into one message, shows it once, and returns False if any
    ''' check failed.
    ''' </summary>
    Private Function ValidData() As Boolean
        Dim IsOK As Boolean = True
        Dim MsgErr As String = My.Resources.Text.MsgBox._0031 & vbCrLf 'Données incorrectes
        '
        If TxtLogin.Enabled And TxtLogin.Text = "ADMIN" Then
            MsgErr += My.Resources.Text.MsgBox._0050 & vbCrLf 'Modification impossible "Admin"
            IsOK = False
        End If
        '
        If IsUserExist() Then
            MsgErr += My.Resources.Text.MsgBox._0032
            IsOK = False
        End If
        '
        If Not IsOK Then ModMsgBox.OEMsgBox(MsgErr, ModMsgBox.MsgBoxType.Err, "")

        Return IsOK
    End Function
    ''' <summary>
    ''' Compares logins without regard to case. A new user clashes with any row. An edited user
    ''' clashes only with a row whose ID differs from _Index: editing ID 3 as "bob" ignores row 3
    ''' "BOB" but matches row 5 "Bob".
    ''' </summary>
    Private Function IsUserExist() As Boolean
        For Each item As Object In _ListUser.Rows
            If _IsNewUser And TxtLogin.Text.ToUpper = CStr(item.item("Login")).ToUpper Then Return True
            If TxtLogin.Text.ToUpper = CStr(item.item("Login")).ToUpper And _Index <> item.item("ID") Then Return True
        Next

        Return False
    End Function
    ''' <summary>
    ''' Reads the five icons back into RightValue. True becomes Yes, False becomes No, and Undefined
    ''' or Nothing become Undefined. An entry is stored only if at least one right is set; for
    ''' example, Display True with the rest Undefined stores {Yes, Undefined, Undefined, Undefined,
    ''' Undefined}. It then recurses into all child nodes.
    ''' </summary>
    Private Sub CreateUserRight(node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByRef RightList As Dictionary(Of String, RightValue()))
        If node Is Nothing Then Exit Sub
        Dim Serial As String = CStr(node("Serial"))
        Dim RenameRight As RightValue = RightValue.Undefined
        Dim UpdateRight As RightValue = RightValue.Undefined
        Dim DeleteRight As RightValue = RightValue.Undefined
        Dim DisplayRight As RightValue = RightValue.Undefined
        Dim UploadRight As RightValue = RightValue.Undefined
        Dim ElementRight() As RightValue
        '
        If node("Display").Equals(_IconeTrue) Then DisplayRight = RightValue.Yes
        If node("Display").Equals(_IconeFalse) Then DisplayRight = RightValue.No


        If node("Rename").Equals(_IconeTrue) Then RenameRight = RightValue.Yes
        If node("Rename").Equals(_IconeFalse) Then RenameRight = RightValue.No

        If node("Add_Update").Equals(_IconeTrue) Then UpdateRight = RightValue.Yes
        If node("Add_Update").Equals(_IconeFalse) Then UpdateRight = RightValue.No
        '
        If node("Delete").Equals(_IconeTrue) Then DeleteRight = RightValue.Yes
        If node("Delete").Equals(_IconeFalse) Then DeleteRight = RightValue.No
        '
        If node("Upload").Equals(_IconeTrue) Then UploadRight = RightValue.Yes
        If node("Upload").Equals(_IconeFalse) Then UploadRight = RightValue.No
        '
        If Not DisplayRight = RightValue.Undefined Or
        Not RenameRight = RightValue.Undefined Or
        Not UpdateRight = RightValue.Undefined Or
        Not DeleteRight = RightValue.Undefined Or
        Not UploadRight = RightValue.Undefined Then
            '
            ElementRight = New RightValue(4) {DisplayRight, RenameRight, UpdateRight, DeleteRight, UploadRight}
            RightList.Add(Serial, ElementRight)
        End If
        For Each ChildNode As DevExpress.XtraTreeList.Nodes.TreeListNode In node.Nodes
            CreateUserRight(ChildNode, RightList)
        Next
    End Sub
    Private Sub FrmDXNewUser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Column 1 of the data record is Serial, so the ROOT and TEMPLATES rows are drawn in bold.
    ''' </summary>
    Private Sub TreeListRight_NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs) Handles TreeListRight.NodeCellStyle
        Dim dr = TreeListRight.GetDataRecordByNode(e.Node)
        If dr(1) = "ROOT" Or dr(1) = "TEMPLATES" Then
            Dim f As New Font(e.Appearance.Font, FontStyle.Bold)

            e.Appearance.Font = f
        End If
    End Sub
    ''' <summary>
    ''' Reads the form element's back colour from the skin active on TreeListRight.
    ''' </summary>
    Private Sub SetSkinColor()
        Dim skin As Skin = CommonSkins.GetSkin(TreeListRight.LookAndFeel.ActiveLookAndFeel)
        Dim element As SkinElement = skin(CommonSkins.SkinForm)
        '
        _SkinColor = element.Color.BackColor
    End Sub
    ''' <summary>
    ''' Paints both separator columns in the form's background colour so they show as gaps between
    ''' the right columns.
    ''' </summary>
    Private Sub SetSeparateColumnColor()
        TreeListColumnSeparator.AppearanceCell.BackColor = _SkinColor
        TreeListColumnSeparator2.AppearanceCell.BackColor = _SkinColor
    End Sub
    Private Sub TxtLogin_EditValueChanged(sender As Object, e As EventArgs) Handles TxtLogin.EditValueChanged
        EnabledBtnSage()
    End Sub
    ''' <summary>
    ''' Trims leading and trailing spaces before the value is committed, so EditValueChanged and
    ''' Save only ever see the trimmed login. The e-mail handler below does the same.
    ''' </summary>
    Private Sub TxtLogin_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TxtLogin.EditValueChanging
        Dim Control As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        Dim Value As String = e.NewValue.Trim
        e.NewValue = Value
    End Sub
    Private Sub TxtEmail_EditValueChanged(sender As Object, e As EventArgs) Handles TxtEmail.EditValueChanged
        EnabledBtnSage()
    End Sub
    Private Sub TxtEmail_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TxtEmail.EditValueChanging
        Dim Control As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        Dim Value As String = e.NewValue.Trim
        e.NewValue = Value
    End Sub
    Private Sub TxtPwd_EditValueChanged(sender As Object, e As EventArgs) Handles TxtPwd.EditValueChanged
        EnabledBtnSage()
    End Sub
    Private Sub EnabledBtnSage()
        ' In solo work Save is enabled even with an empty login or password. Otherwise both
        ' are required. The e-mail never affects it.
        If Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
            BtnSave.Enabled = True
        Else
            If String.IsNullOrEmpty(TxtLogin.Text) Or String.IsNullOrEmpty(TxtPwd.Text) Then
                BtnSave.Enabled = False
            Else
                BtnSave.Enabled = True
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
