' Holds one element's per-zone styles and ties that skin to a stored model through the name in
' ParentModelName, falling back to a fresh Site model when no stored one matches. CreateModel
' copies the skin's saveable zones into a new model and makes its BaseDiv relative. ResetZones
' replaces every zone with a new one built from the same config, keeping only BaseDiv's position
' and size. The two zone methods rename a zone or edit its display settings.
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.StylesManager

    <Serializable>
    Public Class StylesSkin
        Inherits StylesSkinBase

#Region "Constructor - Dispose"

        ''' <summary>
        ''' Not serialized: the element sets it again once it is deserialized (ElementBase.OnDeserialized).
        ''' </summary>
        <NonSerialized> Private _Element As Elements.ElementBase
        ''' <summary>
        ''' The base skin is keyed by the element's UniqueName as it is at construction time.
        ''' </summary>
        Public Sub New(ByRef element As zenleTro.WebElement.Elements.ElementBase)
            MyBase.New(element.UniqueName)
            _Element = element
        End Sub

#End Region

#Region "Properties"

        Private _ParentModelName As String
        Friend Property Element As Elements.ElementBase
            Get
                Return _Element
            End Get
            Set(value As Elements.ElementBase)
                _Element = value
            End Set
        End Property
        Friend Property ParentModelName As String
            Get
                ' An unset parent name reads as "Default", the same value FilterByElements writes
                ' when the named model is gone.
                If _ParentModelName Is Nothing Then _ParentModelName = "Default"
                Return _ParentModelName
            End Get
            Set(value As String)
                _ParentModelName = value
            End Set
        End Property

        Public ReadOnly Property StylesSkinModel As StylesSkinModel
            Get
                ' Looks up, on every read, a Site model for this element whose name is
                ' ParentModelName in the shared models list. When none matches, a new model is
                ' built each time and is not added to the list, so changes made to it are not
                ' kept.
                Dim md = zenleTro.Tools.Common.MemoryElements.CurrentStylesModels.FindModel(ElementUniqueName, ParentModelName, zenleTro.WebElement.StylesManager.StylesSkinModel.MType.Site)
                If md Is Nothing Then
                    Return New StylesSkinModel(ElementUniqueName, zenleTro.WebElement.StylesManager.StylesSkinModel.MType.Site)
                Else
                    Return md
                End If
            End Get
        End Property

        ''Don't Save In Model(Slider Tab Link)
        Private _ActiveLinks As List(Of LinksManager.Link)
        Friend Property ActiveLinks As List(Of LinksManager.Link)
            Get
                If _ActiveLinks Is Nothing Then _ActiveLinks = New List(Of LinksManager.Link)
                Return _ActiveLinks
            End Get
            Set(value As List(Of LinksManager.Link))
                _ActiveLinks = value
            End Set
        End Property

        Friend Overrides Sub Dispose()
            _ParentModelName = Nothing
            _Element = Nothing
            _ActiveLinks = Nothing
            MyBase.Dispose()
        End Sub

#End Region

#Region "Actions"

        Friend Function CreateModel(ByVal modelType As StylesSkinModel.MType) As StylesSkinModel
            Dim st As New StylesSkinModel(ElementUniqueName, modelType)
            Dim cll As Generic.Dictionary(Of String, StylesZone) = New Dictionary(Of String, StylesZone)
            ' The dictionary is new, but it holds this skin's own StylesZone objects, so changes
            ' made below through st reach the same zone objects this skin holds. Zones whose
            ' Config.NoSaveInModel is set are left out.
            For Each zne In Zones
                If Not zne.Value.Config.NoSaveInModel Then cll.Add(zne.Key, zne.Value)
            Next
            st.Zones = cll

            'Replace Default (AbsolutePosition) to (RelativePosition)
            For Each alias1 In st.BaseDiv.GetMediaKeys(False)
                With st.BaseDiv(alias1)
                    .PositionType = CssEnum.PositionMode.relative
                    ' Every media key of BaseDiv becomes relative, with empty left, top, bottom
                    ' and right.
                    .Left.SetCss("")
                    .Top.SetCss("")
                    .Bottom.SetCss("")
                    .Right.SetCss("")
                End With
            Next
            For Each zne In st.Zones
                zne.Value.ParentStylesSkin = st
            Next
            Return st
        End Function
        Friend Sub ResetZones()
            Dim lls = New Generic.Dictionary(Of String, StylesZone)
            For Each zne In Zones
                Dim skn As StylesSkinBase = Me
                ' A new StylesZone built from the existing Config takes the place of each zone, so
                ' zone settings carry over while styles are not copied.
                Dim rzn As New StylesZone(skn, zne.Value.Config)
                lls.Add(zne.Key, rzn)
                ' For BaseDiv, only position type, top, left, width and height are carried over
                ' for each media key; right, bottom and every other style are not.
                If String.Equals(zne.Key, "BaseDiv") Then
                    For Each iBaseModeStyle In zne.Value.GetMediaKeys(False)
                        Dim mcs = zne.Value(iBaseModeStyle)
                        With rzn(iBaseModeStyle)
                            .PositionType = mcs.PositionType
                            .Top = mcs.Top
                            .Left = mcs.Left
                            .ReSize(mcs.Width.ToCss, mcs.Height.ToCss)
                        End With
                    Next
                End If
            Next
            Zones = lls
            ' The element is notified only after Zones has been replaced, so it sees the new
            ' zones.
            If Element IsNot Nothing Then Element.OnResetStyleZones()
        End Sub

        ''' <summary>
        ''' Returns False when oldName has no zone, or when newName is taken and delete is False.
        ''' With delete True, the zone already named newName is discarded. Renaming a zone to its
        ''' own name succeeds only with delete True.
        ''' </summary>
        Public Function StylesZoneRename(ByVal oldName As String, ByVal newName As String, ByVal delete As Boolean) As Boolean
            Dim zone = GetZone(oldName)
            If zone Is Nothing Then Return False
            If GetZone(newName) IsNot Nothing Then
                If delete Then
                    Zones.Remove(newName)
                Else
                    Return False
                End If
            End If
            Zones.Remove(oldName)
            Zones.Add(newName, zone)
            Return True
        End Function
        ''' <summary>
        ''' Nothing leaves fullName or description unchanged, but an empty string is written. A
        ''' level of -1 leaves Level unchanged, and an unknown zone name does nothing.
        ''' </summary>
        Public Sub StylesZoneUpdateUIConfig(ByVal name As String, Optional ByVal fullName As String = Nothing, Optional ByVal description As String = Nothing, Optional ByVal level As StylesZone.EnuLevel = CType(-1, StylesZone.EnuLevel))
            Dim zone = GetZone(name)
            If zone IsNot Nothing Then
                If fullName IsNot Nothing Then zone.Config.FullName = fullName
                If description IsNot Nothing Then zone.Config.Description = description
                If level <> CType(-1, StylesZone.EnuLevel) Then zone.Config.Level = level
            End If
        End Sub

#End Region

#Region "Interface"

        Public Overrides Function ToString() As String
            ' Runs the model lookup of StylesSkinModel on every call, so the text is the found
            ' model's FullName or that of a fresh Site model.
            Return StylesSkinModel.FullName
        End Function

#End Region

    End Class
End Namespace
