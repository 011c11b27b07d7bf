' Holds the shared state for one set of CSS style values in a styles zone. It resolves an unset
' property through inherited styles, binds nested CssBaseChildren values back to their owner, and
' forwards change notifications to the owning element. An empty value is looked up first along the
' ParentStyles chain, then in the matching styles of the skin's model. Children report changes
' through paired OnBeforeUpdate and OnAfterUpdate calls, and only the outermost pair reaches the
' element.
Imports System.ComponentModel

Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.StylesZone
Imports zenleTro.WebElement.FreeCodes
Imports zenleTro.WebElement.Elements

Namespace WebElement.Common
    Public Class CssBase
        Private _ParentStyles As Styles
        ''' <summary>
        ''' Written by GetStylesModel and read right after that call by FindInheritedValue.
        ''' </summary>
        Private _ModelFullName As String
        Private _IsUpdated As Boolean
        Private _StylesZone As StylesZone
        Private _StyleState As StylesZone.EnuStyleState
        Private _MediaKey As String
        Private _LockUpdateEvents As Boolean
        ''' <summary>
        ''' Nesting depth of open before/after update pairs.
        ''' </summary>
        Private _EventCount As Integer

        <Browsable(False)> Friend Property IsUpdated As Boolean
            Get
                Return _IsUpdated
            End Get
            Set(value As Boolean)
                _IsUpdated = value
            End Set
        End Property

        <Browsable(False)> Friend Property ParentStylesZone As StylesZone
            Get
                Return _StylesZone
            End Get
            Set(value As StylesZone)
                _StylesZone = value
            End Set
        End Property

        <Browsable(False)> Friend Property LockUpdateEvents As Boolean
            Get
                Return _LockUpdateEvents
            End Get
            Set(value As Boolean)
                _LockUpdateEvents = value
            End Set
        End Property

        <Browsable(False)> Friend Property StyleState As StylesZone.EnuStyleState
            Get
                Return _StyleState
            End Get
            Set(value As StylesZone.EnuStyleState)
                _StyleState = value
            End Set
        End Property

        <Browsable(False)> Friend Property MediaKey As String
            Get
                Return _MediaKey
            End Get
            Set(value As String)
                _MediaKey = value
            End Set
        End Property

        <Browsable(False)> Protected Property ParentStyles As Styles
            Get
                Return _ParentStyles
            End Get
            Set(value As Styles)
                _ParentStyles = value
            End Set
        End Property

        ''' <summary>
        ''' Defines "unset" for inheritance: Nothing, an empty string, an enum whose numeric value
        ''' is 0, an empty CssBaseChildren or an empty Color. Any other type falls off the end and
        ''' returns False, so an Integer 0 counts as a real value.
        ''' </summary>
        Public Shared Function IsEmptyValue(value As Object) As Boolean
            If value Is Nothing Then
                Return True
            ElseIf TypeOf value Is String Then
                Return Object.Equals(value, String.Empty)
            ElseIf TypeOf value Is [Enum] Then
                Return Object.Equals(Convert.ToInt32(value), 0)
            ElseIf TypeOf value Is CssBaseChildren Then
                Return CType(value, CssBaseChildren).IsEmpty
            ElseIf TypeOf value Is Color Then
                Return CType(value, Color).IsEmpty
            End If
        End Function

        ''' <summary>
        ''' Binds the result of Serialization.Clone, and each child nested in it, to this owner
        ''' under styleName. Callers should keep the returned object, because that is the one that
        ''' was bound.
        ''' </summary>
        Friend Function OnIniUpdate(newValue As CssBaseChildren, styleName As CssBase.EnuStyleName) As Object
            newValue = Serialization.Clone(newValue)
            UpdateCssBaseChildren(newValue, styleName)
            Return newValue
        End Function

        ''' <summary>
        ''' When value is unset and ParentStyles exists, the inherited value is returned. If nothing
        ''' is found, the original empty value comes back, such as an empty string rather than
        ''' Nothing.
        ''' </summary>
        Protected Function GetRValue(pName As String, value As Object) As Object
            If Not IsEmptyValue(value) Then
                Return value
            Else
                If ParentStyles IsNot Nothing Then
                    Dim inheritedValue = FindInheritedValue(pName)
                    If inheritedValue IsNot Nothing Then
                        Return inheritedValue.Value
                    End If
                End If
                Return value
            End If
        End Function

        ''' <summary>
        ''' Only a StylesSkin parent is searched, using this zone's config name, media key and style
        ''' state. Any other skin, a missing zone or missing styles gives Nothing.
        ''' </summary>
        Private Function GetStylesModel() As Styles
            Dim retval As Styles = Nothing
            If TypeOf ParentStylesZone.ParentStylesSkin Is StylesSkin Then
                Dim stylesSkin = CType(ParentStylesZone.ParentStylesSkin, StylesSkin)
                Dim zone = stylesSkin.StylesSkinModel.GetZone(ParentStylesZone.Config.Name)
                If zone IsNot Nothing Then
                    retval = zone.StylesMedia.GetStyles(MediaKey, StyleState, False)
                    If retval IsNot Nothing Then
                        _ModelFullName = stylesSkin.StylesSkinModel.FullName
                    End If
                End If
            End If
            Return retval
        End Function

        ''' <summary>
        ''' pName must match a public property of Styles. If it doesn't, pInfo is Nothing; once a
        ''' styles object is reached, the resulting exception goes to OEBug.Capture and Nothing is
        ''' returned.
        ''' </summary>
        Friend Function FindInheritedValue(pName As String) As InheritedValue
            Dim retval As InheritedValue = Nothing
            Try
                Dim pInfo As Reflection.PropertyInfo = GetType(Styles).GetProperty(pName)
                If ParentStyles IsNot Nothing Then
                    'search from ParentStyles
                    retval = FindInheritedValue(ParentStyles, pInfo)
                End If
                If Not retval Is Nothing Then Return retval
                'look to ModelFullName
                Dim modelStyles = GetStylesModel()
                If modelStyles IsNot Nothing Then
                    Return FindInheritedValue(modelStyles, pInfo, _ModelFullName)
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return retval
        End Function

        ''' <summary>
        ''' Walks up ParentStyles until a non-empty value appears, recording the MediaKey of the
        ''' Styles that held it. For example, if start and its parent are empty and the grandparent
        ''' has a value, the result carries the grandparent's value and MediaKey.
        ''' </summary>
        Private Function FindInheritedValue(start As Styles, pInfo As Reflection.PropertyInfo, Optional modelFullName As String = "") As InheritedValue
            If start IsNot Nothing Then
                Dim value = pInfo.GetValue(start, Nothing)
                If Not IsEmptyValue(value) Then
                    Return New InheritedValue(value, start.MediaKey, modelFullName)
                Else
                    Return FindInheritedValue(start.ParentStyles, pInfo, modelFullName)
                End If
            Else
                Return Nothing 'not found
            End If
        End Function

        ''' <summary>
        ''' Reaches every CssBaseChildren in the instance fields, recursively, so a change deep
        ''' inside a composite value reports through this same CssBase.
        ''' </summary>
        Private Sub UpdateCssBaseChildren(startObject As CssBaseChildren, styleName As EnuStyleName)
            startObject.AttachUpdate(styleName, Me)
            For Each pInfo In startObject.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                Dim child = pInfo.GetValue(startObject)
                If TypeOf child Is CssBaseChildren Then
                    UpdateCssBaseChildren(child, styleName)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The count rises even while events are locked, which keeps the pairs balanced. For the
        ''' calls before, before, after, after, the count goes 1, 2, 1, 0, and the element hears
        ''' only the first and the last.
        ''' </summary>
        Friend Sub OnBeforeUpdate(styleName As CssBase.EnuStyleName)
            If _StylesZone IsNot Nothing Then
                _EventCount += 1
                If _LockUpdateEvents Or _EventCount > 1 Then
                    Return
                End If
                Try
                    ' A model skin has no element to notify. Any other skin is cast to StylesSkin,
                    ' and errors go to OEBug.Capture instead of the caller.
                    If TypeOf (_StylesZone.ParentStylesSkin) IsNot StylesSkinModel Then
                        Dim el = CType(_StylesZone.ParentStylesSkin, StylesSkin).Element
                        If el IsNot Nothing Then el.OnCssBeforeUpdate(_StylesZone.Config.Name, StyleState, styleName, MediaKey)
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try
            End If
        End Sub

        Friend Sub OnAfterUpdate(styleName As CssBase.EnuStyleName)
            ' Marked updated even while events are locked or nested, and without a zone, so a
            ' cached CSS text is rebuilt.
            _IsUpdated = True
            If _StylesZone IsNot Nothing Then
                _EventCount -= 1
                If _LockUpdateEvents Or _EventCount > 0 Then
                    Return
                End If
                Try
                    If TypeOf (_StylesZone.ParentStylesSkin) IsNot StylesSkinModel Then
                        Dim el = CType(_StylesZone.ParentStylesSkin, StylesSkin).Element
                        If el IsNot Nothing Then el.OnCssAfterUpdate(_StylesZone.Config.Name, StyleState, styleName, MediaKey)
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The implicit values run from PositionType = 0 to BoxSizing = 60, and FreeCodeBefore and
        ''' FreeCodeAfter are 101 and 102. Inserting a member before BoxSizing renumbers every
        ''' member after it.
        ''' </summary>
        Public Enum EnuStyleName As Short
            PositionType
            'additional...
            Background
            Position_Left
            Position_Top
            Position_Right
            Position_Bottom
            'End
            Width
            Height
            Border
            BorderTop
            BorderLeft
            BorderRight
            BorderBottom
            Clear
            Color
            Cursor
            Direction
            Display
            Float
            Font
            LetterSpacing
            LineHeight
            Margin
            Padding
            MaxHeight
            MaxWidth
            MinHeight
            MinWidth
            Opacity
            Overflow
            OverflowX
            OverflowY
            TextAlign
            TextDecoration
            TextIndent
            TextTransform
            VerticalAlign
            Visibility
            WordSpacing
            BorderCollapse
            BoxShadow
            BorderRadius
            Rotation
            WhiteSpace
            TypeResize
            LinkNormalColor
            LinkNormalFont
            LinkNormalTextDecoration
            LinkOverColor
            LinkOverFont
            LinkOverTextDecoration
            LinkActiveColor
            LinkActiveFont
            LinkActiveTextDecoration
            LinkVisitedColor
            LinkVisitedFont
            LinkVisitedTextDecoration
            WidthAndHeight
            LeftAndTop
            TextShadow
            BoxSizing
            FreeCode = 100
            FreeCodeBefore
            FreeCodeAfter
        End Enum

    End Class

    <Serializable>
    Public MustInherit Class CssBaseChildren
        ''' <summary>
        ''' Marked NonSerialized, so a serialized copy has no owner until AttachUpdate sets one
        ''' again.
        ''' </summary>
        <NonSerialized> Private _CssBase As CssBase
        Private _StyleName As CssBase.EnuStyleName

        <Browsable(False)> Friend ReadOnly Property CssBase As CssBase
            Get
                Return _CssBase
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property StyleName As CssBase.EnuStyleName
            Get
                Return _StyleName
            End Get
        End Property

        Friend Sub AttachUpdate(styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            _StyleName = styleName
            _CssBase = cssBase
        End Sub

        ''' <summary>
        ''' A detached child returns newValue unchanged, without a clone.
        ''' </summary>
        Friend Function OnIniUpdate(newValue As CssBaseChildren) As Object
            If _CssBase IsNot Nothing Then
                Return _CssBase.OnIniUpdate(newValue, _StyleName)
            End If
            Return newValue
        End Function

        ''' <summary>
        ''' These calls do nothing until the child is attached. Calls should come in pairs, so that
        ''' the owner's depth returns to 0.
        ''' </summary>
        Friend Sub OnBeforeUpdate()
            If _CssBase IsNot Nothing Then _CssBase.OnBeforeUpdate(_StyleName)
        End Sub

        Friend Sub OnAfterUpdate()
            If _CssBase IsNot Nothing Then _CssBase.OnAfterUpdate(_StyleName)
        End Sub

        ''' <summary>
        ''' IsEmptyValue relies on this to decide whether a value is inherited.
        ''' </summary>
        Public Overridable Function IsEmpty() As Boolean
            Return String.IsNullOrEmpty(ToCss)
        End Function

        Public MustOverride Function ToCss() As String
        Public MustOverride Sub SetCss(value As String)
    End Class

End Namespace
