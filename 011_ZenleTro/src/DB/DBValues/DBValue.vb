Imports zenleTro.DB.DBElem
Imports zenleTro.DB.DBSrc
Imports zenleTro.WebElement.DataType
Imports System.Drawing
Imports DevExpress.XtraGrid
Imports zenleTro.DB.Exchange
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement
Imports System.Runtime.Serialization
Imports zenleTro.DB.Packs
Imports zenleTro.DB.Actions
Imports System.Web

Namespace DB.DBValues
    ''' <summary>
    ''' Multi-Purpose Value
    ''' </summary>
    <Serializable()>
    Public Class DBValue
        Implements Exchange.IDBSerializableAdv, IDynStructItem



        ''' <summary>
        ''' Find DBValue In List with user provided ID (the part after a '.')
        ''' </summary>
        ''' <param name="id">User set ID of wanted DBValue</param>
        ''' <param name="list">List of DBValues</param>
        ''' <returns></returns>
        Public Shared Function FindByShortID(id As String, list As List(Of DBValue)) As DBValue
            ' Only the part after the source name is compared, so values from different containers
            ' with the same ID collide, and the first in list order wins. An empty ID never
            ' matches.
            If S0(id) OrElse list Is Nothing Then Return Nothing
            For Each v In list
                If id.Equals(v.SrcID) Then Return v
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Find DBValue In List using the full Source ID (Format: SourceName.ID)
        ''' </summary>
        ''' <param name="id">Full Source ID</param>
        ''' <param name="list">List of DBValues</param>
        ''' <returns></returns>
        Public Shared Function FindByFullID(id As String, list As List(Of DBValue)) As DBValue
            ' Values without a container have no full ID and are never found here.
            If S0(id) OrElse list Is Nothing Then Return Nothing
            For Each v In list
                If id.Equals(v.GetFullSrcID()) Then Return v
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Id (without Source name)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SrcID As String
            Get
                ' Never returns Nothing, so callers can call string methods without a check. The
                ' field itself may still hold Nothing after SetBySrcID clears it.
                If _SrcID Is Nothing Then _SrcID = ""
                Return _SrcID
            End Get
            Set(value As String)
                _SrcID = value
            End Set
        End Property

        ''' <summary>
        ''' Return The Full SrcID with the SourceName (SourceName.ID)
        ''' </summary>
        ''' <returns></returns>
        Public Function GetFullSrcID() As String
            ' Example: container "Orders" and SrcID "Customers.Name" give "Orders.Customers.Name".
            ' An unset value returns Nothing, not "".
            If SrcContainer Is Nothing OrElse S0(SrcID) Then Return Nothing
            Return SrcContainer.Name & "." & SrcID
        End Function

        ''' <summary>
        ''' Source
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SrcContainer As DataContainerBase
            Get
                Return _SrcContainer
            End Get
            Set(value As DataContainerBase)
                _SrcContainer = value
            End Set
        End Property

        Public Property Type As EnuDBType
            Get
                Return _Type
            End Get
            Set(value As EnuDBType)
                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True when nothing is selected
        ''' </summary>
        ''' <returns></returns>
        Public Function Empty() As Boolean
            ' A value with a container but an empty ID also counts as empty.
            Return SrcContainer Is Nothing OrElse S0(SrcID)
        End Function

        Public Overridable Function IsDB() As Boolean
            Return Not SrcContainer Is Nothing AndAlso TypeOf SrcContainer Is DataContainerDB
        End Function

        ''' <summary>
        ''' Returns the Index of the Value in the Page Dynamic Value List 
        ''' </summary>
        ''' <returns>Positive Int for Valid Item</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IndexInPage As Integer
            Get
                ' Returns -1 for a detached value, and also when the structure no longer lists
                ' this value, for example after Dispose.
                If _DynS Is Nothing Then Return -1

                Return _DynS.DynValues.IndexOf(Me)
            End Get
        End Property

        ''' <summary>
        ''' Inherited from Parent Page
        ''' </summary>
        Public Property Inherited As Boolean
            Get
                Return _Inherited
            End Get
            Set(value As Boolean)
                _Inherited = value
            End Set
        End Property

        ''' <summary>
        ''' Not persisted. A deserialized value starts as not inherited until SetInherited sets it
        ''' from the parent level.
        ''' </summary>
        <NonSerialized()>
        Private _Inherited As Boolean

        ''' <summary>
        ''' Multilanguange Description of the item
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OEDescription As LocalizableString
            Get
                If _OEDescription Is Nothing Then _OEDescription = New LocalizableString
                Return _OEDescription
            End Get
            Set(value As LocalizableString)
                _OEDescription = value
            End Set
        End Property
        Private _OEDescription As LocalizableString

        ''' <summary>
        ''' Indicates if the referenced value should be exported into the action pack too
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PackParameter As Boolean

        ''' <summary>
        ''' Globally Unique ID (Value not persistent, always regenerated when cleared)
        ''' </summary>
        ''' <remarks></remarks>
        Private _UniqueID As String

        Public ReadOnly Property DSIUniqueID As String Implements Packs.IDynStructItem.DSIUniqueID
            Get
                If String.IsNullOrEmpty(_UniqueID) Then
                    ' Created lazily on first read as "WP" plus the first 10 hex digits of a
                    ' dashless GUID, 12 characters in all. Clearing _UniqueID makes the next read
                    ' create a new ID.
                    _UniqueID = "WP" & System.Guid.NewGuid().ToString.Replace("-", "").Substring(0, 10)
                End If

                Return _UniqueID
            End Get
        End Property

        ''' <summary>
        ''' Returns the type of value the source should hold and the type of this value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValSrcType() As EnuDBType
            'Harmonized since DBAction Update, always DBValue type since
            'it is also the type of the container
            Return Type
        End Function

        Public Function IsSrcFormattedItem() As Boolean
            If Empty() Then Return False
            Return TypeOf SrcContainer Is FormattedItemContainer
        End Function

        Public Function GetReferencedFormattedItem() As DBFormattedItem
            If IsSrcFormattedItem() = False Then Return Nothing
            Return CType(SrcContainer, FormattedItemContainer).GetItem(SrcID)
        End Function

        ''' <summary>
        ''' Registers itself in the structure's value list. With Nothing the value stays detached
        ''' until OnDynAllDeserialized adds it.
        ''' </summary>
        Public Sub New(pDynS As PageDynStructure, Optional valType As EnuDBType = EnuDBType.tText)
            _DynS = pDynS
            _Type = valType
            If Not _DynS Is Nothing Then
                _DynS.DynValues.Add(Me)
            End If
        End Sub

        ''' <summary>
        ''' Disposes Item
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function Dispose() As Boolean
            ' Removal from the structure comes first, so the value is no longer listed even if a
            ' later step throws. Any exception gives False instead of propagating. Type, unique ID
            ' and Disabled are kept.
            Try
                If Not _DynS Is Nothing Then
                    _DynS.DynValues.Remove(Me)
                End If
                _SrcID = ""
                If _SelectedRows IsNot Nothing Then
                    _SelectedRows.Clear()
                    _SelectedRows = Nothing
                End If
                _SrcContainer = Nothing
                _OEDescription = Nothing
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Returns the value at the requested row, fills table if necessary
        ''' </summary>
        ''' <param name="nRow">Row number (zero indexed), negative for the firs</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property GetData(Optional nRow As Integer = 0) As Object
            Get
                If SrcContainer Is Nothing Then Return Nothing
                ' Negative rows map to row 0, not to the current selection; GetRowPKey handles
                ' this differently.
                If nRow < 0 Then nRow = 0
                Return SrcContainer.GetValue(SrcID, nRow)
            End Get
        End Property

        ''' <summary>
        ''' Rückgabe des Wertes an einer beliebigen Zeile als String
        ''' </summary>
        ''' <param name="nRow"></param>
        ''' <param name="formatForSql">Transformation into a format that can be directly used in SQL Statements (e.g. addig "" to text, transforming Boolean values to 1/0)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValueToStr(Optional nRow As Integer = -1, Optional formatForSql As Boolean = False) As String
            Dim dat As Object = GetData(nRow)
            If dat Is Nothing Then Return ""

            Dim sVal As String = dat.ToString

            If TypeOf dat Is DBFormattedItem Then
                sVal = CType(dat, DBFormattedItem)(Nothing)
            End If


            ' Text is quoted whether or not formatForSql is set. Missing data still returns ""
            ' without quotes, because of the early return above.
            If _Type = EnuDBType.tText Then sVal = Chr(34) & sVal & Chr(34)

            ' Only "true" and "false", in any case, are mapped, so True becomes "1". Other text
            ' passes through unchanged.
            If formatForSql AndAlso (_Type = EnuDBType.tBoolean) Then
                If sVal.ToLower = "true" Then sVal = "1"
                If sVal.ToLower = "false" Then sVal = "0"
            End If

            Return sVal
        End Function

        ''' <summary>
        ''' Sets the Value (referenced Table and Column) by Full Source ID.
        ''' The correct Container is automaically searched (Option) and SourceName removed from SrcID
        ''' </summary>
        ''' <param name="fullSrcID"></param>
        ''' <remarks></remarks>
        Public Sub SetBySrcID(fullSrcID As String, Optional valType As EnuDBType = EnuDBType.tUndefined)

            ' tUndefined means keep the current type.
            If valType = EnuDBType.tUndefined Then valType = Type

            ' An empty ID clears the reference but leaves Type unchanged.
            If S0(fullSrcID) Then
                SrcContainer = Nothing
                SrcID = Nothing
                Return
            End If

            ' Without a structure, or when no container matches, nothing changes and the previous
            ' reference stays. The call gives no sign of this.
            If Not _DynS Is Nothing Then
                Dim nCont As DataContainerBase = _DynS.DynGetSrcContainer(fullSrcID)

                If nCont IsNot Nothing Then
                    SrcContainer = nCont
                    ' Only the first segment is the container name: "Orders.Customers.Name" leaves
                    ' SrcID "Customers.Name".
                    SrcID = DBTools.AllExceptFirstInSplit(fullSrcID, ".")
                    Type = valType
                End If
            End If
        End Sub

        ''' <summary>
        ''' Clones The Value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As DBValue
            ' The constructor adds the clone to the same structure, so every clone is a separate
            ' page value with its own unique ID.
            Dim newVal As New DBValue(_DynS, Type)

            newVal.SetFrom(Me)
            ' A clone is never inherited, even when its template is.
            newVal._Inherited = False
            Return newVal
        End Function

        ''' <summary>
        ''' Copies Value from Template
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub SetFrom(value As DBValue)
            If value Is Nothing Then Return
            ' The container is shared by reference, and the description goes through its Clone.
            ' Selected rows, Disabled, unique ID, PackParameter and the update counter are not
            ' taken over.
            _SrcContainer = value._SrcContainer
            _SrcID = value._SrcID
            _Type = value._Type
            If value._OEDescription Is Nothing Then
                _OEDescription = Nothing
            Else
                _OEDescription = value._OEDescription.Clone()
            End If
        End Sub

        Public Function GetValueToWriteToDB(Optional needPKey As Boolean = False, Optional generationMode As DB.Exchange.EnuDBGenerateMode = EnuDBGenerateMode.gmDirectSQL, Optional nRow As Integer = -1) As String
            '1. Try to find Primary Key, if requested
            If needPKey AndAlso IsDB() Then Return GetRowPKey(nRow)
            Return ValueToStr(nRow, True)
        End Function

        ''' <summary>
        ''' Returns the current number of Rows
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNRows() As Integer
            If SrcContainer Is Nothing Then Return 0
            ' Disabled values report zero rows regardless of the container.
            If _ForceNoValue Then Return 0
            Return SrcContainer.GetNRows(Me)
        End Function

        ''' <summary>
        ''' Liest den Primär Key am angegebenen Wert aus
        ''' </summary>
        ''' <param name="rNum"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetRowPKey(Optional rNum As Integer = -1) As String
            If _ForceNoValue Then Return Nothing
            If Not IsDB() Then Return Nothing

            ' Unlike GetData, a negative row first falls back to the first selected row, then to
            ' row 0.
            If rNum < 0 Then rNum = CurrentSelection()
            If rNum < 0 Then rNum = 0

            Return CType(SrcContainer, DataContainerDB).GetPKey(Me, rNum)
        End Function

        ''' <summary>
        ''' Fügt einen Value als Placeholder für den angegebenen SQL Request ein.
        ''' </summary>
        ''' <param name="sqlRequest">Request an den angehängt werden soll</param>
        ''' <param name="mode">SQL Generierungsmodus (if gmVisualise, Entweder wird der Wert unmittelbar eingesetzt oder ein Platzhalter verwendet</param>
        ''' <param name="suffix">Suffix, wird bei Visualisierung mit [_[suffix]] eingeleitet (z.B. für Sort Parameter)</param>
        ''' <remarks></remarks>
        Friend Function InsertAsSQLPlaceholder(sqlRequest As DBRequest, mode As EnuDBGenerateMode, Optional suffix As String = "") As String
            If sqlRequest Is Nothing Then Return ""

            If mode = EnuDBGenerateMode.gmVisualise OrElse mode = EnuDBGenerateMode.gmDirectSQL Then

                ' Always row 0, not the current selection.
                Dim placeHolder As String = GetValueToWriteToDB(False, mode, 0)
                Dim txtToInsert As String = "<unset>"
                If Not SrcContainer Is Nothing AndAlso S1(SrcID) Then txtToInsert = CStr(Print())

                ' Visualise mode returns readable text, or "<unset>", and registers nothing with
                ' the request.
                If mode = EnuDBGenerateMode.gmVisualise Then Return txtToInsert

                ' Direct SQL registers the literal value. The other modes pass this value object
                ' itself instead of a literal.
                Return sqlRequest.AddVPHolder(placeHolder, DBTypes.SQLType(Type), suffix)
            Else
                Return sqlRequest.AddLinkedVPHolder(Me, False, suffix, EnuDBType.tUndefined)
            End If
        End Function

#Region "Selected Rows"

        ''' <summary>
        ''' List of the selected Rows of this Value
        ''' </summary>
        ''' <remarks>This List is shared accross all process and linked elements. Make sure 
        ''' to set it to False once done with it</remarks>
        Private _SelectedRows As List(Of Integer)

        Public Property SelectedRows As List(Of Integer)
            Get
                ' Created on demand so callers never see Nothing. Dispose sets it back to Nothing,
                ' and the next read creates a new empty list.
                If _SelectedRows Is Nothing Then _SelectedRows = New List(Of Integer)
                Return _SelectedRows
            End Get
            Set(value As List(Of Integer))
                ' The assigned list is used as is, so several values can share one selection list.
                _SelectedRows = value
            End Set
        End Property

        ''' <summary>
        ''' Setze Value auf "Kein Wert gesetzt"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Disabled As Boolean
            Get
                Return _ForceNoValue
            End Get
            Set(value As Boolean)
                _ForceNoValue = value
            End Set
        End Property
        Private _ForceNoValue As Boolean

        ''' <summary>
        ''' Setzt den Status der angegebenen Zeile (Option Multi Select)
        ''' </summary>
        ''' <param name="rnum"></param>
        ''' <param name="state"></param>
        ''' <param name="multiSelect"></param>
        ''' <remarks></remarks>
        Public Sub SelectRow(rnum As Integer, state As Boolean, Optional multiSelect As Boolean = False)
            ' Single select clears the list first, so SelectRow(n, False) without multiSelect
            ' leaves nothing selected. Duplicates are never added.
            If Not multiSelect Then SelectedRows.Clear()
            If state Then
                If Not SelectedRows.Contains(rnum) Then SelectedRows.Add(rnum)
            Else
                If SelectedRows.Contains(rnum) Then SelectedRows.Remove(rnum)
            End If
        End Sub

        ''' <summary>
        ''' Returns the Seleted State of the given Row
        ''' </summary>
        ''' <param name="rnum"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsRowSelected(rnum As Integer) As Boolean
            Return SelectedRows.Contains(rnum)
        End Function

        Public Function CurrentSelection() As Integer
            If SelectedRows.Count < 1 Then Return -1
            ' In multiselect the earliest row still in the list counts as current. Returns -1 when
            ' none is selected.
            Return SelectedRows(0)
        End Function

#End Region

#Region "Updates"


        ''' <summary>
        ''' Anzahl an Änderungen
        ''' </summary>
        ''' <remarks></remarks>
        Private _UpdCounter As Integer = 0

        ''' <summary>
        ''' Wird vom referenzierten DBAction aufgerufen, wenn sich der Value ändert
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub OnChange()
            _UpdCounter += 1
        End Sub

        Public Function UpdateCounter() As Integer
            Return _UpdCounter
        End Function
#End Region

        ''' <summary>
        ''' Gibt den Namen des übergebenen Typs zurück
        ''' </summary>
        ''' <param name="tn"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function PrintDBType(tn As DBSrc.EnuDBType) As String
            ' Values from 100 on are treated as composite and are not named individually.
            If CInt(tn) >= 100 Then Return "<Complex>"

            Select Case tn
                Case EnuDBType.tInt, EnuDBType.tAutoInc, EnuDBType.tForeignKey : Return "Int"
                Case EnuDBType.tDouble : Return "Num"
                Case EnuDBType.tBoolean : Return "Bool (Yes/No)"
                Case Else : Return "Text"
            End Select

        End Function

        ''' <summary>
        ''' Find All source Ids wich operate on this DBValue (Target and Constraints)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FindAllSrcIDs() As List(Of String)
            ' Returns Nothing, not an empty list, for a detached value; PrintAllSrcIDs shows this
            ' as "Error".
            If _DynS Is Nothing Then Return Nothing

            'Get Get full ID first (static source not included in SQL)
            Dim ret As New List(Of String)
            Dim fullID As String = GetFullSrcID()
            If S1(fullID) Then ret.Add(fullID)

            For Each daBase As DBActionBase In _DynS.DynActions
                Dim sqlGen = daBase.SQLGen
                If TypeOf sqlGen Is DBSQLBaseRead Then
                    For Each si As DBSQLColumnItem In CType(sqlGen, DBSQLBaseRead).SQLItems
                        If si.TargetValues.Count > 0 Then
                            For Each cVal As DBValue In si.TargetValues
                                ' Each matching column adds an entry, so the same value targeted
                                ' several times appears several times.
                                If Me.Equals(cVal) Then
                                    ret.Add(daBase.Name(True) & "." & si.ToStr(DBSQLColumnItem.EnuToStrType.ttID))
                                End If
                            Next
                        End If
                    Next
                End If
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Print All Source Ids that operate on THIS DB Value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function PrintAllSrcIDs() As String
            Dim ret As String = ""
            Dim ar As List(Of String) = FindAllSrcIDs()
            If ar Is Nothing Then Return "Error"
            For Each id As String In ar
                ret = AddWithSeparator(ret, id, ", ")
            Next
            ' Brackets are added when the joined text contains a comma, that is, when there is
            ' more than one ID.
            If S1(ret) AndAlso ret.Contains(",") Then ret = "[" & ret & "]"
            If S0(ret) Then ret = DBABase.PrintNotSet()

            Return ret
        End Function

        Public Function Print(Optional withActualValue As Boolean = False) As Object
            Dim s As String = ""
            ' An unset value prints the action columns writing into it, e.g. "{Load.Name}".
            If SrcContainer Is Nothing OrElse S0(SrcID) Then
                'Not yet set
                s = "{" & PrintAllSrcIDs() & "}"
                Return s
            End If

            s = GetFullSrcID()

            'Zusatz: Wert @ Standard Zeile vorne anstellen
            If TypeOf SrcContainer Is ConstSrcContainer Then
                ' Constants show their row 0 value in front, e.g. "Hello (Consts.Greeting)". An
                ' empty value leaves just the full ID.
                Dim ret As Object = CType(SrcContainer, ConstSrcContainer).GetValue(SrcID, 0)
                Dim sRet As String = ""
                If TypeOf ret Is LocalizableString Then
                    sRet = CType(ret, LocalizableString).GetValue(Nothing)
                    If sRet Is Nothing Then sRet = ""
                ElseIf TypeOf ret Is WebElement.LinksManager.Link Then
                    sRet = CType(ret, WebElement.LinksManager.Link).GetLink("DEFAULT")
                    If sRet Is Nothing Then sRet = ""
                ElseIf TypeOf ret Is Boolean Then
                    ' Booleans print as [+] and [-] rather than True and False.
                    If CBool(ret) Then sRet = "[+]" Else sRet = "[-]"
                ElseIf ret Is Nothing Then
                    sRet = ""
                Else
                    sRet = ret.ToString
                End If
                If S1(sRet) Then s = String.Format("{0} ({1})", sRet, s)
            End If

            Return s
        End Function


#Region "Serialization"

        ''' <summary>
        ''' If DB not suppressed and serialization necessary, backup all links
        ''' </summary>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        <OnSerializing()>
        Private Sub OnSerializing(context As StreamingContext)
            ' With the switch off, the backup fields keep whatever they held before.
            If DB.DBElem.WEDynamic.DBFunctionalityActivated Then 'GLOBAL SWITCH
                OnDynSerializing(context)
            End If
        End Sub

        <OnDeserialized()>
        Private Sub OnDeserialized(context As StreamingContext)
            'Deserialize Links
            OnDynDeserialized(context)
        End Sub


        ''' <summary>
        ''' Structure and container are object links and are not written. The container is saved by
        ''' name, plus a "DB" marker, and is looked up again in OnDynAllDeserialized.
        ''' </summary>
        <NonSerialized()>
        Private _DynS As PageDynStructure

        <NonSerialized()>
        Private _SrcContainer As DataContainerBase

        Private _Serial_SrcContainerName As String
        Private _Serial_SrcContainerType As String
        Private _SrcID As String
        Private _Type As EnuDBType

        Private Sub OnDynSerializing(context As StreamingContext) Implements Exchange.IDBSerializable.OnDynSerializing
            If DB.DBElem.WEDynamic.DBFunctionalityActivated Then 'GLOBAL SWITCH
                ' A detached value keeps its old backup names.
                If _DynS Is Nothing Then Return
                ' Reading the property makes sure an ID exists before the object is written, so
                ' the stored value carries it.
                Dim puid As String = DSIUniqueID

                'Container
                _Serial_SrcContainerName = Nothing
                _Serial_SrcContainerType = Nothing

                If _SrcContainer IsNot Nothing Then
                    _Serial_SrcContainerName = _SrcContainer.Name
                    If TypeOf _SrcContainer Is DataContainerDB Then
                        ' Only DB containers are marked. IsSrcDB relies on this marker while the
                        ' container is still unresolved.
                        _Serial_SrcContainerType = "DB"
                    End If
                End If

            End If
        End Sub

        Private Sub OnDynDeserialized(context As StreamingContext) Implements Exchange.IDBSerializable.OnDynDeserialized
            DBSerialization.NeedUpdate(Me, False, False)
        End Sub

        Friend Sub SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing) Implements Exchange.IDBSerializableAdv.SetInherited
            'Parent Level must work on copy of dynamic Structure and therefore invalidates backlinks in child objects
            'Update Backlinks SerialNames/Numbers

            _Inherited = parentLevel > 0

            If S1(_Serial_SrcContainerName) Then
                ' Example: parentLevel 2 and "Orders" give "B:B:Orders". The prefix becomes part
                ' of the name that is later looked up in the structure. Level 0 leaves the name
                ' unchanged.
                _Serial_SrcContainerName = StrRepeat("B:", parentLevel) & _Serial_SrcContainerName
            End If
        End Sub


        Friend Sub OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode) Implements Exchange.IDBSerializableAdv.OnDynAllDeserialized
            If ds IsNot Nothing Then


                _DynS = ds

                If mode = DBSerialization.EnuDeserializeMode.dmPaste Or
                    mode = DBSerialization.EnuDeserializeMode.dmUnPack Then
                    ' Pasted or unpacked copies get a fresh unique ID, so they do not match the
                    ' value they were copied from when the duplicate check below runs.
                    _UniqueID = Nothing
                End If

                Dim pUID As String = DSIUniqueID



                If S1(_Serial_SrcContainerName) Then
                    If ds IsNot Nothing Then
                        Dim nc As DataContainerBase = ds.DynGetSrcContainer(_Serial_SrcContainerName)

                        SrcContainer = nc
                        If nc Is Nothing Then
                            nc = nc
                        End If
                    End If
                End If


                'Put Value in Dynamic Structure List, if valid
                If Not ds.DynValues.Contains(Me) Then
                    ' A value whose unique ID is already in the structure, or whose saved
                    ' container name no longer resolves, is not added. Exit Sub also skips the
                    ' clearing below, so its backup names stay set.
                    If ds.FindDBValueByUniqueID(pUID) IsNot Nothing OrElse
                        (S0(_Serial_SrcContainerName) = False AndAlso SrcContainer Is Nothing) Then
                        Exit Sub
                    End If

                    'Dyn Value works in Both cases
                    'Adding is correct for Page tables since there is only one AND for temp tables because those were copied earlier
                    'and now are pulled into the dynamic structure with this statement

                    ds.DynValues.Add(Me)
                End If
            End If

            'Delete SerialN and SerialNName
            _Serial_SrcContainerName = Nothing
            ' Both backup fields are meaningful only between deserialization and this call. Once
            ' cleared, a later call cannot resolve the container again.
            _Serial_SrcContainerType = Nothing
        End Sub


#End Region


#Region "DynStructItem"


        ''' <summary>
        ''' Return All source fields referenced by this item
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String) Implements Packs.IDynStructItem.DSIAllUsedSources
            Dim ret As String = GetFullSrcID()
            ' Unset values return accList unchanged, which may be Nothing.
            If S0(ret) Then Return accList
            If accList Is Nothing Then accList = New List(Of String)

            ' Duplicates are skipped, so the accumulated list holds each ID once.
            If Not accList.Contains(ret) Then accList.Add(ret)
            Return accList
        End Function

        ''' <summary>
        ''' All other Usag Items of this
        ''' </summary>
        ''' <param name="accList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DSIAllUsedItems(Optional accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem) Implements Packs.IDynStructItem.DSIAllUsedItems
            If Not Empty() Then
                Dim nVal As Packs.IDynStructItem = Nothing
                ' A formatted item takes precedence over the container's parent action.
                If TypeOf SrcContainer Is FormattedItemContainer Then
                    'Formatted Items
                    nVal = GetReferencedFormattedItem()
                ElseIf Not SrcContainer.ParentAction Is Nothing Then
                    'Special Connection to Constant Container
                    Dim daB As DBActionBase = SrcContainer.ParentAction
                    If Not daB Is Nothing Then nVal = daB
                End If
                If Not nVal Is Nothing Then
                    If accList Is Nothing Then accList = New List(Of Packs.IDynStructItem)
                    If Not accList.Contains(nVal) Then accList.Add(nVal)
                End If
            End If

            Return accList
        End Function

        ''' <summary>
        ''' Print the Caption of the Item
        ''' </summary>
        ''' <param name="infoType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DSIPrintCaption(Optional infoType As Integer = 0) As String Implements Packs.IDynStructItem.DSIPrintCaption
            Return ""
        End Function

        ''' <summary>
        ''' Is the DB Value from a Pack?
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DSIIsFromPack(packPref As String, Optional packElIDs As List(Of String) = Nothing,
                                      Optional pageElements As List(Of ElementBase) = Nothing) As Boolean Implements Packs.IDynStructItem.DSIIsFromPack
            ' Inherited values never count as pack members. Otherwise the answer comes from the
            ' item that uses this value.
            If S0(packPref) OrElse Inherited Then Return False

            If _DynS IsNot Nothing Then
                Dim pVal As Packs.IDynStructItem = _DynS.DynFindDBValueUser(Me, Nothing)
                If Not pVal Is Nothing Then Return pVal.DSIIsFromPack(packPref, packElIDs, pageElements)
            End If

            Return False
        End Function

        ''' <summary>
        ''' Handle processes after unpacking the item
        ''' </summary>
        ''' <param name="packPref"></param>
        ''' <param name="allItems"></param>
        ''' <param name="targetDS"></param>
        ''' <remarks></remarks>
        Public Sub DSIOnUnpack(packPref As String, Optional allItems As List(Of IDynStructItem) = Nothing, Optional targetDS As PageDynStructure = Nothing) Implements Packs.IDynStructItem.DSIOnUnpack
            'Map Pack Source Container
            If S0(packPref) OrElse _Serial_SrcContainerName Is Nothing OrElse S1(_SrcID) = False Then Return

            ' Works on the saved container name, so it has effect only while that backup name is
            ' still set.
            Dim fullSrcID As String = _Serial_SrcContainerName & "." & _SrcID

            'Map Sources
            fullSrcID = DBPackManager.ModifySrcIDOnUnpack(fullSrcID, packPref)
            'Resplit
            If String.IsNullOrEmpty(fullSrcID) = False Then
                ' Splits at the first dot so that IDs containing dots stay whole:
                ' "X.Customers.Name" gives container "X" and ID "Customers.Name". A result without
                ' a dot leaves both fields unchanged.
                Dim ind As Integer = fullSrcID.IndexOf(".")
                If ind >= 0 Then
                    _Serial_SrcContainerName = fullSrcID.Substring(0, ind)
                    _SrcID = fullSrcID.Substring(ind + 1)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Clear any references in this item
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DSIDispose() Implements Packs.IDynStructItem.DSIDispose
            Me.Dispose()
        End Sub

#End Region

#Region "Rename in the Background when Table/Column is renamed"

        Private Function IsSrcDB() As Boolean
            If S0(_SrcID) Then Return False

            ' While the container is not yet resolved, the "DB" marker saved during serialization
            ' decides.
            If _SrcContainer Is Nothing Then
                'If directly after Serialization (XML attribute may not be saved)
                Return (S1(_Serial_SrcContainerType) AndAlso _Serial_SrcContainerType = "DB")
            End If

            Return TypeOf _SrcContainer Is DataContainerDB
        End Function

        Public Sub OnTableNameChange(oldName As String, newName As String)
            ' Empty or unchanged names are ignored.
            If S0(oldName) OrElse S0(newName) OrElse oldName = newName Then Return
            If IsSrcDB() = False Then Return

            ' The SrcID of a DB value starts with the table name. Renaming Customers to Clients
            ' turns "Customers.Name" into "Clients.Name". The dot in the prefix test keeps
            ' "Customers2.Name" untouched.
            If S1(_SrcID) AndAlso _SrcID.IndexOf(oldName & ".") = 0 Then
                _SrcID = newName & "." & AllExceptFirstInSplit(_SrcID, ".")
            End If
        End Sub

        Public Sub OnColumnNameChange(tabName As String, oldName As String, newName As String)
            If S0(oldName) OrElse S0(newName) OrElse oldName = newName Then Return
            If IsSrcDB() = False Then Return

            If S1(_SrcID) AndAlso _SrcID.IndexOf(tabName & ".") = 0 Then
                ' Only the part after the first dot is compared. Renaming Name in table Customers
                ' turns "Customers.Name" into "Customers.FullName".
                If AllExceptFirstInSplit(_SrcID, ".") = oldName Then
                    _SrcID = tabName & "." & newName
                End If
            End If
        End Sub

#End Region

    End Class
End Namespace
