' Represents one entry in a menu tree: localizable text, a target link, an icon link, a separator
' flag and a child WEMenuGroup that holds its submenu. Each object-valued property is created on
' first read, so none of the getters returns Nothing. Browsable(False) hides ID, Separator and the
' child group from the property grid, while the other attributes configure how Text, Link and
' IconMenu are edited.
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.Common.Attributes

Namespace WebElement.DataType
    <Serializable()> Public Class WEMenuItem

        Implements IDisposable

#Region "Fields"

        Private _WEMenuGroup As WEMenuGroup
        Private _ID As String
        Private _Text As LocalizableString
        Private _Link As LinksManager.Link
        Private _IconMenu As LinksManager.Link
        Private _Separator As Boolean

#End Region

#Region "Properties"

        <ComponentModel.Browsable(False)> ReadOnly Property ID() As String
            Get
                ' The ID is fixed at first read as "WEMenu" plus the first six characters of a new
                ' GUID, for example "WEMenu3f2a9c".
                If String.IsNullOrEmpty(_ID) Then
                    _ID = "WEMenu" & System.Guid.NewGuid.ToString.Substring(0, 6)
                End If
                Return _ID
            End Get
        End Property

        <ConfigBiblio(True, False, False, False, False)> _
        <ComponentModel.Editor(GetType(Editors.UITypeLinkFile), GetType(System.Drawing.Design.UITypeEditor))> _
        <LocalizableCatAtt("_Att12")> _
        <LocalizableNameAtt("_0078_N")> _
        <LocalizableDescrAtt("_0078_D")> _
        <ZenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn(GetType(DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit), 30, 30)> _
        <ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLinkFile))> _
        Public Property IconMenu() As LinksManager.Link
            Get
                ' Uses the same lazy pattern as Link, so an item without an icon still returns an
                ' empty Link.
                If _IconMenu Is Nothing Then _IconMenu = New LinksManager.Link
                Return _IconMenu
            End Get
            Set(ByVal Value As LinksManager.Link)
                _IconMenu = Value
            End Set
        End Property


        <ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLocalizableString))> _
        <LocalizableNameAtt("_0079_N")> _
        <LocalizableCatAtt("_Att12")> _
        <LocalizableDescrAtt("_0079_D")> _
        <ZenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn()> _
        Public Property Text() As LocalizableString
            Get
                If _Text Is Nothing Then _Text = New LocalizableString(My.Resources.Text.WebElement._0030)
                ' For a separator, every read overwrites the text with dashes through SetValue
                ' without a culture. The stored text is replaced, not just displayed differently.
                If _Separator Then
                    _Text.SetValue("--------------------")
                End If
                Return _Text
            End Get
            Set(ByVal Value As LocalizableString)
                _Text = Value
            End Set
        End Property

        <LocalizableCatAtt("_Att12")> _
        <ComponentModel.Editor(GetType(Editors.UITypeLinkPage), GetType(System.Drawing.Design.UITypeEditor))> _
        <LocalizableDescrAtt("_0080_D")> _
        <ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLinkFile))> _
        <LocalizableNameAtt("_0080_N")> _
        <ZenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn()> _
        Public Property Link() As LinksManager.Link
            Get
                ' The setter accepts Nothing, and the next read then substitutes a new empty Link.
                If _Link Is Nothing Then _Link = New LinksManager.Link
                Return _Link
            End Get
            Set(ByVal Value As LinksManager.Link)
                _Link = Value
            End Set
        End Property

        <ComponentModel.Browsable(False)> Property Separator() As Boolean
            Get
                Return _Separator
            End Get
            Set(ByVal Value As Boolean)
                _Separator = Value
            End Set
        End Property

        <ComponentModel.Browsable(False)> _
        <ZenleTro.WebElement.Common.Attributes.EditListOf.ContainsListOfObject()> _
        Public Property WEMenuGroup() As WEMenuGroup
            Get
                ' Reading this creates an empty child group. Walking the tree through this getter,
                ' as WEMenuGroup.SearchPath does, therefore gives every visited leaf item an empty
                ' submenu.
                If _WEMenuGroup Is Nothing Then _WEMenuGroup = New WEMenuGroup
                Return _WEMenuGroup
            End Get
            Set(ByVal Value As WEMenuGroup)
                _WEMenuGroup = Value
            End Set
        End Property

#End Region

#Region "Methods"

        Public Sub New(ByRef PParentWEMenuGroup As DataType.WEMenuGroup)
        End Sub

        Public Sub New(ByRef PParentWEMenuGroup As DataType.WEMenuGroup, ByVal PText As String, ByVal PLink As LinksManager.Link, ByVal PIcon As LinksManager.Link, ByVal Culture As String)
            ' This goes through the Text getter, so the resource default is created first and
            ' PText is then stored for Culture.
            Text.SetValue(PText, Culture)
            Link = PLink
            IconMenu = PIcon
        End Sub

        Public Sub New(ByRef PParentWEMenuGroup As DataType.WEMenuGroup, ByVal PSeparator As Boolean)
            ' With Separator set, the Text getter returns dashes whatever text is assigned.
            Separator = PSeparator
        End Sub

        ''' <summary> libéras les ressources de </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' Disposes the child group and both links through their fields. It then clears ID and
            ' text and resets Separator to False, and a later read of ID generates a new
            ' identifier.
            _WEMenuGroup.Dispose()
            _ID = Nothing
            _Text = Nothing
            _Separator = Nothing
            _Link.Dispose()
            _IconMenu.Dispose()
        End Sub

#End Region

    End Class

End Namespace
