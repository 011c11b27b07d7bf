' Holds one entry of a menu: localized text, a link, an icon, a separator flag and an optional
' submenu held as a WEMenuGroup. Text, Link, IconMenu and WEMenuGroup are created on first read,
' so callers can fill them in place. Dispose releases the owned objects once and ignores later
' calls.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.WebSite.Config
Imports zenleTro.WebElement.Common.Attributes.EditListOf
Imports zenleTro.WebElement.WebSite
Imports zenleTro.WebElement.Editors.Converter

Namespace WebElement.DataType

    ''' <summary>
    ''' Info of Menu popup
    ''' </summary>

    <Serializable()> Public Class WEMenuItem
        Implements IDisposable

        Public Sub New(ByRef pParentWEMenuGroup As WEMenuGroup)
            Me._Disposed = False
        End Sub

        ''' <summary>
        ''' Text is read first so its getter creates the LocalizableString before SetValue stores
        ''' pText under the given culture.
        ''' </summary>
        Public Sub New(ByRef pParentWEMenuGroup As WEMenuGroup, ByVal pText As String, ByVal pLink As Linksmanager.Link, ByVal pIcon As Linksmanager.Link, ByVal culture As String)
            Me._Disposed = False
            Me.Text.SetValue(pText, culture)
            Me.Link = pLink
            Me.IconMenu = pIcon
        End Sub

        Public Sub New(ByRef pParentWEMenuGroup As WEMenuGroup, ByVal pSeparator As Boolean)
            Me._Disposed = False
            ' Once Separator is True, every read of Text overwrites its value with a line of
            ' dashes.
            Me.Separator = pSeparator
        End Sub

        <ContainsLinks()> Private _WEMenuGroup As WEMenuGroup
        Dim _ID As String
        ''' <summary>
        ''' Return Element ID
        ''' </summary>
        ''' <value>String/Integer</value>
        ''' <returns>Return Link ID</returns>
        <Browsable(False)>
        Public ReadOnly Property ID As String
            Get
                ' Made once from the prefix and six GUID characters, as in WEMenuGroup.ID; the
                ' property has no setter, so callers cannot choose the value.
                If String.IsNullOrEmpty(_ID) Then _ID = "WEMenu" & System.Guid.NewGuid().ToString().Substring(0, 6)
                Return _ID
            End Get
        End Property

        Private _IconMenu As Linksmanager.Link

        ''' <summary>
        ''' Get or set icon menu 
        ''' </summary>
        <LocalizableCatAtt("_Att12")>
        <LocalizableNameAtt("_0078_N")>
        <LocalizableDescrAtt("_0078_D")>
        <Editor(GetType(Editors.UITypeLinkFile), GetType(UITypeEditor))>
        <TypeConverter(GetType(Editors.Converter.TConvLinkFile))>
        <ConfigBiblio(True, False, False, False, False)>
        <EditListOf.ShowColumn(EditListOf.ShowColumn.EnuRepositoryType.RepositoryItemPicture, 30, 30)>
        Public Property IconMenu As Linksmanager.Link
            Get
                If _IconMenu Is Nothing Then _IconMenu = New Linksmanager.Link
                Return _IconMenu
            End Get
            Set(value As Linksmanager.Link)
                _IconMenu = value
            End Set
        End Property

        Private _Text As LocalizableString

        ''' <summary>
        ''' Return menu name
        ''' </summary>
        <LocalizableCatAtt("_Att12")>
        <LocalizableNameAtt("_0079_N")>
        <LocalizableDescrAtt("_0079_D")>
        <TypeConverter(GetType(TConvLocalizableString))>
        <ShowColumn()>
        Public Property Text As LocalizableString
            Get
                If _Text Is Nothing Then
                    ' The first read starts from a default text taken from the WebElement text
                    ' resources.
                    _Text = New LocalizableString(My.Resources.Text.WebElement._0030)
                End If
                ' Runs on every read, after any assignment, so a separator shows dashes whatever
                ' text was set; the culture argument passed is Nothing.
                If Me.Separator Then Me._Text.SetValue("--------------------", Nothing)
                Return _Text
            End Get
            Set(value As LocalizableString)
                _Text = value
            End Set
        End Property

        Private _Link As Linksmanager.Link

        ''' <summary>
        ''' Get or set link
        ''' </summary>
        <LocalizableCatAtt("_Att12")>
        <LocalizableNameAtt("_0080_N")>
        <LocalizableDescrAtt("_0080_D")>
        <Editor(GetType(Editors.UITypeLinkPage), GetType(UITypeEditor))>
        <TypeConverter(GetType(Editors.Converter.TConvLinkFile))>
        <ShowColumn()>
        Public Property Link As Linksmanager.Link
            Get
                If _Link Is Nothing Then _Link = New Linksmanager.Link
                Return _Link
            End Get
            Set(value As Linksmanager.Link)
                _Link = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set separator
        ''' </summary>
        <Browsable(False)>
        Public Property Separator As Boolean

        ''' <summary>
        ''' Get/Set sub menu
        ''' </summary>
        <Browsable(False)>
        <ContainsListOfObject()>
        Public Property WEMenuGroup As WEMenuGroup
            Get
                ' Reading this creates an empty submenu when none exists, which
                ' WEMenuGroup.SearchMenuItemByID and SearchPath rely on when they descend into
                ' every item.
                If _WEMenuGroup Is Nothing Then _WEMenuGroup = New WEMenuGroup
                Return _WEMenuGroup
            End Get
            Set(value As WEMenuGroup)
                _WEMenuGroup = value
            End Set
        End Property


#Region "Dispose Methods"

        Dim _Disposed As Boolean

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            ' Tells the runtime not to run a finalizer for this object, since its owned objects
            ' were already released.
            GC.SuppressFinalize(Me)
        End Sub
        ''' <summary>
        ''' The _Disposed flag makes repeated calls do nothing. Backing fields are passed to
        ''' GlobalConst.DisposeObj instead of the properties, so disposing does not create objects
        ''' that were never read.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Me._Disposed = False Then
                If disposing Then
                    GlobalConst.DisposeObj(Me._WEMenuGroup)
                    GlobalConst.DisposeObj(Me._Text)
                    GlobalConst.DisposeObj(Me._Link)
                    GlobalConst.DisposeObj(Me._IconMenu)
                End If
                Me._Disposed = True
            End If
        End Sub
#End Region


    End Class

End Namespace
