' Element that stands for an inserted pack. It holds the pack's contents (prefix, name, element
' IDs, wizard pages) and links editor actions, deletion and deserialization to the pack manager
' and the page's dynamic structure. Assigning PackContents renames the element and works out which
' grid properties to hide; OnGetPropertyList then filters those out. Deleting the element, when
' allowed, removes the pack's elements and its items in the dynamic structure. After
' deserialization, shared parameters are reloaded from the category samples stored in the main
' database's global info.
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements.Packs.Editors
Imports zenleTro.DB.Packs
Imports Newtonsoft

Namespace WebElement.Elements.Packs
<System.Serializable()>
Public Class WEPack
    Inherits ElementBase
    Implements DB.Exchange.IDBSerializableAdv


    Public Shared Sub CancelInit(wePackEl As ElementBase)
    End Sub

#Region "Contenu du pack"
    Private _PackContents As DB.Packs.WEPackContents

    <ComponentModel.Browsable(False)>
    Public Property PackContents() As DB.Packs.WEPackContents
        Get
            ' The getter creates an empty instance on first read, so it never returns Nothing.
            ' Members that read the field directly still see Nothing until this getter has run.
            If Me._PackContents Is Nothing Then Me._PackContents = New DB.Packs.WEPackContents
            Return Me._PackContents
        End Get
        Set(value As DB.Packs.WEPackContents)
            Me._PackContents = value
            ' Assigning through the property renames the element and updates hidden properties.
            ' Writing the field directly skips both steps.
            Me.AfterLoadPack_UpdateNameAndProperties()
        End Set
    End Property


#End Region


#Region "PackSelected"
    ''' <summary>
    ''' Si modifié et à true, sélectionne tous les élément du pack.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    <ComponentModel.Editor(GetType(UITypePack), GetType(System.Drawing.Design.UITypeEditor))>
    <Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.None)>
    Public Property SelectElements() As Boolean
        Get
            ' Always reads False, so the grid never keeps a True state and each edit to True acts
            ' like a one-off command.
            Return False 'Durée de vie de ce paramètre = c'est une méthode, pas une propriété.
        End Get
        Set(ByVal value As Boolean)
            ' Acts only on contents that already exist and are loaded. It reads the field, not the
            ' property, so it never creates empty contents.
            If (value = True) AndAlso (Me._PackContents IsNot Nothing) AndAlso (Me._PackContents.Loaded) Then
                DB.Packs.DBPackManager.SelectPackElements(Me._PackContents.ListElemID)
            End If
        End Set
    End Property
#End Region

    <Common.LocalizableNameAtt("_0164_N"), _
       Common.LocalizableDescrAtt("_0164_D"), _
       ComponentModel.Editor(GetType(UITypePackValues), GetType(System.Drawing.Design.UITypeEditor)), _
       Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.None)> _
    Public Property PackConfiguration() As DB.Packs.WEPackContents
        Get
            ' Shares its backing object with PackContents. The setter does nothing because
            ' UITypePackValues changes that object in place.
            If Me._PackContents Is Nothing Then Me._PackContents = New DB.Packs.WEPackContents
            Return Me._PackContents
        End Get
        Set(ByVal value As DB.Packs.WEPackContents)
            'Rien
        End Set
    End Property

#Region "Gestion des propriétés masquées"
    Private _HiddenProperties As List(Of String)
    ''' <summary>
    ''' Records a property name to hide, skipping duplicates. Called without an argument, it hides
    ''' PackContents.
    ''' </summary>
    Private Sub RemoveProperty(Optional ByVal pName As String = NameOf(PackContents))
        If Me._HiddenProperties Is Nothing Then Me._HiddenProperties = New List(Of String)
        If Not Me._HiddenProperties.Contains(pName) Then Me._HiddenProperties.Add(pName)
    End Sub

    ''' <summary>
    ''' Returns True when at least one property must be hidden. When none must be hidden, the list
    ''' is dropped so that nothing is filtered.
    ''' </summary>
    Private Function UpdatePropertiesVisibility() As Boolean
        If Me._PackContents Is Nothing OrElse Not Me._PackContents.Loaded Then Return False

        Dim bc = False

        ' With no wizard page, or a first page without parameters, there is nothing to configure,
        ' so PackConfiguration is hidden.
        If Me._PackContents.WizardPages.Count < 1 OrElse Me._PackContents.WizardPages(0).Params.Count < 1 Then
            Me.RemoveProperty(NameOf(PackConfiguration))
            bc = True
        End If

        ' A pack with no element IDs has nothing to select, so SelectElements is hidden.
        If Me._PackContents.ListElemID.Count < 1 Then
            Me.RemoveProperty(NameOf(SelectElements))
            bc = True
        End If

        If Not bc Then Me._HiddenProperties = Nothing

        Return bc
    End Function


    Protected Friend Overrides Function OnGetPropertyList(current As List(Of SortProperty)) As List(Of SortProperty)
        ' Falls back to the base list when nothing is hidden. Visibility is recomputed on every
        ' call.
        If Not Me.UpdatePropertiesVisibility() OrElse _HiddenProperties Is Nothing Then Return MyBase.OnGetPropertyList(current)

        Dim tmp = New List(Of SortProperty)
        For Each foo In current
            If Me._HiddenProperties.Contains(foo.PropertyName) Then Continue For
            tmp.Add(foo)
        Next

        Return tmp
    End Function
#End Region

    Private Sub AfterLoadPack_UpdateNameAndProperties()
        ' Needs a prefix. For prefix "AB" the name becomes "Pack AB"; if the contents are loaded
        ' and DB.DBTools.S1 accepts the pack name "Menu", it becomes "Menu (AB)".
        If (Me._PackContents Is Nothing) OrElse (String.IsNullOrEmpty(Me._PackContents.PackPrefix)) Then Return
        'Change le nom de l'élément
        Dim newName = "Pack " & Me._PackContents.PackPrefix
        Dim updateEditor = Me.UpdatePropertiesVisibility()
        If Me._PackContents.Loaded AndAlso DB.DBTools.S1(Me._PackContents.PackName) Then
            newName = Me._PackContents.PackName & " (" & Me._PackContents.PackPrefix & ")"
            updateEditor = True
        End If

        Me.Name = newName

        ' Reloads the property grid only when something changed and this element belongs to the
        ' page open in the current edit form.
        If updateEditor AndAlso BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso Me.Page IsNot Nothing AndAlso Me.Page.Equals(BaseForm.CurrentFrmPageEdit.PageConnection.Page) Then
            'Déclenche le rafraichissement de la vue du propertygrid.
            BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
        End If
    End Sub

    Private Sub DeleteLinkedPackContent()
        Try
            If Me._PackContents Is Nothing OrElse Not Me._PackContents.Loaded Then Return

            Dim pg = Me.Page

            ' Dynamic-structure items are removed only when DB functionality is on, the page has a
            ' DB and a prefix is set. The pack's elements are removed in every case.
            If DB.DBElem.WEDynamic.DBFunctionalityActivated AndAlso pg.DB IsNot Nothing Then
                If Not String.IsNullOrEmpty(Me._PackContents.PackPrefix) Then
                    DB.Packs.DBPackManager.RemovePackItemsFromDynS(pg.DB, Me._PackContents.PackPrefix, Me._PackContents.ListElemID)
                End If
            End If
            DBPackManager.RemovePackElements(Me._PackContents.ListElemID)

            If pg.DB IsNot Nothing Then
                pg.DB.CleanUnusedValues()
            End If

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "DeleteLinkedPackContent - unknown exception")
        End Try
    End Sub

    Public Function GetWEPackContents() As DB.Packs.WEPackContents
        Return Me._PackContents
    End Function

    Public Sub New(ByVal page As Page, ByVal parentID As String, ByVal templateName As String)
        ' Registered as a HiddenEdit element with the unique name "WEPack" and cannot be resized.
        MyBase.New(EnuElementType.HiddenEdit, "WEPack", page, parentID, templateName)
        Me.TypeResize = EnuTypeResize.None
    End Sub

    Protected Overrides Function OnGetInfo() As ElementInfo
        Dim info = New ElementInfo(Me)
        info.Group = ElementInfo.EnuGroup.Containers
        info.UserInfos.CurrentCaption = My.Resources.Text.Other._0186
        info.UserInfos.CurrentGroup = "NBGroupContainers"
        info.ToolBoxIco = My.Resources.Image.Common.window_gear
        info.UserInfos.CurrentDescription = My.Resources.Text.Other._0186
        info.SortPropertyList.Add(New SortProperty(NameOf(SelectElements), "Valid.png", My.Resources.Text.Other._0188))
        ' The configuration entry is listed only when DB functionality is on.
        If DB.DBElem.WEDynamic.DBFunctionalityActivated Then info.SortPropertyList.Add(New SortProperty(NameOf(Me.PackConfiguration), "tools.png", My.Resources.Text.Other._0189))
        Return info
    End Function

    Protected Friend Overrides Sub OnOpen()
        MyBase.OnOpen()
    End Sub

    Protected Friend Overrides Function OnDelete(ByVal actualDeteleAction As Boolean) As Boolean
        If Not MyBase.OnDelete(actualDeteleAction) Then Return False
        ' Refuses deletion when loaded contents use the dynamic structure while DB functionality
        ' is off. Linked content is removed only when actualDeteleAction is True; with False the
        ' call only checks whether deletion is allowed.
        If Me._PackContents IsNot Nothing AndAlso Me._PackContents.Loaded Then
            If Not DB.DBElem.WEDynamic.DBFunctionalityActivated AndAlso Me._PackContents.UsesDynStructure Then
                Return False
            Else
                If actualDeteleAction Then Me.DeleteLinkedPackContent()
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' Binary deserialization takes the same path as dynamic deserialization and marks the element
    ''' for update.
    ''' </summary>
    <Runtime.Serialization.OnDeserialized()> _
    Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
        Me.OnDynDeserialized(context)
    End Sub

    Private Sub OnDynSerializing(context As System.Runtime.Serialization.StreamingContext) Implements DB.Exchange.IDBSerializable.OnDynSerializing
        If DB.DBElem.WEDynamic.DBFunctionalityActivated Then
            'Ne pas faire que cette méthode soit appelée car l'élément est inclu dans un autre.
        End If
    End Sub


    Private Sub OnDynDeserialized(context As System.Runtime.Serialization.StreamingContext) Implements DB.Exchange.IDBSerializable.OnDynDeserialized
        DB.Exchange.DBSerialization.NeedUpdate(Me, True, False)
    End Sub
    Friend Sub SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing)

    End Sub

    ''' <summary>
    ''' The explicit interface implementations only forward to the Friend methods.
    ''' </summary>
    Private Sub DB_IDBSerializable_SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing) Implements DB.Exchange.IDBSerializableAdv.SetInherited
        Me.SetInherited(parentLevel, ds)
    End Sub

    Friend Sub OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As DB.Exchange.DBSerialization.EnuDeserializeMode)
        Me.InitSharedParamsFromSamples(True, ds)
    End Sub

    Private Sub DB_IDBSerializable_OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As DB.Exchange.DBSerialization.EnuDeserializeMode) Implements DB.Exchange.IDBSerializableAdv.OnDynAllDeserialized
        Me.OnDynAllDeserialized(ds, parentLevel, mode)
    End Sub

#Region "Reinitialisation"
    ''' <summary>
    ''' Returns True only if at least one parameter is shared in the category. When no structure is
    ''' passed, the page's DB is used, and the method stops early if DB functionality is off or the
    ''' page, DB, contents, category, main DB or global info is missing.
    ''' </summary>
    Public Function InitSharedParamsFromSamples(apply As Boolean, Optional ds As PageDynStructure = Nothing) As Boolean
        If Not DB.DBElem.WEDynamic.DBFunctionalityActivated Then Return False

        If ds Is Nothing Then
            If Me.Page Is Nothing Then Return False
            ds = Me.Page.DB
            If ds Is Nothing Then Return False
        End If

        If (Me.PackContents Is Nothing OrElse Not Me.PackContents.Loaded OrElse Me.PackContents.WizardPages Is Nothing) Then Return False

        Dim categoryName = Me.PackContents.PackCategory
        If DB.DBTools.S0(categoryName) Then Return False

        Dim mainDb = DB.DBSrc.DBDatabase.MainDB
        If mainDb Is Nothing Then Return False
        Dim ginfos = mainDb.GlobalInfo
        If ginfos Is Nothing Then Return False

        Dim usedPrefix = False

        For Each wizardPage In Me.PackContents.WizardPages
            For Each parm In wizardPage.Params
                If parm.SharedInCategory Then
                    ' The parameter is bound to the target structure before its shared value is
                    ' set from the category sample. The apply flag is passed through unchanged.
                    parm.DynS = ds
                    ginfos.SetSharedParamFromSample(categoryName, parm, apply)
                    usedPrefix = True
                End If
            Next
        Next

        Return usedPrefix

    End Function

#End Region

    Public Sub ReApplyPackParams()
        If Not DB.DBElem.WEDynamic.DBFunctionalityActivated OrElse Me.Page Is Nothing Then Return
        Dim ds = Me.Page.DB
        ' Does nothing unless there is a page DB and the contents are loaded with wizard pages.
        ' The actual work is left to the contents.
        If ds Is Nothing OrElse Me.PackContents Is Nothing OrElse Not Me.PackContents.Loaded OrElse Me.PackContents.WizardPages Is Nothing Then Return

        Me.PackContents.ReApplyPackParams(ds)
    End Sub

    Protected Friend Overrides Sub OnListOfIDsUpdated(oldToNewElemIDs As Dictionary(Of String, String))
        ' A Nothing or empty map returns before the base class is called. Otherwise the base class
        ' handles the map first and then the same map is passed on to the pack contents.
        If oldToNewElemIDs Is Nothing OrElse oldToNewElemIDs.Count < 1 Then Return
        MyBase.OnListOfIDsUpdated(oldToNewElemIDs)
        If Not Me._PackContents Is Nothing Then Me._PackContents.OnListOfIDsUpdated(oldToNewElemIDs)
    End Sub
End Class

End Namespace
