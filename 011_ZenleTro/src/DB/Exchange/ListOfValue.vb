' Holds named lists of values, keyed by string ID, that page logic reads as data sources. Each ID
' maps to a list of rows. NamedDataContainer does the storage, naming and row access.
' ConstSrcContainer adds constants, reuse of equal values, link handling and JSON conversion.
' HTMLValSrcContainer fills itself from form input values, keeps entries whose key starts with
' "POST." between loads and can lock IDs against overwriting. Renaming an ID in either container
' also rewrites the SrcID of every DynValue on DynS whose SrcContainer is this container, so
' existing references keep resolving.
Namespace DB.Exchange


    <Serializable()> Public Class NamedDataContainer
        Inherits DataContainerBase

        ''' <summary>
        ''' Backing store, created lazily by Data. IsEmpty reads it directly so that checking
        ''' emptiness does not allocate a dictionary.
        ''' </summary>
        Private _Data As Dictionary(Of String, List(Of Object))
        Protected Property Data As Dictionary(Of String, List(Of Object))
            Get
                ' Setting Data to Nothing is allowed, because the next Get recreates an empty
                ' dictionary.
                If _Data Is Nothing Then
                    _Data = New Dictionary(Of String, List(Of Object))
                End If
                Return _Data
            End Get
            Set(value As Dictionary(Of String, List(Of Object)))
                _Data = value
            End Set
        End Property

        Public Function GetSingleItem(valID As String) As Object
            ' Returns Nothing both for an unknown ID and for an ID holding zero or several rows,
            ' so callers cannot tell these cases apart.
            If S0(valID) OrElse Not Data.ContainsKey(valID) Then Return Nothing
            If Data(valID).Count <> 1 Then Return Nothing
            Return Data(valID)(0)
        End Function


        '___________________________________________________________
        Protected Overridable Function DefaultAutoName() As String
            ' Seed name for _AutoName. Subclasses can override it to change the base of generated
            ' IDs.
            Return "Data1"
        End Function

        Public Overrides Function IsEmpty() As Boolean
            Return Me._Data Is Nothing OrElse Me._Data.Count < 1
        End Function

        '_______________________________________________________
        Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub

        Overrides Sub Reset()
            Data.Clear()
        End Sub

        ''' <summary>
        ''' Row -1 returns the whole list. Row 0 returns the first item. A single-row list answers
        ''' every row with that one item, so row 5 on a one-item list gives L(0) and not Nothing.
        ''' Otherwise, a row past the end gives Nothing.
        ''' </summary>
        Overrides Function GetValue(valID As String, Optional row As Integer = 0) As Object
            'row can be specified OR can be 0
            If Not Data.ContainsKey(valID) Then Return Nothing
            Dim L As List(Of Object) = Data(valID)
            ' SetMultiRow stores Nothing for an empty input, so an ID can exist with no list at
            ' all.
            If L Is Nothing OrElse L.Count < 1 Then Return Nothing
            If row = -1 Then Return L 'returns all rows
            If row = 0 OrElse L.Count = 1 Then Return L(0) 'if only one row, everything is returned
            If row >= L.Count Then Return Nothing
            Return L(row)
        End Function

        Public Overrides Function DataExists(srcID As String) As Object
            ' Only tests for the key, so an ID whose list is Nothing still counts as existing.
            Return Data.ContainsKey(srcID)
        End Function

        Public Function GetAllRows(valID As String) As List(Of Object)
            If S0(valID) OrElse Not Data.ContainsKey(valID) Then Return Nothing
            ' Returns the stored list itself, so any change the caller makes also changes the
            ' container.
            Return Data(valID)
        End Function

        Public Overrides Function GetNRowsByID(valueID As String) As Integer
            ' Returns 0 for a rejected ID, an unknown ID and a key holding Nothing alike.
            If S0(valueID) OrElse Not Data.ContainsKey(valueID) Then Return 0
            If Data(valueID) Is Nothing Then Return 0
            Return Data(valueID).Count
        End Function

        ''' <summary>
        ''' Returns the ID actually used. With no ID, a generated name is used. With
        ''' forceUniqueName, a taken ID is passed through IncName until it is free. Without
        ''' forceUniqueName, an existing entry is overwritten.
        ''' </summary>
        Public Function AddData(id As String, val As Object, Optional forceUniqueName As Boolean = False) As String
            If S0(id) Then
                'new name created automatically
                id = _AutoName()
            Else
                If forceUniqueName Then
                    id = InsureUniqueID(id)
                End If
            End If
            Set1Row(id, val)
            Return id
        End Function

        ''' <summary>
        ''' Reuses the existing list by clearing it instead of replacing it, so a reference from
        ''' GetAllRows now sees the single new value.
        ''' </summary>
        Public Sub Set1Row(id As String, value As Object)
            If S0(id) Then Exit Sub
            If Not Me.Data.ContainsKey(id) Then
                Me.Data(id) = New List(Of Object)
            Else
                Me.Data(id).Clear()
            End If
            Me.Data(id).Add(value)
        End Sub

        Public Sub SetMultiRow(id As String, valList As List(Of Object), Optional cloneList As Boolean = True)
            If S0(id) Then Exit Sub
            ' An empty or missing list stores Nothing under the key and does not remove it.
            ' DataExists stays True, while GetValue and GetNRowsByID report no data.
            If valList Is Nothing OrElse valList.Count < 1 Then
                Me.Data(id) = Nothing
                Exit Sub
            End If
            Dim newList As List(Of Object)
            If cloneList Then
                ' By default the list is copied, so later changes to the caller's list do not
                ' reach the container. With cloneList False, the caller and the container share
                ' one list.
                newList = New List(Of Object)(valList)
            Else
                newList = valList
            End If
            Me.Data(id) = newList
        End Sub

        Public Sub SetMultiRowStrings(id As String, valList As List(Of String))
            If S0(id) Then Exit Sub
            If valList Is Nothing OrElse valList.Count < 1 Then
                SetMultiRow(id, Nothing)
                Exit Sub
            End If
            ' Boxes each string into a new List(Of Object), because Data holds object rows.
            Dim newList As New List(Of Object)
            For Each v In valList
                newList.Add(v)
            Next
            Me.Data(id) = newList
        End Sub


        ''' <summary>
        ''' Writes one row and pads any gap with Nothing. Example: a list with 1 item and nRow 3
        ''' gets Nothing at indexes 1 and 2, then the value at index 3. A negative row is ignored.
        ''' </summary>
        Public Sub SetRowValue(id As String, value As Object, nRow As Integer)
            If S0(id) OrElse nRow < 0 Then Exit Sub
            ' This branch does not cover a key that exists with a Nothing list, which SetMultiRow
            ' can leave behind.
            If Not Me.Data.ContainsKey(id) Then
                Me.Data(id) = New List(Of Object)
            End If
            Dim L As List(Of Object) = Me.Data(id)
            If L.Count <= nRow Then
                While L.Count <= nRow - 1
                    L.Add(Nothing)
                End While
                L.Add(value)
            Else
                L(nRow) = value
            End If
            Me.Data(id) = L
        End Sub

        ''' <summary>
        ''' Stores the given list as is, with no copy. Nothing is accepted too.
        ''' </summary>
        Friend Sub SetDirectly(id As String, valRaw As List(Of Object))
            If S0(id) Then Return
            Me.Data(id) = valRaw
        End Sub

        ''' <summary>
        ''' THis function DOESNT check the DB connections
        ''' In child classes, this must be checked...
        ''' </summary>
        Public Overridable Sub Remove(id As String)
            If S0(id) OrElse Not Me.Data.ContainsKey(id) Then Exit Sub
            Me.Data.Remove(id)
        End Sub

        ''' <summary>
        '''  this generates a unique value ID
        ''' </summary>
        Private Function _AutoName() As String
            ' Starts from DefaultAutoName and applies IncName until the name is not a key, so a
            ' generated ID never overwrites existing data.
            Dim autoName As String = DefaultAutoName()
            While Me.Data.ContainsKey(autoName)
                autoName = IncName(autoName)
            End While
            Return autoName
        End Function

        ''' <summary>
        ''' Moves the rows of oldID to a free name based on newID and returns the name used. Returns
        ''' Nothing if oldID is absent. Returns oldID unchanged if no move happens.
        ''' </summary>
        Public Function RenameUnique(oldID As String, newID As String, Optional updateDBValues As Boolean = True) As String
            If Not Me.Data.ContainsKey(oldID) Then Return Nothing
            If newID = oldID Then Return newID
            ' The newID <> oldID guard stops the loop if IncName arrives back at oldID, which is
            ' itself a taken key. The check after the loop then skips the move.
            While Me.Data.ContainsKey(newID) AndAlso newID <> oldID
                newID = IncName(newID)
            End While
            If newID = oldID Then Return newID
            ' The list object is moved, not copied, so readers holding it still see the same rows.
            Me.Data(newID) = Me.Data(oldID)
            Me.Data.Remove(oldID)
            ' Rewrites only DynValues whose SrcContainer is this instance and whose SrcID was
            ' oldID, so bindings to other containers with the same ID are untouched.
            If updateDBValues AndAlso Me.DynS IsNot Nothing Then
                For Each dv In Me.DynS.DynValues
                    If Me.Equals(dv.SrcContainer) Then
                        If dv.SrcID = oldID Then dv.SrcID = newID
                    End If
                Next
            End If
            Return newID
        End Function

        ''' <summary>
        ''' returns newID or new unique namme
        ''' </summary>
        Protected Function InsureUniqueID(newID As String) As String
            ' Same naming rule as AddData with forceUniqueName. An empty ID gets a generated name,
            ' and a taken one goes through IncName until free.
            If S0(newID) Then
                'new name created automatically
                newID = _AutoName()
            Else
                While Me.Data.ContainsKey(newID)
                    newID = IncName(newID)
                End While
            End If
            Return newID
        End Function

        Public Overridable Function NewDBValue1Row(id As String, val As Object, valType As DBSrc.EnuDBType,
                                               Optional reuseExistingConst As Boolean = False
                                               ) As DBValues.DBValue
            ' Never overwrites existing data. The stored ID may differ from the one passed, and
            ' NewValue is given the final ID. reuseExistingConst is not used here.
            ' ConstSrcContainer's override acts on it.
            id = InsureUniqueID(id)
            Set1Row(id, val)
            Return NewValue(id, valType, False)
        End Function

        Public Function NewDBValueMultiRow(id As String, valList As List(Of Object), valType As DBSrc.EnuDBType) As DBValues.DBValue
            id = InsureUniqueID(id)
            SetMultiRow(id, valList)
            Return NewValue(id, valType, False)
        End Function

        Public Overrides Function JSONGatherData(Optional ByVal jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            If S0(Me.Name) Then Return Nothing
            If jsonContainer IsNot Nothing Then
                ' Stores the live Data dictionary, not a copy, under the container name.
                jsonContainer(Me.Name) = Me.Data
            End If
            Return Me.Data
        End Function

        ''' <summary>
        ''' With no type, every key is returned, including keys holding Nothing. With a type, a key
        ''' is kept only when its first row's runtime type is exactly tp, so subclasses of tp do not
        ''' match.
        ''' </summary>
        Public Overridable Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True, Optional tp As Type = Nothing) As List(Of String)
            Dim ret As New List(Of String)
            If tp Is Nothing Then
                For Each d In Me.Data.Keys
                    ret.Add(d)
                Next
            Else
                For Each kvp In Me.Data
                    If kvp.Value IsNot Nothing AndAlso kvp.Value.Count > 0 Then
                        If kvp.Value(0).GetType Is tp Then
                            ret.Add(kvp.Key)
                        End If
                    End If
                Next
            End If
            Return ret
        End Function

    End Class

    <Serializable()> Public Class ConstSrcContainer
        Inherits NamedDataContainer

        ''' <summary>
        ''' Default name. Name falls back to it while the base name is empty, and
        ''' InsureValuePresence builds qualified IDs with this prefix.
        ''' </summary>
        Public Const ContainerName As String = "ConstVals"

        Public Overrides Property Name As String
            Get
                Return If(S0(MyBase.Name), ContainerName, MyBase.Name)
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property


#Region " constructors "

        Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
            ' Seeds five constants only for a non-template page whose container is still empty.
            ' Passing True for forceUniqueName keeps the IDs unchanged here, since no key exists
            ' yet.
            If ds.Page IsNot Nothing AndAlso Not ds.Page.IsTemplate AndAlso Me.Data.Count < 1 Then
                Me.AddData("TRUE", True, True)
                Me.AddData("FALSE", False, True)
                Me.AddData("n_0", 0, True)
                Me.AddData("n_1", 1, True)
                Me.AddData("No_Text", "", True)
            End If
        End Sub
#End Region

        '_______________________________________________________
        Public Function NewDText(id As String, val As String, Optional reuseExistingConst As Boolean = False) As DBValues.DBValue
            Return NewDBValue1Row(id, val, DBSrc.EnuDBType.tText, reuseExistingConst)
        End Function

        Public Function NewDInt(id As String, val As Integer, Optional reuseExistingConst As Boolean = False) As DBValues.DBValue
            Return NewDBValue1Row(id, val, DBSrc.EnuDBType.tInt, reuseExistingConst)
        End Function

        Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            If S0(Me.Name) Then Return Nothing
            ' Shallow copy of the key/list map. Lists that need converting are replaced in the
            ' copy, so the stored data is not changed.
            Dim d As New Dictionary(Of String, List(Of Object))(Me.Data)
            Dim lLinks As List(Of String) = Nothing
            For Each kvp In Me.Data
                Dim id As String = kvp.Key
                Dim val As List(Of Object) = kvp.Value
                If val IsNot Nothing AndAlso val.Count > 0 Then
                    ' The first row's type decides how the whole list is converted, and every row
                    ' is then cast to that type.
                    If TypeOf val(0) Is WebElement.LinksManager.Link Then
                        ' The active language codes are read once per call, at the first link
                        ' list, and reused for all later links.
                        If lLinks Is Nothing Then
                            lLinks = New List(Of String)
                            For Each l As zenleTro.WebSite.Config.Language In Tools.Various.GetListLanguage.ListOfActiveLanguage
                                lLinks.Add(l.Code)
                            Next
                        End If
                        Dim lVals As New List(Of Object)
                        For i As Integer = 0 To val.Count - 1
                            Dim l As WebElement.LinksManager.Link = val(i)
                            Dim ls As New WebElement.DataType.LocalizableString
                            For Each lang In lLinks
                                ' Each link becomes a LocalizableString holding its relative link
                                ' for every active language. Languages that return an empty link
                                ' are left out.
                                Dim lk As String = l.GetRelativeLink(Me.DynS.Page, lang, False)
                                If Not S0(lk) Then ls.SetValue(lk, lang)
                            Next
                            lVals.Add(ls)
                        Next
                        d(id) = lVals
                    ElseIf TypeOf val(0) Is Boolean Then
                        Dim lVals As New List(Of Object)
                        For i As Integer = 0 To val.Count - 1
                            Dim nBOOL As Integer = 0
                            If CBool(val(i)) Then nBOOL = 1
                            lVals.Add(nBOOL)
                        Next
                        d(id) = lVals
                    End If
                End If
            Next
            If jsonContainer IsNot Nothing Then
                jsonContainer(Me.Name) = d
            End If
            Return d
        End Function

        Public Overrides Function PrintNameWithInfo(srcID As String) As String
            If S0(srcID) Then Return "----"
            ' Unknown IDs are returned bare. Known IDs with no first value get " (error)".
            ' Otherwise a type tag is appended, for example an Integer 1 under n_1 prints "n_1
            ' int=1" and False prints "FALSE bool=[-]".
            If Not DataExists(srcID) Then Return srcID
            Dim val As Object = GetValue(srcID, 0)
            If val Is Nothing Then Return srcID & " (error)"
            Dim s As String = " = "
            If TypeOf val Is Integer Then
                s = String.Format(" int={0}", val.ToString)
            ElseIf TypeOf val Is Double Then
                s = String.Format(" float={0}", val.ToString)
            ElseIf TypeOf val Is Boolean Then
                Dim b As String = "+"
                If Not CBool(val) Then b = "-"
                s = String.Format(" bool=[{0}]", b)
            ElseIf TypeOf val Is WebElement.DataType.LocalizableString Then
                s = String.Format(" localiz={0}", CType(val, WebElement.DataType.LocalizableString).GetValue(Nothing))
            ElseIf TypeOf val Is WebElement.LinksManager.Link Then
                s = String.Format(" link={0}", CType(val, WebElement.LinksManager.Link).GetLink)
            Else
                s = String.Format(" =""{0}""", val.ToString)
            End If
            Return srcID & s
        End Function

        Public Function PrintValue(valID As String) As String
            Return PrintNameWithInfo(valID)
        End Function

        ''' <summary>
        ''' Returns False when there are no links to process. With export, every stored link not yet
        ''' in linksPage is added to it. Without export, each stored link is replaced in place by
        ''' the link with the same ID from linksPage, if one is found there.
        ''' </summary>
        Public Function UpdateLinks(linksPage As WebElement.LinksManager.LinksPage, export As Boolean) As Boolean
            If linksPage Is Nothing OrElse Data.Count < 1 Then Return False
            For Each kvp In Me.Data
                If kvp.Value Is Nothing OrElse kvp.Value.Count < 1 Then Continue For
                If TypeOf kvp.Value(0) Is WebElement.LinksManager.Link Then
                    For i As Integer = 0 To kvp.Value.Count - 1
                        Dim l As WebElement.LinksManager.Link = kvp.Value(i)
                        ' Only lists whose first row is a Link reach this loop, so a later row may
                        ' still be Nothing and is skipped.
                        If l Is Nothing Then Continue For
                        If export Then
                            If Not linksPage.Links.Contains(l) Then linksPage.Links.Add(l)
                        Else
                            Dim l2 As WebElement.LinksManager.Link = linksPage.FindLinkByID(l.ID)
                            If l2 IsNot Nothing Then
                                kvp.Value(i) = l2
                            End If
                        End If
                    Next
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Values of different runtime types are never equal, and neither is Nothing. Links compare
        ''' by ID. With allowSimilar, two CurrentPage links also match when CompareTo returns 0.
        ''' LocalizableStrings match unless CompareTo returns -1. Any other values compare by
        ''' ToString, so 1 and "1" differ by type but 1.0 and 1.0 match.
        ''' </summary>
        Private Shared Function ValuesEqual(val1 As Object, val2 As Object, allowSimilar As Boolean) As Boolean
            If val1 Is Nothing Or val2 Is Nothing Then Return False
            If Not val1.GetType.Equals(val2.GetType) Then Return False
            If TypeOf val1 Is WebElement.LinksManager.Link Then
                Dim l1 As WebElement.LinksManager.Link = val1
                Dim l2 As WebElement.LinksManager.Link = val2
                Dim eq As Boolean = (l1.ID = l2.ID)
                If eq Or Not allowSimilar Then Return eq
                'if both have different ID but allowSimilar - check if they are similar links
                Dim tp As WebElement.LinksManager.Link.EnuLinkType = l1.GetLinkType(Nothing)
                If tp <> l2.GetLinkType(Nothing) Then Return False
                If tp = WebElement.LinksManager.Link.EnuLinkType.CurrentPage Then
                    'currently compare only same pageID
                    If l1.CompareTo(l2) = 0 Then Return True
                    Return False
                ElseIf tp = WebElement.LinksManager.Link.EnuLinkType.CurrentPage Then
                    'the links are similar - comparing only URL parameters, because LinkID is excluded from link when linking to current page
                    Return True
                Else
                    'other link types are always considered different
                    Return False
                End If

            ElseIf TypeOf val1 Is WebElement.DataType.LocalizableString Then
                Return CType(val1, WebElement.DataType.LocalizableString).CompareTo(val2) <> -1
            Else
                Return val1.ToString = val2.ToString
            End If
        End Function

        Public Overrides Function NewDBValue1Row(id As String, val As Object, valType As DBSrc.EnuDBType,
                                                 Optional reuseExistingConst As Boolean = False) As DBValues.DBValue
            ' Without reuse, this falls back to the base, which always stores a new unique entry.
            If Not reuseExistingConst Then Return MyBase.NewDBValue1Row(id, val, valType, reuseExistingConst)
            ' Searches, without adding, for an existing constant that is equal or similar to val.
            ' The result is a name qualified with the container name, or empty.
            Dim constName As String = Me.InsureValuePresence("", val, True, True)
            If S0(constName) Then
                'probably this value is not present in the list
                Return MyBase.NewDBValue1Row(id, val, valType, False)
            End If
            'there seems to be a same value
            'constName is of form 'ConstVal.12' - this text will be DBID of DBSource
            constName = AllExceptFirstInSplit(constName, ".")
            ' The DBValue points to the existing constant, and nothing new is stored.
            Return NewValue(constName, valType, False)
        End Function

        ''' <summary>
        ''' Returns "Name.ID" for a matching constant, checking the suggested srcID first and then
        ''' each key in dictionary order by its first row. A Nothing value gives an empty string.
        ''' When no match is found, dontAddNew returns Nothing, otherwise the value is added under a
        ''' generated name.
        ''' </summary>
        Public Function InsureValuePresence(srcID As String, constVal As Object,
                                            Optional dontAddNew As Boolean = False,
                                            Optional allowSimilar As Boolean = False) As String
            If constVal Is Nothing Then Return ""
            If S1(srcID) Then
                ' A qualified srcID is reduced to the local ID with AllExceptFirstInSplit before
                ' the lookup.
                srcID = AllExceptFirstInSplit(srcID, ".")
                If ValuesEqual(Me.GetValue(srcID), constVal, allowSimilar) Then
                    Return Me.Name & "." & srcID
                End If
            End If
            For Each kvp In Me.Data
                If kvp.Value.Count > 0 AndAlso ValuesEqual(kvp.Value(0), constVal, allowSimilar) Then
                    Return Me.Name & "." & kvp.Key
                End If
            Next
            If dontAddNew Then Return Nothing
            Return Me.Name & "." & Me.AddData("", constVal, True)
        End Function

        ''' <summary>
        ''' Calls the base first, then maps each string row that starts with "WE" and is a key of
        ''' oldToNewElemID to its new value. Only list items change, not the dictionary, so editing
        ''' inside the loop is allowed.
        ''' </summary>
        Friend Overrides Sub OnListOfElemIDsUpdated(oldToNewElemID As Dictionary(Of String, String))
            If oldToNewElemID Is Nothing OrElse oldToNewElemID.Count < 1 Then Exit Sub
            MyBase.OnListOfElemIDsUpdated(oldToNewElemID)
            For Each kvp In Me.Data
                If kvp.Value Is Nothing Then Continue For
                For i As Integer = 0 To kvp.Value.Count - 1
                    Dim v As Object = kvp.Value(i)
                    If v IsNot Nothing AndAlso TypeOf v Is String Then
                        Dim s As String = v
                        If s.StartsWith("WE") AndAlso oldToNewElemID.ContainsKey(s) Then
                            kvp.Value(i) = oldToNewElemID(s)
                        End If
                    End If
                Next
            Next
        End Sub

    End Class

    <Serializable()> Public Class HTMLValSrcContainer
        Inherits NamedDataContainer

        ''' <summary>
        ''' Default name, used while the base name is empty.
        ''' </summary>
        Public Const ContainerName As String = "FormInputs"
        Public Overrides Property Name As String
            Get
                Return If(S0(MyBase.Name), ContainerName, MyBase.Name)
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        Protected Property HTMLValues As Dictionary(Of String, List(Of Object))
            Get
                Return Data
            End Get
            Set(value As Dictionary(Of String, List(Of Object)))
                Data = value
            End Set
        End Property

        ''' <summary>
        ''' IDs that SetFromHTMLAnalyser must not overwrite. The list stays Nothing until the first
        ''' lock and is dropped by Reset.
        ''' </summary>
        Private _ForceSetValIDs As List(Of String)

        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub

        ''' <summary>
        ''' Each call replaces the container's contents. Every key of the analyser's InputValues
        ''' becomes a multi-row entry, split on ",,". Any earlier key not starting with "POST." is
        ''' discarded first, even when the analyser is Nothing.
        ''' </summary>
        Public Sub SetFromHTMLAnalyser(analyser As DynHTMLAnalyser)
            __ClearAllButPOST()
            If analyser Is Nothing Then Exit Sub
            Dim D As Dictionary(Of String, String) = analyser.InputValues

            For Each s In D.Keys
                ' Keys without ".WE" have their last dot-separated part remembered in the global
                ' "POSTVals" name list.
                If Not s.Contains(".WE") Then
                    'remember POST value name in dictionary - so it can be displayed in combobox in LogicItemValuesModule
                    Dim postValType = "POSTVals"
                    DBSrc.DBDatabase.MainDB.GlobalInfo.RememberName(postValType, LastInSplit(s, "."), 40)
                End If

                ' Because the clear above keeps only "POST." keys, this test can only find keys
                ' that start with "POST.".
                If Me.Data.ContainsKey(s) AndAlso _IsLocked(s) Then
                    'do not change data if locked
                Else
                    Dim lines As List(Of String) = ExplodeIntoList(D(s), ",,")
                    SetMultiRowStrings(s, lines)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Builds the kept subset before clearing, so the kept lists survive. Data then points to
        ''' the new dictionary.
        ''' </summary>
        Private Sub __ClearAllButPOST()
            Dim d As New Dictionary(Of String, List(Of Object))
            For Each kvp In Me.Data
                If kvp.Key.StartsWith("POST.") Then
                    d(kvp.Key) = kvp.Value
                End If
            Next
            Me.Data.Clear()
            Me.Data = d
        End Sub

        Public Overrides Sub Reset()
            MyBase.Reset()
            _ForceSetValIDs = Nothing
        End Sub

        Public Sub ForceLockValue(valID As String)
            If S0(valID) Then Return
            If Me._ForceSetValIDs Is Nothing Then Me._ForceSetValIDs = New List(Of String)
            If Not Me._ForceSetValIDs.Contains(valID) Then Me._ForceSetValIDs.Add(valID)
        End Sub

        Public Sub UnLockForceValue(valID As String)
            If S0(valID) OrElse Me._ForceSetValIDs Is Nothing Then Exit Sub
            Me._ForceSetValIDs.Remove(valID)
        End Sub

        Private Function _IsLocked(id As String) As Boolean
            If _ForceSetValIDs Is Nothing Then Return False
            Return _ForceSetValIDs.Contains(id)
        End Function


        ''' <summary>
        ''' A "POST." ID prints only its last part. Other IDs are read as elementID.value. The
        ''' element's name and the current value are added when the element is found on the page,
        ''' otherwise the raw ID is returned.
        ''' </summary>
        Public Overrides Function PrintNameWithInfo(srcID As String) As String
            If S0(srcID) Then Return "----"
            Dim isPost As Boolean = srcID.StartsWith("POST.")
            Dim valName As String = LastInSplit(srcID, ".")
            If isPost Then Return valName
            Dim elemID As String = FirstInSplit(srcID, ".")
            If DynS Is Nothing OrElse DynS.Page Is Nothing Then Return srcID
            Dim el As WebElement.Elements.ElementBase = DynS.Page.FindElementByID(elemID)
            If el Is Nothing Then Return srcID

            Dim currVal As Object = GetValue(srcID, 0)
            If currVal Is Nothing Then
                currVal = ""
            ElseIf TypeOf currVal Is WebElement.DataType.LocalizableString Then
                currVal = CType(currVal, WebElement.DataType.LocalizableString).GetValue(Nothing)
                If S0(currVal) Then
                    currVal = ""
                Else
                    currVal = " = " & currVal.ToString
                End If
            ElseIf TypeOf currVal Is WebElement.LinksManager.Link Then
                currVal = CType(currVal, WebElement.LinksManager.Link).GetLink("DEFAULT")
                If S0(currVal) Then
                    currVal = ""
                Else
                    currVal = " = " & currVal.ToString
                End If
            Else
                currVal = " = " & currVal.ToString
            End If

            Return srcID & " (" & el.Name & ")" & currVal.ToString
        End Function

        Friend Overrides Sub OnListOfElemIDsUpdated(oldToNewElemID As Dictionary(Of String, String))
            ' Does nothing when DynS is missing, and in that case the base is not called either.
            If oldToNewElemID Is Nothing OrElse oldToNewElemID.Count < 1 OrElse Me.DynS Is Nothing Then Exit Sub
            MyBase.OnListOfElemIDsUpdated(oldToNewElemID)
            ' Renames are collected first, because keys cannot be changed while Data is being
            ' enumerated. Each key containing an old element ID has that text replaced. If several
            ' old IDs match one key, the last match in the map wins.
            Dim jlst As New Dictionary(Of String, String)
            For Each kvp In Me.Data
                For Each kvpElem In oldToNewElemID
                    If kvp.Key.Contains(kvpElem.Key) Then
                        Dim newK = kvp.Key.Replace(kvpElem.Key, kvpElem.Value)
                        jlst(kvp.Key) = newK
                    End If
                Next
            Next
            Dim lValues = Me.DynS.DynValues
            If jlst.Count > 0 Then
                For Each kvp In jlst
                    ' Moves the list to its new key and re-points matching DynValues, like
                    ' RenameUnique, but without a uniqueness check. An existing key with the new
                    ' name is overwritten.
                    Me.Data(kvp.Value) = Me.Data(kvp.Key)
                    Me.Data.Remove(kvp.Key)
                    For Each dbval In lValues
                        If Me.Equals(dbval.SrcContainer) AndAlso dbval.SrcID = kvp.Key Then dbval.SrcID = kvp.Value
                    Next
                Next
            End If
        End Sub

    End Class

End Namespace
