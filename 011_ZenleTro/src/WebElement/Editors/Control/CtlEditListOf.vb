' A user control that shows a list, found by reflection on a start object, as an unbound
' DevExpress TreeList and edits that list in place. On Load it reads the edit configuration from
' the element, adds one bar button per configured add action, and starts a timer whose tick runs
' LoadData. LoadData builds a root row and one row per list item, and CreateRow recurses through
' properties marked as holding nested lists. Each node's Tag is a NodeTag that points at its
' object, the list that holds it and its parent object. Add, edit, delete and drag-drop change
' those lists directly and set IsUpdated.
Imports System.ComponentModel
Imports System.Reflection
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.WebElement.Common.Attributes.EditListOf
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Editors.EditListOfCommon
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Interfaces
Imports zenleTro.WebElement.LinksManager

Namespace WebElement.Editors.Control
Public Class CtlEditListOf
    Inherits XtraUserControl

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Root row of the tree. It carries no object, so it shows an empty first cell and can't be
    ''' edited, deleted or used as a drop target. Top-level items are appended under it.
    ''' </summary>
    Private _RootNode As TreeListNode = Nothing
    ''' <summary>
    ''' Object whose list is displayed. Both it and Element must be set before Load, or nothing is
    ''' loaded.
    ''' </summary>
    Private _StartObj
    Private _Element As ElementBase

    Public WriteOnly Property Element As ElementBase
        Set(value As ElementBase)
            _Element = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True after any delete, edit, add or drop. Nothing in this control resets it.
    ''' </summary>
    Private _IsUpdated As Boolean
    ''' <summary>
    ''' True between LockForDataLoad and UnLockForDataLoad. EditNode ignores requests while it is
    ''' set.
    ''' </summary>
    Private _IsLockForDataLoad As Boolean

    ReadOnly Property IsLockForDataLoad As Boolean
        Get
            Return _IsLockForDataLoad
        End Get
    End Property

    Friend ReadOnly Property IsUpdated As Boolean
        Get
            Return _IsUpdated
        End Get
    End Property

    ''' <summary>
    ''' Starts as a default instance so GetEditConfig never returns Nothing before Load replaces it
    ''' with the element's configuration.
    ''' </summary>
    Private _EditConfig As New EditConfig

    Friend ReadOnly Property GetEditConfig As EditConfig
        Get
            Return _EditConfig
        End Get
    End Property

    Public Property StartObj As Object
        Get
            Return _StartObj
        End Get
        Set(value As Object)
            _StartObj = value
        End Set
    End Property

    ''' <summary>
    ''' Loading only happens when both Element and StartObj are set. The data itself is loaded from
    ''' the timer tick after Load returns, not inside the Load event.
    ''' </summary>
    Private Sub FrmListOf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _Element IsNot Nothing Then
            If _StartObj IsNot Nothing Then
                _EditConfig = _Element.OnFrmEditListOfGetFormConfig

                CreateAddButton(_EditConfig.ListAddButton)

                TimerStart.Start()
            End If
        End If
    End Sub


    Private Sub TimerStart_Tick(sender As Object, e As EventArgs) Handles TimerStart.Tick
        ' The timer is stopped first so LoadData runs exactly once.
        TimerStart.Stop()
        LoadData()
    End Sub


#Region "Data Load"

    ''' <summary>
    ''' Shows only the two loading indicators, hides every other bar item (the add, properties and
    ''' delete buttons included) and blocks dropping onto the tree.
    ''' </summary>
    Private Sub LockForDataLoad()
        For Each itm As BarItemLink In Bar.ItemLinks
            If itm.Item.Name.Equals("BSILoading") Or itm.Item.Name.Equals("BEIAnimLoading") Then
                itm.Item.Visibility = BarItemVisibility.Always
            Else
                itm.Item.Visibility = BarItemVisibility.Never

            End If
        Next
        TreeList.AllowDrop = False
        _IsLockForDataLoad = True
    End Sub

    ''' <summary>
    ''' Reverses LockForDataLoad. Every non-loading item is made visible without condition, so an
    ''' item that was hidden before the lock also becomes visible.
    ''' </summary>
    Private Sub UnLockForDataLoad()
        For Each itm As BarItemLink In Bar.ItemLinks
            If itm.Item.Name.Equals("BSILoading") Or itm.Item.Name.Equals("BEIAnimLoading") Then
                itm.Item.Visibility = BarItemVisibility.Never
            Else
                itm.Item.Visibility = BarItemVisibility.Always

            End If
        Next
        TreeList.AllowDrop = True
        _IsLockForDataLoad = False
    End Sub

#End Region

#Region "Create Interface"

    ''' <summary>
    ''' Creates one bar button per AddButton. The AddButton is kept in the button's Tag, and
    ''' BBIAddItem_ItemClick passes it on to AddNode. A Nothing list adds no buttons.
    ''' </summary>
    Private Sub CreateAddButton(addButtonList As List(Of AddButton))

        If addButtonList IsNot Nothing Then
            For Each v In addButtonList

                Dim bt As New BarButtonItem
                bt.Caption = v.Caption
                bt.PaintStyle = BarItemPaintStyle.CaptionGlyph
                If v.Icon Is Nothing Then
                    ' Fallback glyph used when the AddButton has no icon.
                    bt.Glyph = ImageCollection.Images(4)

                Else
                    bt.Glyph = v.Icon
                End If

                bt.Tag = v

                Bar.AddItem(bt)
                AddHandler bt.ItemClick, AddressOf BBIAddItem_ItemClick
            Next

        End If

    End Sub

#End Region

#Region "Load Data"


    ''' <summary>
    ''' Order matters: a placeholder column, then the root row, then one row per item under the
    ''' lock. Columns are only built once the first real item reaches CreateRow.
    ''' </summary>
    Private Sub LoadData()

        Dim listObj = FindListOf(_StartObj)

        TreeList.ClearNodes()

        TreeList.OptionsView.ShowVertLines = True
        TreeList.OptionsView.ShowHorzLines = True
        TreeList.LookAndFeel.UseDefaultLookAndFeel = False

        ' The placeholder column's Tag is Nothing. CreateRow treats a Nothing Tag on column 0 as
        ' the sign that real columns still have to be built from an item.
        Dim colId As TreeListColumn = TreeList.Columns.Add
        colId.Tag = Nothing
        colId.Visible = True
        colId.OptionsColumn.AllowSort = False
        colId.OptionsColumn.AllowMove = False
        colId.OptionsColumn.AllowEdit = False


        TreeList.BeginUnboundLoad()
        ' The root row is created with a Nothing object, so CreateColumns skips it. Its ParentObj
        ' is the start object, which AddNode later passes to new top-level rows.
        _RootNode = CreateRow(_StartObj, Nothing, Nothing, _RootNode)
        _RootNode.ImageIndex = 0
        _RootNode.SetValue(0, String.Empty)
        TreeList.EndUnboundLoad()

        LockForDataLoad()

        ' Each item gets its own Begin/EndUnboundLoad pair. Together with DoEvents in CreateRow,
        ' this lets the tree repaint as each item is added.
        For Each obj In CType(listObj, IEnumerable)

            TreeList.BeginUnboundLoad()
            CreateRow(_StartObj, listObj, obj, _RootNode)
            TreeList.EndUnboundLoad()
        Next


        UnLockForDataLoad()
        FixeWidthImage()
        TreeList.BestFitColumns()

    End Sub

    ''' <summary>
    ''' Fixes the width of every column whose ShowColumn width is nonzero. The column with Index 1
    ''' is the first real column and also holds the tree indent, so the indent is added to it. For
    ''' example, with WidthObj 50 and an indent of 18, that column gets MinWidth and Width 68, while
    ''' any later column gets exactly 50.
    ''' </summary>
    Private Sub FixeWidthImage()

        ' With fewer than two columns nothing is fixed. This includes the case where only the
        ' placeholder column, whose Tag is Nothing, exists.
        If TreeList.Columns.Count >= 2 Then
            For Each clm As TreeListColumn In TreeList.Columns
                If CType(clm.Tag, ColumnTag).WidthObj <> 0 Then
                    clm.OptionsColumn.FixedWidth = True
                    If CType(clm.Tag, ColumnTag).Index = 1 Then
                        clm.MinWidth = CType(clm.Tag, ColumnTag).WidthObj + TreeList.ViewInfo.FirstColumnIndent
                        clm.Width = CType(clm.Tag, ColumnTag).WidthObj + TreeList.ViewInfo.FirstColumnIndent

                    Else
                        clm.MinWidth = CType(clm.Tag, ColumnTag).WidthObj

                        clm.Width = CType(clm.Tag, ColumnTag).WidthObj

                    End If

                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Replaces all columns with one column per property that carries ShowColumn. The caption comes
    ''' from DisplayName, or else the property name. The ColumnTag stores a 1-based index (the
    ''' column count after the add), the configured width and the property name, which
    ''' UpdateRadioButton uses to write values back.
    ''' </summary>
    Private Sub CreateColumns(obj As Object)
        If obj Is Nothing = False Then
            TreeList.Columns.Clear()
            Dim props() As PropertyInfo = obj.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)

            For Each p As PropertyInfo In props

                Dim showcolumn As ShowColumn = AttrGetShowColumn(p)

                If showcolumn IsNot Nothing Then
                    Dim colNumNomencl As TreeListColumn = TreeList.Columns.Add
                    Dim label As String = AttrGetDisplayName(p)
                    colNumNomencl.Caption = label
                    colNumNomencl.Visible = True
                    colNumNomencl.Tag = New ColumnTag(TreeList.Columns.Count, showcolumn.WidthObj, p.Name)

                    colNumNomencl.OptionsColumn.AllowSort = False
                    colNumNomencl.OptionsColumn.AllowMove = False
                    Select Case showcolumn.RepositoryType

                        Case ShowColumn.EnuRepositoryType.RepositoryItemCheck
                            Dim view As New RepositoryItemCheckEdit
                            view.NullText = " "
                            colNumNomencl.ColumnEdit = view
                        Case ShowColumn.EnuRepositoryType.RepositoryItemPicture
                            Dim view As New RepositoryItemPictureEdit
                            view.NullText = " "
                            colNumNomencl.ColumnEdit = view
                        Case ShowColumn.EnuRepositoryType.RepositoryItemText
                            Dim view As New RepositoryItemTextEdit
                            view.NullText = " "
                            colNumNomencl.ColumnEdit = view
                        Case ShowColumn.EnuRepositoryType.RepositoryItemMemo

                            Dim view As New RepositoryItemMemoEdit
                            view.NullText = " "
                            colNumNomencl.ColumnEdit = view

                        Case ShowColumn.EnuRepositoryType.RepositoryItemRadio
                            Dim view As New RepositoryItemCheckEdit
                            view.NullText = " "
                            ' A radio column is a check editor with a different check style. It is
                            ' flagged in its ColumnTag so that UpdateRowChildren's caller,
                            ' UpdateRow, keeps only one sibling checked.
                            view.CheckStyle = CType(-1, CheckStyles)
                            CType(colNumNomencl.Tag, ColumnTag).RadioButton = True
                            colNumNomencl.ColumnEdit = view
                    End Select

                End If
            Next

            ' The root row was appended before the real columns existed, so its first cell is
            ' cleared again after the rebuild.
            _RootNode.SetValue(0, String.Empty)
        End If

    End Sub


    ''' <summary>
    ''' Builds the cell values for one object. It filters and orders properties exactly as
    ''' CreateColumns does, so value j lands in column j, provided the item has the same type as the
    ''' one the columns were built from. A Nothing object gives an empty array.
    ''' </summary>
    Private Function CreateDataRow(obj As Object) As Object()

        Dim retObj As New List(Of Object)

        If obj Is Nothing = False Then

            Dim props() As PropertyInfo = obj.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)

            For Each p As PropertyInfo In props

                Dim showcolumn As ShowColumn = AttrGetShowColumn(p)

                If showcolumn IsNot Nothing Then
                    Dim objValue = p.GetValue(obj)

                    If TypeOf objValue Is LocalizableString Then
                        ' Localized text is resolved with the element page's culture.
                        retObj.Add(CType(objValue, LocalizableString).GetValue(_Element.Page.Culture))

                    ElseIf TypeOf objValue Is Link Then
                        Dim lnkV As Link = objValue
                        Select Case lnkV.GetLinkType(_Element.Page.Culture)
                            ' Image links are turned into thumbnails when the file exists, and
                            ' into an empty cell otherwise. Every other link type is shown as its
                            ' link text.
                            Case Link.EnuLinkType.BiblioImage, Link.EnuLinkType.SkinImage, Link.EnuLinkType.ElementImage
                                If OEIO.File.Exists(CType(objValue, Link).GetIOPath(Nothing), True, True) = OESuccess.Yes Then

                                    Dim objBmp As OBitmap

                                    ' Both dimensions must be positive to use the configured size.
                                    ' Otherwise a 50 by 50 thumbnail is requested.
                                    If showcolumn.WidthObj > 0 And showcolumn.HeightObj > 0 Then
                                        objBmp = _Element.OpenBitmap(lnkV.GetIOPath(Nothing),
                                                                     New Tools.Picture.PictureResizeConfig(New Size(showcolumn.WidthObj,
                                                                                                                    showcolumn.HeightObj), True, False), "CtlEditListOfThumb")
                                    Else
                                        objBmp = _Element.OpenBitmap(lnkV.GetIOPath(Nothing),
                              New Tools.Picture.PictureResizeConfig(New Size(50,
                                                                             50), True, False), "CtlEditListOfThumb")

                                    End If
                                    retObj.Add(objBmp.Bitmap)

                                Else
                                    retObj.Add(Nothing)

                                End If
                            Case Else
                                retObj.Add(lnkV.GetLink(_Element.Page.Culture))
                        End Select


                    Else
                        retObj.Add(objValue)
                    End If

                End If
            Next

        End If

        Return retObj.ToArray

    End Function


    ''' <summary>
    ''' Returns the list to display for an object. A List(Of T) is returned as it is, detected by
    ''' the type name that its ToString yields. Otherwise the first property marked IsListOfObject
    ''' gives the list directly, and a property marked ContainsListOfObject is searched recursively.
    ''' Whichever comes first in property order wins. Nothing is returned when no such property
    ''' exists.
    ''' </summary>
    Private Function FindListOf(obj As Object) As Object

        If obj Is Nothing Then
            Return Nothing
        End If

        If obj.ToString.StartsWith("System.Collections.Generic.List") Then
            Return obj

        Else
            Dim props() As PropertyInfo = obj.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)


            For Each propInfo As PropertyInfo In props


                If AttrTestIsListOfObject(propInfo) Then
                    Return propInfo.GetValue(obj)
                ElseIf AttrTestContainsListOfObject(propInfo) Then
                    Return FindListOf(propInfo.GetValue(obj))
                End If

            Next

            Return Nothing

        End If

    End Function

    ''' <summary>
    ''' Returns the value of the first property marked IsListOfParentObject, or Nothing.
    ''' </summary>
    Private Function FindParentObj(obj As Object) As Object

        If obj Is Nothing Then
            Return Nothing
        Else

            Dim props() As PropertyInfo = obj.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)


            For Each propInfo As PropertyInfo In props
                If AttrTestIsListOfParentObject(propInfo) Then
                    Return propInfo.GetValue(obj)

                End If

            Next

            Return Nothing

        End If

    End Function


    ''' <summary>
    ''' Appends child rows under node for every property marked as a list or as containing one.
    ''' Several marked properties add their items one after another. The children's parent object
    ''' comes from FindParentObj on obj, not from obj itself.
    ''' </summary>
    Private Sub CreateRecursiveRow(obj As Object, node As TreeListNode)


        Dim props() As PropertyInfo = obj.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)


        For Each propertyInfo As PropertyInfo In props

            If AttrTestContainsListOfObject(propertyInfo) Or AttrTestIsListOfObject(propertyInfo) Then
                Dim newListOf = propertyInfo.GetValue(obj)

                If newListOf IsNot Nothing Then

                    Dim listObj = FindListOf(newListOf)

                    If listObj IsNot Nothing Then
                        Dim parentObj = FindParentObj(obj)
                        For Each newObj In CType(listObj, IEnumerable)
                            CreateRow(parentObj, listObj, newObj, node)
                        Next

                    End If
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the columns lazily from the first non-null object. It appends the row, tags it,
    ''' recurses into nested lists and then picks the icon: index 2 when children were added,
    ''' otherwise 1, with 3 as the selected image.
    ''' </summary>
    Private Function CreateRow(parentObj As Object, parentListOf As Object, obj As Object, parentNode As TreeListNode) As TreeListNode

        If TreeList.Columns(0).Tag Is Nothing Then

            CreateColumns(obj)

        End If

        Dim newNode As TreeListNode

        newNode = TreeList.AppendNode(CreateDataRow(obj), parentNode)

        If parentNode IsNot Nothing Then parentNode.ExpandAll()


        ' NodeTag links the row to its object, the list holding it and its parent object. Delete,
        ' edit, add and drag-drop all work through these references.
        newNode.Tag = New NodeTag(obj, parentListOf, parentObj)
        newNode.SelectImageIndex = 3
        If obj Is Nothing = False Then
            CreateRecursiveRow(obj, newNode)
            CType(newNode.Tag, NodeTag).RowReadOnly = TestIEditListOfRowReadOnly(obj)

        End If


        If newNode.Nodes.Count > 0 Then
            newNode.ImageIndex = 2
        Else
            newNode.ImageIndex = 1
        End If

        ' Lets the UI process messages during long loads. The lock held by callers keeps the edit
        ' buttons hidden while these messages run.
        Application.DoEvents()

        Return newNode
    End Function

    ''' <summary>
    ''' Only rows that have a containing list are removed, so the root row is skipped. Rows are
    ''' collected first and deleted afterwards, so the selection is not changed while it is being
    ''' enumerated. IsUpdated is set whenever the selection is not empty.
    ''' </summary>
    Private Sub DeleteNode(selection As TreeListMultiSelection)

        If selection.Count <> 0 Then
            Dim lstNodeToDelete As New List(Of TreeListNode)
            For Each itmNode As TreeListNode In selection

                Dim nTag = CType(itmNode.Tag, NodeTag)
                Dim parentListOf = nTag.ParentListOf


                If parentListOf IsNot Nothing Then

                    ' Late-bound call: the object is removed from the live list before its row is
                    ' removed from the tree.
                    parentListOf.Remove(nTag.Obj)
                    lstNodeToDelete.Add(itmNode)


                End If
            Next

            TreeList.BeginUnboundLoad()
            For Each nodeDelete In lstNodeToDelete
                TreeList.DeleteNode(nodeDelete)
            Next
            TreeList.BestFitColumns()
            TreeList.EndUnboundLoad()
            _IsUpdated = True
        End If
    End Sub

    ''' <summary>
    ''' Does nothing during a load, on read-only rows, or on the root row, which has no object. On
    ''' OK the edited copy replaces the original through UpdateRow.
    ''' </summary>
    Private Sub EditNode(node As TreeListNode)
        If IsLockForDataLoad = False Then
            Dim nTag = CType(node.Tag, NodeTag)

            If nTag.RowReadOnly = False Then
                Dim obj = nTag.Obj
                If obj IsNot Nothing Then

                    Dim frm As New FrmPropertiesEdit(_EditConfig.EditFormName, obj)

                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ' The row updated is the first selected node. Both callers pass that same
                        ' node.
                        UpdateRow(TreeList.Selection(0), frm.NewObj)
                        TreeList.BestFitColumns()
                        Application.DoEvents()
                        _IsUpdated = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The new object replaces the old one at the same index in its list, and the row's cells and
    ''' children are rebuilt from it. When the old object is no longer in the list (IndexOf gives
    ''' -1), nothing changes.
    ''' </summary>
    Private Sub UpdateRow(updateNode As TreeListNode, newObj As Object)

        Dim arrData = CreateDataRow(newObj)
        Dim obj = CType(updateNode.Tag, NodeTag).Obj
        Dim parentListOf As Object = CType(updateNode.Tag, NodeTag).ParentListOf

        If parentListOf IsNot Nothing Then

            Dim index As Integer = parentListOf.IndexOf(obj)
            If index >= 0 Then

                TreeList.BeginUnboundLoad()

                ' Assumes one value per column. For radio columns the siblings are adjusted before
                ' the cell is written.
                For j = 0 To TreeList.Columns.Count - 1
                    UpdateRadioButton(j, updateNode, arrData(j))
                    updateNode.SetValue(j, arrData(j))

                Next
                TreeList.EndUnboundLoad()

                parentListOf.Item(index) = newObj
                CType(updateNode.Tag, NodeTag).Obj = newObj

                UpdateRowChildren(updateNode, newObj)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Children are rebuilt from scratch because the edited object may hold different nested lists.
    ''' </summary>
    Private Sub UpdateRowChildren(updateNode As TreeListNode, newObj As Object)
        LockForDataLoad()
        updateNode.Nodes.Clear()
        CreateRecursiveRow(newObj, updateNode)
        UnLockForDataLoad()

    End Sub

    ''' <summary>
    ''' Keeps a radio column exclusive among siblings. When a row is set to True, every other
    ''' sibling's cell and property is set to False. When it is set to False and no other sibling is
    ''' checked, the first sibling's cell is set to True. For example, with siblings A, B and C
    ''' where B is checked, setting A to True clears B and C.
    ''' </summary>
    Private Sub UpdateRadioButton(indexColumn As Integer, updateNode As TreeListNode, value As Object)

        Dim ColTag As ColumnTag = TreeList.Columns(indexColumn).Tag

        If ColTag.RadioButton Then
            Dim isMAJ As Boolean = True

            For Each nodeTarget As TreeListNode In updateNode.ParentNode.Nodes
                If nodeTarget.Id <> updateNode.Id Then
                    If value = True Then
                        nodeTarget.SetValue(indexColumn, False)
                        isMAJ = False
                        SetPropertyValue(CType(nodeTarget.Tag, NodeTag).Obj, ColTag.PropertyName, False)
                    Else
                        If nodeTarget(indexColumn) = True Then
                            isMAJ = False
                        End If

                    End If

                End If
            Next

            If isMAJ Then
                updateNode.ParentNode.Nodes(0).SetValue(indexColumn, True)
                SetPropertyValue(CType(updateNode.Tag, NodeTag).Obj, ColTag.PropertyName, False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' GetProperty with default binding finds only public properties by this name.
    ''' </summary>
    Sub SetPropertyValue(obj As Object, propName As String, val As Object)
        Dim pInfo = obj.GetType.GetProperty(propName)
        pInfo.SetValue(obj, val)

    End Sub

    ''' <summary>
    ''' Adds the items returned by the element for this button. The target is the nested list of the
    ''' selected row's object, or the start object's list for the root row. A Nothing or empty
    ''' result, or a cancelled properties form, ends the operation and unlocks first.
    ''' </summary>
    Private Sub AddNode(addButton As AddButton)

        Dim currentNode As TreeListNode = Nothing

        Dim currentNodeTag As NodeTag = Nothing
        Dim listObj As Object = Nothing
        Dim newListObj As List(Of Object) = Nothing


        If TreeList.Selection.Count > 0 Then
            currentNode = TreeList.Selection(0)
            currentNodeTag = TreeList.Selection(0).Tag
        End If


        LockForDataLoad()

        If currentNodeTag Is Nothing Then
            listObj = FindListOf(_StartObj)

        Else

            If currentNodeTag.Obj Is Nothing Then
                listObj = FindListOf(_StartObj)

            Else
                listObj = FindListOf(currentNodeTag.Obj)

            End If

        End If

        ' A node must be selected here, because its tag is dereferenced. The root row qualifies
        ' and routes additions to the start object's list.
        currentNodeTag.DestListOf = listObj
        newListObj = _Element.OnFrmEditListOfAddNewItem(addButton, currentNodeTag)

        If newListObj Is Nothing OrElse newListObj.Count = 0 Then
            UnLockForDataLoad()
            Exit Sub
        End If

        ' The properties form is only offered when exactly one item is added.
        If newListObj.Count = 1 And addButton.OpenPropertiesGrid Then
            Dim frm As New FrmPropertiesEdit(_EditConfig.EditFormName, newListObj(0))

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                newListObj(0) = frm.NewObj
            Else
                UnLockForDataLoad()

                Exit Sub
            End If
        End If

        ' When the selected object holds no list, the items go into the list that holds it and the
        ' rows go under its parent node, so they become siblings. For example, adding while a leaf
        ' item is selected appends next to it.
        If listObj Is Nothing Then
            listObj = currentNodeTag.ParentListOf


            currentNode = currentNode.ParentNode
        End If

        If listObj Is Nothing Then
            UnLockForDataLoad()

            Exit Sub
        End If


        For Each obj In newListObj

            ' The item is added to the live list before its row is created, so the row's NodeTag
            ' refers to a list that already contains it.
            listObj.Add(obj)

            TreeList.BeginUnboundLoad()
            CreateRow(currentNodeTag.ParentObj, listObj, obj, currentNode)

            TreeList.EndUnboundLoad()
        Next

        FixeWidthImage()
        TreeList.BestFitColumns()
        UnLockForDataLoad()
        _IsUpdated = True

    End Sub

#End Region

#Region "Test attributes"
    ''' <summary>
    ''' True when the property itself declares the attribute. Inherited declarations are not
    ''' considered.
    ''' </summary>
    Private Function AttrTestContainsListOfObject(ByVal propertyInfo As PropertyInfo) As Boolean
        Dim attributes() As ContainsListOfObject =
            propertyInfo.GetCustomAttributes(GetType(ContainsListOfObject), False)
        If attributes.Length > 0 Then
            Return True
        Else
            Return False

        End If

    End Function

    Private Function AttrTestIsListOfParentObject(ByVal propertyInfo As PropertyInfo) As Boolean
        Dim attributes() As IsListOfParentObject =
            propertyInfo.GetCustomAttributes(GetType(IsListOfParentObject), False)
        If attributes.Length > 0 Then
            Return True
        Else
            Return False

        End If
    End Function

    Private Function AttrTestIsListOfObject(ByVal propertyInfo As PropertyInfo) As Boolean
        Dim attributes() As IsListOfObject =
            propertyInfo.GetCustomAttributes(GetType(IsListOfObject), False)
        If attributes.Length > 0 Then
            Return True
        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' The presence of ShowColumn is what makes a property a column or a cell value.
    ''' </summary>
    Private Function AttrGetShowColumn(ByVal propertyInfo As PropertyInfo) As ShowColumn
        Dim attributes() As ShowColumn =
            propertyInfo.GetCustomAttributes(GetType(ShowColumn), False)
        If attributes.Length > 0 Then
            Return attributes(0)
        Else
            Return Nothing
        End If
    End Function


    Private Function AttrGetDisplayName(ByVal propertyInfo As PropertyInfo) As String
        Dim attributes() As DisplayNameAttribute =
            propertyInfo.GetCustomAttributes(GetType(DisplayNameAttribute), False)
        If attributes.Length > 0 Then
            Return attributes(0).DisplayName
        Else
            Return propertyInfo.Name

        End If
    End Function

    ''' <summary>
    ''' The interface is looked up by name. Objects that don't implement it return the default
    ''' False, so their rows are editable.
    ''' </summary>
    Private Function TestIEditListOfRowReadOnly(obj As Object) As Boolean
        If obj.GetType.GetInterface("IEditListOfRowReadOnly") IsNot Nothing Then
            Return CType(obj, IEditListOfRowReadOnly).RowReadOnly
        End If
    End Function

#End Region

#Region "Event Drag Drop"


    ''' <summary>
    ''' Rows without an object, such as the root row, show no drag image.
    ''' </summary>
    Private Sub TreeList1_CalcNodeDragImageIndex(sender As Object, e As CalcNodeDragImageIndexEventArgs) _
        Handles TreeList.CalcNodeDragImageIndex

        If CType(e.Node.Tag, NodeTag).Obj Is Nothing Then
            e.ImageIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Moves the dragged object in the underlying lists. After puts it at the target's index plus
    ''' one, Before at the target's index, and AsChild at the start of the target object's nested
    ''' list. A target without a list refuses the drop.
    ''' </summary>
    Private Sub TreeList_DragDrop(sender As Object, e As DragEventArgs) Handles TreeList.DragDrop
        Dim dxDragArgs = TreeList.GetDXDragEventArgs(e)

        Dim sourceNode As TreeListNode = dxDragArgs.Node
        Dim targetNode As TreeListNode = dxDragArgs.TargetNode

        Dim sourceParentListOf = CType(sourceNode.Tag, NodeTag).ParentListOf
        Dim sourceObj = CType(sourceNode.Tag, NodeTag).Obj
        Dim destParentObj As Object = Nothing
        Dim destParentListOf As Object = Nothing
        Dim insertIndex As Integer
        Select Case dxDragArgs.DragInsertPosition

            Case DragInsertPosition.After

                insertIndex = TreeList.GetNodeIndex(targetNode) + 1
                destParentListOf = CType(targetNode.Tag, NodeTag).ParentListOf
                destParentObj = CType(targetNode.Tag, NodeTag).ParentObj

            Case DragInsertPosition.Before

                insertIndex = TreeList.GetNodeIndex(targetNode)
                destParentListOf = CType(targetNode.Tag, NodeTag).ParentListOf
                destParentObj = CType(targetNode.Tag, NodeTag).ParentObj


            Case DragInsertPosition.AsChild

                insertIndex = 0
                destParentListOf = FindListOf(CType(targetNode.Tag, NodeTag).Obj)
                destParentObj = CType(targetNode.Tag, NodeTag).Obj


        End Select

        If destParentListOf Is Nothing Then
            e.Effect = DragDropEffects.None

            Exit Sub
        End If

        ' The source slot is blanked rather than removed, so removing it does not shift
        ' insertIndex when source and target share a list. For example, with A, B and C, dragging
        ' A after C gives index 3: blanking gives _, B, C; the insert gives _, B, C, A; removing
        ' the blank gives B, C, A.
        sourceParentListOf.Item(sourceParentListOf.IndexOf(sourceObj)) = Nothing


        destParentListOf.Insert(insertIndex, sourceObj)

        ' The tag is replaced so that later edits, deletes and drops use the new list and parent.
        sourceNode.Tag = New NodeTag(sourceObj, destParentListOf, destParentObj)
        sourceParentListOf.Remove(Nothing)
        _IsUpdated = True
    End Sub

    ''' <summary>
    ''' Refuses hovering over rows without an object, such as the root row, as drop targets.
    ''' </summary>
    Private Sub TreeList_DragOver(sender As Object, e As DragEventArgs) Handles TreeList.DragOver

        Dim pt As Point = TreeList.PointToClient(New Point(e.X, e.Y))
        Dim sourceNode As TreeListNode = CType(e.Data.GetData(GetType(TreeListNode)), TreeListNode)

        Dim targetNode As TreeListNode = TreeList.CalcHitInfo(pt).Node


        If CType(targetNode.Tag, NodeTag).Obj Is Nothing Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Double click edits the first selected row.
    ''' </summary>
    Private Sub TreeList_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TreeList.MouseDoubleClick
        If TreeList.Selection.Count <> 0 Then
            EditNode(TreeList.Selection(0))
        End If
    End Sub

    ''' <summary>
    ''' The root row disables both Properties and Delete. The read-only check then decides
    ''' Properties on its own, so it overrides the first check. EditNode still ignores rows without
    ''' an object.
    ''' </summary>
    Private Sub TreeList_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) _
        Handles TreeList.FocusedNodeChanged
        If TreeList.Selection.Count <> 0 Then
            If TreeList.Selection(0).Tag IsNot Nothing Then
                If CType(TreeList.Selection(0).Tag, NodeTag).Obj Is Nothing Then
                    BBIProperties.Enabled = False
                    BBIDelete.Enabled = False
                Else

                    BBIProperties.Enabled = True
                    BBIDelete.Enabled = True
                End If

                If CType(TreeList.Selection(0).Tag, NodeTag).RowReadOnly Then
                    BBIProperties.Enabled = False
                Else
                    BBIProperties.Enabled = True

                End If
            End If
        End If
    End Sub

    Private Sub TreeList_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeList.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' The Delete key has the same effect as the Delete button.
                DeleteNode(TreeList.Selection)
            Case Keys.F5

                ' F5 only repaints the tree. It does not reload the data.
                TreeList.Refresh()
        End Select
    End Sub

#End Region

#Region " Bar buttons handlers"

    Private Sub BBIAddItem_ItemClick(sender As Object, e As ItemClickEventArgs)

        ' The Tag holds the AddButton stored by CreateAddButton.
        AddNode(e.Item.Tag)

    End Sub

    Private Sub BBIProperties_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIProperties.ItemClick
        If TreeList.Selection.Count <> 0 Then
            EditNode(TreeList.Selection(0))
        End If

    End Sub

    Private Sub BBIDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIDelete.ItemClick

        ' The full selection is passed, so several rows can be deleted at once.
        DeleteNode(TreeList.Selection)
    End Sub


#End Region


End Class
End Namespace
