' Holds the data that describes one web element type: its unique name, user-facing texts, toolbox
' and preview images, version numbers, group, sort properties, script events and the names of its
' script configuration variables. UserInfos, Version, MinJqueryVersion, SortPropertyList, JSEvents
' and both script variable names are filled in lazily on first read, so those getters never return
' Nothing. The script variable names are derived from the unique name, and UpdateUniqueName keeps
' them in step with it. Dispose releases the toolbox icon and empties the collections, and a later
' read rebuilds the lazy defaults.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace WebElement.Elements

    <Serializable()>
    Public Class ElementInfo : Implements IDisposable
        Private _UserInfos As ElementUserInfos
        Private _ToolBoxIco As Drawing.Image
        Private _SmallPicture As Drawing.Image
        Private _MediumPicture As Drawing.Image
        Private _LargePicture As Drawing.Image
        Private _Version As Version
        ''' <summary>
        ''' Maps string keys to string values that callers fill in; this class only creates, clears
        ''' and drops the dictionary.
        ''' </summary>
        Private _JSEvents As Dictionary(Of String, String)
        Private _AutoOpenProperty As String
        Private _ScriptVarName As String
        Private _ScriptSharedVarName As String
        Private _SortPropertyList As List(Of SortProperty)
        Private _UniqueName As String
        ''' <summary>
        ''' Until it is set, this holds Other, because an enum field starts at zero and Other is the
        ''' first member.
        ''' </summary>
        Private _Group As EnuGroup
        Private _MinJqueryVersion As Version

        ''' <summary>
        ''' Disposes the toolbox icon and clears the event and sort collections before dropping
        ''' them. Clear empties the shared instance, so a caller still holding a list from JSEvents
        ''' or SortPropertyList sees it empty. Later reads rebuild the defaults through the lazy
        ''' getters, while UniqueName reads Nothing.
        ''' </summary>
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            If Not _ToolBoxIco Is Nothing Then
                _ToolBoxIco.Dispose()
                _ToolBoxIco = Nothing

            End If
            _Version = Nothing
            _MinJqueryVersion = Nothing
            If Not _JSEvents Is Nothing Then
                _JSEvents.Clear()
                _JSEvents = Nothing
            End If
            _AutoOpenProperty = Nothing
            _ScriptVarName = Nothing
            If Not _SortPropertyList Is Nothing Then
                _SortPropertyList.Clear()
                _SortPropertyList = Nothing

            End If
            _UniqueName = Nothing
        End Sub

        ''' <summary>
        ''' Takes the runtime class name, so an instance of a subclass named Slider gets "Slider". A
        ''' Nothing element throws NullReferenceException.
        ''' </summary>
        Sub New(element As ElementBase)
            _UniqueName = element.GetType.Name
        End Sub

        Sub New(elementUniqueName As String)
            _UniqueName = elementUniqueName

        End Sub

        <Common.LocalizableCatAtt("_Att27")>
        <Common.LocalizableNameAtt("_0145_N")>
        <Common.LocalizableDescrAtt("_0145_D")>
        Public Overridable Property UserInfos As ElementUserInfos
            Get
                ' Created on first read, so a caller may set Nothing and still get an empty
                ' ElementUserInfos back.
                If _UserInfos Is Nothing Then _UserInfos = New ElementUserInfos
                Return _UserInfos
            End Get
            Set(value As ElementUserInfos)
                _UserInfos = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only here; the backing field changes only in the constructors, Dispose and
        ''' UpdateUniqueName, which keeps the script variable names consistent with it.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att27")>
        <Common.LocalizableNameAtt("_0127_N")>
        <Common.LocalizableDescrAtt("_0127_D")>
        Public ReadOnly Property UniqueName As String
            Get
                Return _UniqueName
            End Get
        End Property

        <Common.LocalizableCatAtt("_Att28")>
        <Common.LocalizableNameAtt("_0128_N")>
        <Common.LocalizableDescrAtt("_0128_D")>
        Public Property AutoOpenProperty As String
            Get
                Return _AutoOpenProperty
            End Get
            Set(value As String)
                _AutoOpenProperty = value
            End Set
        End Property


        Enum EnuGroup
            Other
            Standard
            Navigate
            Containers
            Form
            Interactivity
            Media
            Stats
            Animation
            Script
            Community
        End Enum


        <Common.LocalizableCatAtt("_Att29")>
        <Common.LocalizableNameAtt("_0131_N")>
        <Common.LocalizableDescrAtt("_0131_D")>
        Public Property ToolBoxIco As Drawing.Image
            Get
                Return _ToolBoxIco
            End Get
            Set(value As Drawing.Image)
                _ToolBoxIco = value
            End Set
        End Property

        <Common.LocalizableCatAtt("_Att29")>
        <Common.LocalizableNameAtt("_0146_N")>
        <Common.LocalizableDescrAtt("_0146_D")>
        Public Property SmallPicture As Drawing.Image
            Get
                Return _SmallPicture
            End Get
            Set(value As Drawing.Image)
                ' A wrong size is refused with a message box and no exception, so the old picture
                ' stays and the caller is not told. Nothing passes the check and clears the
                ' picture. Example: a 90 by 91 image fails because its height is not 90.
                If value IsNot Nothing AndAlso (Not value.Width = 90 Or Not value.Height = 90) Then
                    MsgBox(My.Resources.Text.Other._0253, MsgBoxStyle.Critical)
                    Exit Property
                End If
                _SmallPicture = value
            End Set
        End Property
        <Common.LocalizableCatAtt("_Att29")>
        <Common.LocalizableNameAtt("_0147_N")>
        <Common.LocalizableDescrAtt("_0147_D")>
        Public Property MediumPicture As Drawing.Image
            Get
                Return _MediumPicture
            End Get
            Set(value As Drawing.Image)
                ' Same rule as SmallPicture with a 160 by 100 size; a 160 by 90 image is refused
                ' and the previous picture is kept.
                If value IsNot Nothing AndAlso (Not value.Width = 160 Or Not value.Height = 100) Then
                    MsgBox(My.Resources.Text.Other._0254, MsgBoxStyle.Critical)
                    Exit Property
                End If
                _MediumPicture = value
            End Set
        End Property
        <Common.LocalizableCatAtt("_Att29")>
        <Common.LocalizableNameAtt("_0148_N")>
        <Common.LocalizableDescrAtt("_0148_D")>
        Public Property LargePicture As Drawing.Image
            Get
                Return _LargePicture
            End Get
            Set(value As Drawing.Image)
                ' Same rule with a 245 by 100 size; a 245 by 90 image is refused and the previous
                ' picture is kept.
                If value IsNot Nothing AndAlso (Not value.Width = 245 Or Not value.Height = 100) Then
                    MsgBox(My.Resources.Text.Other._0255, MsgBoxStyle.Critical)
                    Exit Property
                End If
                _LargePicture = value
            End Set
        End Property
        <Common.LocalizableCatAtt("_Att27")>
        <Common.LocalizableNameAtt("_0133_N")>
        <Common.LocalizableDescrAtt("_0133_D")>
        <TypeConverter(GetType(TConvVersion))>
        Public Property Version As Version
            Get
                ' A missing version is replaced with a fixed default on first read and then kept,
                ' so assigning Nothing resets it to that default.
                If _Version Is Nothing Then
                    _Version = New Version("1.0.0")
                End If

                Return _Version
            End Get
            Set(value As Version)
                _Version = value
            End Set
        End Property

        <Common.LocalizableCatAtt("_Att27")>
        <Common.LocalizableNameAtt("_0149_N")>
        <Common.LocalizableDescrAtt("_0149_D")>
        <TypeConverter(GetType(TConvVersion))>
        Public Property MinJqueryVersion As Version
            Get
                ' Same lazy default as Version, with its own fixed value.
                If _MinJqueryVersion Is Nothing Then
                    _MinJqueryVersion = New Version("1.7.1")
                End If

                Return _MinJqueryVersion
            End Get
            Set(value As Version)
                _MinJqueryVersion = value
            End Set
        End Property

        ''' <summary>
        ''' The Browsable(False) attribute hides this from property browsing; the list is created
        ''' empty on first read.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att28")>
        <Common.LocalizableNameAtt("_0135_N")>
        <Common.LocalizableDescrAtt("_0135_D")>
        <System.ComponentModel.Browsable(False)>
        Public Property SortPropertyList As List(Of SortProperty)
            Get
                If _SortPropertyList Is Nothing Then _SortPropertyList = New List(Of SortProperty)
                Return _SortPropertyList
            End Get
            Set(value As List(Of SortProperty))
                _SortPropertyList = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Public Property Group As EnuGroup
            Get
                Return _Group
            End Get
            Set(value As EnuGroup)
                _Group = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Public Property ScriptVarName As String
            Get
                ' Derived from the unique name once and then cached: for UniqueName "Slider" the
                ' first read stores "OEConfSlider". Setting Nothing or an empty string makes the
                ' next read derive it again.
                If String.IsNullOrEmpty(_ScriptVarName) Then _ScriptVarName = "OEConf" + _UniqueName
                Return _ScriptVarName
            End Get
            Set(value As String)
                _ScriptVarName = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Public Property ScriptSharedVarName As String
            Get
                ' Same pattern with the "OEConfShared" prefix, which gives "OEConfSharedSlider"
                ' for "Slider".
                If String.IsNullOrEmpty(_ScriptSharedVarName) Then _ScriptSharedVarName = "OEConfShared" + _UniqueName
                Return _ScriptSharedVarName
            End Get
            Set(value As String)
                _ScriptSharedVarName = value
            End Set
        End Property


        <System.ComponentModel.Browsable(False)>
        Public Property JSEvents As Dictionary(Of String, String)
            Get
                If _JSEvents Is Nothing Then
                    _JSEvents = New Dictionary(Of String, String)
                End If

                Return _JSEvents
            End Get
            Set(value As Dictionary(Of String, String))
                _JSEvents = value
            End Set
        End Property

        ''' <summary>
        ''' Renames the element and rewrites any cached script variable name that contains the old
        ''' name. Example: with old name "Slider", new name "Gallery" and cached "OEConfSlider", the
        ''' result is "OEConfGallery"; Replace changes every occurrence. A Nothing or empty new name
        ''' is ignored. Names that were never read stay unset and later derive from the new name.
        ''' Custom names that do not contain the old name are kept as set.
        ''' </summary>
        Protected Sub UpdateUniqueName(newUniqueName As String)
            If Not String.IsNullOrEmpty(newUniqueName) Then
                If Not String.IsNullOrEmpty(_ScriptVarName) Then
                    If _ScriptVarName.Contains(_UniqueName) Then
                        _ScriptVarName = _ScriptVarName.Replace(_UniqueName, newUniqueName)
                    End If
                End If
                If Not String.IsNullOrEmpty(_ScriptSharedVarName) Then
                    If _ScriptSharedVarName.Contains(_UniqueName) Then
                        _ScriptSharedVarName = _ScriptSharedVarName.Replace(_UniqueName, newUniqueName)
                    End If
                End If
                _UniqueName = newUniqueName
            End If
        End Sub
    End Class

End Namespace
