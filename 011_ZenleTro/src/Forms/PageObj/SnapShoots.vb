' Keeps a capped history of editor-state snapshots that can be walked back to "Before" entries and
' forward to "After" entries. SnapShootItem's nested classes hold one kind of captured state each:
' a whole page, an element list, an ID-to-index map, a text edit, style links of one zone, or
' style zones. SnapShoot serializes one such item either into an in-memory byte array or into a
' temp file named by a GUID, and restores it on demand. SnapShoots owns the list and a cursor: Add
' trims entries ahead of the cursor before appending, Find moves the cursor and returns the entry
' it lands on, and RemoveLast drops the newest step.
Imports zenleTro.WebElement.DataType
Namespace Forms.PageObj

    ''' <summary>
    ''' Container for the item kinds a snapshot can hold; each derives from Base, whose SaveType
    ''' tells SnapShoot where the serialized form is kept.
    ''' </summary>
    Friend Class SnapShootItem

        <Serializable()>
        Friend Class Base
            ''' <summary>
            ''' Read by SnapShoot.SaveItem to choose between byte array and file storage.
            ''' </summary>
            Friend ReadOnly Property SaveType As EnuSaveType
            ''' <summary>
            ''' With no argument an item is kept in memory.
            ''' </summary>
            Sub New()
                _SaveType = EnuSaveType.Memory
            End Sub
            Sub New(saveType As EnuSaveType)
                _SaveType = saveType
            End Sub
            ''' <summary>
            ''' Tento item nevyužívá Reserialize
            ''' </summary>
            ''' <returns></returns>
            Friend Overridable Function NeedReserialize()
                ' The default is False; Page overrides it.
                Return False
            End Function
        End Class

        <Serializable()>
        Friend Class Page : Inherits Base

            ''' <summary>
            ''' Page and Elements pass File to the base constructor, so their serialized form goes
            ''' to a temp file instead of memory.
            ''' </summary>
            Private _Page As WebElement.Page
            Sub New(page As WebElement.Page)
                MyBase.New(EnuSaveType.File)
                _Page = page
            End Sub
            Friend Overloads ReadOnly Property WebPage As WebElement.Page
                Get
                    Return _Page
                End Get
            End Property

            ''' <summary>
            ''' True only when the item was built with no page, and SnapShoot copies this flag when
            ''' the item is saved.
            ''' </summary>
            Friend Overrides Function NeedReserialize()
                Return (_Page Is Nothing)
            End Function
        End Class

        <Serializable()>
        Friend Class Elements : Inherits Base

            Private _Elements As List(Of WebElement.Elements.ElementBase)
            ''' <summary>
            ''' WithCss is stored as given, so the captured list carries whether CSS belongs with
            ''' it.
            ''' </summary>
            Sub New(elements As List(Of WebElement.Elements.ElementBase), withCss As Boolean)
                MyBase.New(EnuSaveType.File)
                _Elements = elements
                _WithCss = withCss
            End Sub
            Friend Overloads ReadOnly Property ElementList As List(Of WebElement.Elements.ElementBase)
                Get
                    Return _Elements
                End Get
            End Property

            Friend ReadOnly Property WithCss As Boolean

        End Class

        <Serializable()>
        Friend Class ElementsIndex : Inherits Base

            ''' <summary>
            ''' The initializer's empty dictionary is replaced in the constructor by the caller's
            ''' dictionary instance.
            ''' </summary>
            Private _ElementsIndex As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
            Sub New(elementsIndex As Dictionary(Of String, Integer))
                MyBase.New(EnuSaveType.Memory)
                _ElementsIndex = elementsIndex
            End Sub
            Friend Overloads ReadOnly Property Indexes As Dictionary(Of String, Integer)
                Get
                    Return _ElementsIndex
                End Get
            End Property

        End Class

        <Serializable()>
        Friend Class TextEdit : Inherits Base
            Sub New(elementID As String, propertyName As String, localizableHtml As LocalizableHtml)
                MyBase.New(EnuSaveType.Memory)
                _ElementID = elementID
                _PropertyName = propertyName
                _LocalizableHtml = localizableHtml
            End Sub
            Public ReadOnly Property ElementID As String
            Public ReadOnly Property PropertyName As String
            Public ReadOnly Property LocalizableHtml As LocalizableHtml
        End Class

        <Serializable()>
        Friend Class StylesLinks : Inherits Base
            ''' <summary>
            ''' Keyed by element ID; it holds links only for elements that have the named zone.
            ''' </summary>
            Private _ElementsSerializeLinksCss As Dictionary(Of String, WebElement.StylesManager.SerializeLinksCss) = New Dictionary(Of String, WebElement.StylesManager.SerializeLinksCss)
            Sub New(elements As List(Of WebElement.Elements.ElementBase), zoneName As String)
                MyBase.New(EnuSaveType.Memory)
                _ZoneName = zoneName
                ' Elements whose skin has no zone of this name are skipped, so the dictionary can
                ' have fewer entries than the list. A repeated element ID makes Dictionary.Add
                ' throw.
                For Each element As WebElement.Elements.ElementBase In elements
                    Dim stylesZone As WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(zoneName)
                    If stylesZone IsNot Nothing Then
                        _ElementsSerializeLinksCss.Add(element.ID, New WebElement.StylesManager.SerializeLinksCss(stylesZone.StylesLinks))
                    End If
                Next
            End Sub
            Friend ReadOnly Property ElementsSerializeLinksCss As Dictionary(Of String, WebElement.StylesManager.SerializeLinksCss)
                Get
                    Return _ElementsSerializeLinksCss
                End Get
            End Property
            Friend ReadOnly Property ZoneName As String
        End Class

        <Serializable()>
        Friend Class Styles : Inherits Base
            ''' <summary>
            ''' Outer key is element ID and inner key is zone name, for example "id1" -&gt; {"zoneA"
            ''' -&gt; css, "zoneB" -&gt; css}.
            ''' </summary>
            Private _ElementsSerializeZones As Dictionary(Of String, Dictionary(Of String, WebElement.StylesManager.SerializeZoneCss)) = New Dictionary(Of String, Dictionary(Of String, WebElement.StylesManager.SerializeZoneCss))
            Sub New(elements As List(Of WebElement.Elements.ElementBase))
                MyBase.New(EnuSaveType.Memory)
                For Each element As WebElement.Elements.ElementBase In elements
                    Dim elementZones As New Dictionary(Of String, WebElement.StylesManager.SerializeZoneCss)
                    ' This constructor captures every zone of every element, with no filtering by
                    ' state or media.
                    For Each zone As KeyValuePair(Of String, WebElement.StylesManager.StylesZone) In element.StylesSkin.Zones
                        elementZones.Add(zone.Key, New WebElement.StylesManager.SerializeZoneCss(zone.Value))
                    Next
                    ' Element IDs must be unique across the list; Dictionary.Add throws on a
                    ' duplicate key.
                    _ElementsSerializeZones.Add(element.ID, elementZones)
                Next
            End Sub
            ''' <summary>
            ''' Snapshot for dialog
            ''' </summary>
            ''' <param name="elements"></param>
            ''' <param name="zoneName"></param>
            ''' <param name="styleState"></param>
            ''' <param name="mediaKey"></param>
            ''' <remarks></remarks>
            Sub New(elements As List(Of WebElement.Elements.ElementBase), zoneName As String, styleState As WebElement.StylesManager.StylesZone.EnuStyleState, mediaKey As String)
                MyBase.New(EnuSaveType.Memory)
                ' This constructor captures only the named zone, limited to the given media key
                ' and style state, and only for elements that have that zone. Each inner
                ' dictionary then holds one entry.
                For Each element As WebElement.Elements.ElementBase In elements
                    Dim stylesZone As WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(zoneName)
                    If stylesZone IsNot Nothing Then
                        Dim elementZones As New Dictionary(Of String, WebElement.StylesManager.SerializeZoneCss)
                        elementZones.Add(zoneName, New WebElement.StylesManager.SerializeZoneCss(stylesZone, mediaKey, styleState))
                        _ElementsSerializeZones.Add(element.ID, elementZones)
                    End If
                Next
                ' The state is kept on the item as well, exposed as a Short.
                _StyleState = styleState
            End Sub
            Friend ReadOnly Property ElementsSerializeZones As Dictionary(Of String, Dictionary(Of String, WebElement.StylesManager.SerializeZoneCss))
                Get
                    Return _ElementsSerializeZones
                End Get
            End Property
            Friend ReadOnly Property StyleState As Short
        End Class

        ''' <summary>
        ''' Memory keeps the bytes inside SnapShoot; File writes them to a temp file under the
        ''' project's snapshot folder.
        ''' </summary>
        Enum EnuSaveType
            Memory
            File
        End Enum

    End Class

    ''' <summary>
    ''' The cursor is normally one past the last entry after Add or RemoveLast. Find then moves it
    ''' back or forward to an entry of the requested type.
    ''' </summary>
    Friend NotInheritable Class SnapShoots : Implements IDisposable
        Private _SnapShoots As List(Of SnapShoot) = New List(Of SnapShoot)
        Private _SnapIndex As Integer
        ''' <summary>
        ''' The history holds about 50 entries; once the cursor reaches this, Add drops the oldest
        ''' entry.
        ''' </summary>
        Private Const _SnapMax As Integer = 50
        Friend ReadOnly Property SnapMax As Integer
            Get
                Return _SnapMax
            End Get
        End Property
        Friend ReadOnly Property SnapSize As Integer
            Get
                Return _SnapShoots.Count
            End Get
        End Property
        Friend Property SnapIndex As Integer
            Get
                Return _SnapIndex
            End Get
            Set(value As Integer)
                _SnapIndex = value
            End Set
        End Property

        Sub Dispose() Implements IDisposable.Dispose
            ' Each contained SnapShoot is disposed before this object's own references are
            ' released.
            GlobalConst.DisposeList(_SnapShoots)
            GlobalConst.DestroyLocalRefs(Me)
        End Sub

        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Returns False when the item cannot be serialized. Trimming of entries ahead of the
        ''' cursor has already happened by then. Several consecutive snapshots of the same type
        ''' collapse into one.
        ''' </summary>
        Friend Function Add(snapItem As SnapShootItem.Base, snapType As Tools.Enu.EnuSnapShootType, selectedID As String()) As Boolean
            'Contol of max index
            If Me.SnapIndex >= SnapMax Then
                ' Remove also moves the cursor back by one, so it keeps pointing at the same entry
                ' after the list shifts.
                Remove(0)
            End If
            'Remove next place = array
            If SnapSize - 1 > SnapIndex Then
                'Before prebuild first node
                While _SnapShoots(SnapIndex).Type = Tools.Enu.EnuSnapShootType.Before And SnapIndex > 0
                    ' With entries ahead of the cursor, it first steps back over a run of Before
                    ' entries, so that run is dropped together with the later entries.
                    SnapIndex -= 1
                End While
                ' Deletes everything after the cursor. For example, with 6 entries and cursor 2,
                ' entries 3 to 5 are removed.
                Remove(SnapIndex + 1, SnapSize - 1 - SnapIndex)
            End If
            'Add new
            Dim snap As New SnapShoot(snapType, selectedID)
            ' A new GUID-named snapshot is created even if saving fails, and it is then simply not
            ' added.
            If snap.SaveItem(snapItem) = False _
                Then Return False
            ' If the last entry has the same type, the new snapshot replaces it. For example,
            ' [Before, After] plus After gives [Before, After(new)].
            If SnapSize > 0 AndAlso _SnapShoots(SnapSize - 1).Type = snap.Type _
                Then _SnapShoots(SnapSize - 1) = snap _
                Else _SnapShoots.Add(snap)
            ' The cursor is left one past the end, which is where Find starts walking.
            _SnapIndex = SnapSize
            Return True
        End Function

        ''' <summary>
        ''' Used carefully. index < snapIndex
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="count"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Remove(index As Integer, Optional count As Integer = 1) As Boolean
            ' Fails without changes when the range runs past the end. For example, index 4 and
            ' count 3 on 6 entries gives 7 > 6.
            If index + count > SnapSize _
                Then Return False
            For i As Integer = index To index + count - 1
                _SnapShoots(i).Dispose()
            Next
            _SnapShoots.RemoveRange(index, count)
            ' The cursor is reduced by exactly one, whatever count is.
            SnapIndex -= 1
            Return True
        End Function

        Friend Sub RemoveLast()
            'Remove last items
            For i As Integer = SnapSize - 1 To 0 Step -1
                ' Walks backward from the end, removing and disposing entries up to and including
                ' the newest Before entry, or all entries if there is none. For example, [B,A,B,A]
                ' becomes [B,A].
                Dim snapShoot As SnapShoot = _SnapShoots(i)
                _SnapShoots.RemoveAt(i)
                snapShoot.Dispose()
                If snapShoot.Type = Tools.Enu.EnuSnapShootType.Before Then
                    Exit For
                End If
            Next
            ' The cursor is reset to one past the new last entry.
            _SnapIndex = SnapSize
        End Sub

        Private Sub NewIndex(snapShootType As Tools.Enu.EnuSnapShootType)
            Select Case snapShootType
                Case Tools.Enu.EnuSnapShootType.Before
                    ' Steps back at least once and stops on the first Before entry or at index 0.
                    ' For example, [B,A,B,A] with cursor 4 stops at 2.
                    While SnapIndex > 0
                        SnapIndex -= 1
                        If _SnapShoots(SnapIndex).Type = Tools.Enu.EnuSnapShootType.Before Then
                            Exit While
                        End If
                    End While
                Case Tools.Enu.EnuSnapShootType.After
                    ' Steps forward and stops on the first After entry or on the last entry. For
                    ' example, [B,A,B,A] with cursor 2 stops at 3.
                    While SnapIndex < SnapSize - 1
                        SnapIndex += 1
                        If _SnapShoots(SnapIndex).Type = Tools.Enu.EnuSnapShootType.After Then
                            Exit While
                        End If
                    End While
            End Select
        End Sub

        Friend Function Find(snapType As Tools.Enu.EnuSnapShootType) As SnapShoot
            NewIndex(snapType)
            ' The cursor stays where NewIndex left it, so repeated Find calls keep walking through
            ' the history.
            Return _SnapShoots(_SnapIndex)
        End Function

    End Class

    <Serializable()>
    Friend NotInheritable Class SnapShoot : Implements IDisposable
        ''' <summary>
        ''' Holds the serialized bytes for in-memory items. Nothing here means the item was saved to
        ''' a file, which is how GetItem chooses the source.
        ''' </summary>
        Private _Item As Byte()
        Private _Type As Tools.Enu.EnuSnapShootType
        Private _SelectedID As String()
        ''' <summary>
        ''' A new GUID per snapshot gives each file-backed item its own temp file name.
        ''' </summary>
        Private _FileID As String
        Private _NeedReserialize As Boolean
        Friend Property NeedReserialize As Boolean
            Set(value As Boolean)
                _NeedReserialize = value
            End Set
            Get
                Return _NeedReserialize
            End Get
        End Property

        Sub New(type As Tools.Enu.EnuSnapShootType, selectedID As String())
            _FileID = Guid.NewGuid.ToString
            _Type = type
            _SelectedID = selectedID
            _Item = Nothing
        End Sub

        ''' <summary>
        ''' Any exception thrown while serializing is turned into False instead of being passed on.
        ''' </summary>
        Friend Function SaveItem(item As SnapShootItem.Base) As Boolean
            Try
                ' The flag is taken from the item before serialization, so it is set even when
                ' saving then fails.
                NeedReserialize = item.NeedReserialize
                Select Case item.SaveType
                    Case SnapShootItem.EnuSaveType.Memory
                        _Item = Serialization.SerializeToByteArray(item, False)
                        Return True
                    Case SnapShootItem.EnuSaveType.File
                        ' The result of the file write is returned directly as the outcome of the
                        ' save.
                        Return Serialization.SerializeFileEx(item, FilePath, True)
                    Case Else
                        Return False
                End Select
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Returns a new deserialized instance each call, read from memory or from the GUID-named
        ''' file. Any failure yields Nothing, so callers must check for it.
        ''' </summary>
        Friend Function GetItem() As SnapShootItem.Base
            Try
                If _Item Is Nothing Then
                    Return CType(Serialization.DeserializeFileEx(FilePath, Serialization.EnuFileType.Undefined), SnapShootItem.Base)
                Else
                    Return CType(Serialization.DeserializeFromByteArray(_Item, Nothing, False, False), SnapShootItem.Base)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Function FilePath() As String
            ' The path is derived from the GUID each time, so SaveItem and GetItem always agree on
            ' the file.
            Return Tools.Path.GetProjectTempPath(_FileID & ".dat", Tools.Path.EnuTempFolder.SnapShoot)
        End Function

        Friend ReadOnly Property Type As Tools.Enu.EnuSnapShootType
            Get
                Return _Type
            End Get
        End Property

        Friend ReadOnly Property SelectedID As String()
            Get
                Return _SelectedID
            End Get
        End Property

        Sub Dispose() Implements IDisposable.Dispose
            ' Only local references are released here.
            GlobalConst.DestroyLocalRefs(Me)
        End Sub

    End Class

End Namespace
