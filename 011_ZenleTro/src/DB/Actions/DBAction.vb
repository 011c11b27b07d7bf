' Defines the abstract action hierarchy of a page's dynamic structure and the packs that group
' actions. DBActionBase holds a lazily built SQL generator, an optional condition with a NOT flag,
' an alternative result action and a name-keyed parameter store, and feeds all of these into JSON
' output, printing and the DSI collections of used sources and items. DBActionWithOutput uses its
' own result container and prefixes its output sources with that container's name.
' DBActionDataBase adds the request pack and custom primary keys to JSON and forwards table or
' column renames to its column items. DBActionPack stores its non-serialized action list as names
' before serialization, lets inheritance and unpacking rewrite those names, and resolves them back
' against the structure's actions after everything is deserialized.
Option Strict On
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.Serialization
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.Packs
Imports zenleTro.DB.SO
Imports zenleTro.WebElement
Imports zenleTro.DB.DBSrc

Namespace DB.Actions

    ''' <summary>
    ''' Base for every action. It owns the parameter store and the lazily built SQL generator, links
    ''' to a condition and an alternative result action, and on Dispose removes itself from packs
    ''' and from other actions that point to it.
    ''' </summary>
    <Serializable> Public MustInherit Class DBActionBase
        Inherits DBABase

        ''' <summary>
        ''' Backing field for SQLGen. It stays Nothing until InitSQLGen assigns it, so code that
        ''' reads the field instead of the property must handle Nothing; pClone and DBActionDataBase
        ''' read the field on purpose.
        ''' </summary>
        Protected pSQLGen As DBSQLBase
        Private _Condition As DBCondition
        Private _ConditionNOT As Boolean
        ''' <summary>
        ''' Parameter values keyed by name. Depending on which Insure method or SetParam call
        ''' created an entry, it is a DBValue, a Boolean or a String. VerifyParams creates the
        ''' dictionary on demand, and the Insure methods index it directly.
        ''' </summary>
        Protected pParams2 As Dictionary(Of String, Object)
        ''' <summary>
        ''' Display names per parameter. This field is NonSerialized, so it is Nothing after
        ''' deserialization until VerifyParamUINames creates a new, empty dictionary.
        ''' </summary>
        <NonSerialized> Protected pParamUINames As Dictionary(Of String, String)

        ''' <summary>
        ''' While this is set, GetAllSrcIDs returns Nothing, so the action offers no source IDs of
        ''' its own. When another action is disposed and this field points to it, the link is set
        ''' back to Nothing.
        ''' </summary>
        Private _AltResultAction As DBActionBase

        ''' <summary>
        ''' The subclass creates the new instance. pClone then copies the state kept in this class
        ''' into it, and cloneParams decides whether parameters are copied too.
        ''' </summary>
        Public MustOverride Function Clone(Optional ByVal cloneParams As Boolean = True) As DBActionBase

        ''' <summary>
        ''' Returns Action from ds.DynActions
        ''' </summary>
        Public Shared Function GetActionByName(ds As PageDynStructure, actionID As String) As DBActionBase
            ' Returns Nothing when there is no structure or when S0 holds for actionID. Otherwise
            ' the lookup is by name in ds.DynActions, and the result is cast to an action.
            If ds Is Nothing OrElse S0(actionID) Then Return Nothing
            Return CType(PageDynStructure.DynFindByName(actionID, ds.DynActions), DBActionBase)
        End Function

        Public Property SQLGen() As DBSQLBase
            Get
                ' On the first read, InitSQLGen runs. If a subclass leaves pSQLGen unset, every
                ' later read calls InitSQLGen again and still gets Nothing.
                If pSQLGen Is Nothing Then
                    InitSQLGen()
                End If
                Return pSQLGen
            End Get
            Set(ByVal value As DBSQLBase)
                pSQLGen = value
            End Set
        End Property

        Public Property Filter() As DBFilter
            Get
                ' The filter is stored in the SQL generator, not in the action. Reading it may run
                ' InitSQLGen, and setting it does nothing when no generator exists.
                If SQLGen Is Nothing Then Return Nothing
                Return SQLGen.Filter
            End Get
            Set(ByVal value As DBFilter)
                If SQLGen IsNot Nothing Then
                    SQLGen.SetFilter(value)
                End If
            End Set
        End Property
        Public Property Condition() As DBCondition
            Get
                Return _Condition
            End Get
            Set(ByVal value As DBCondition)
                _Condition = value
            End Set
        End Property
        ''' <summary>
        ''' Only the condition's printout and its JSON entry use this flag. It is stored next to
        ''' Condition, and pClone copies it.
        ''' </summary>
        Public Property ConditionNOT() As Boolean
            Get
                Return _ConditionNOT
            End Get
            Set(ByVal value As Boolean)
                _ConditionNOT = value
            End Set
        End Property

        Public Property AltResultAction() As DBActionBase
            Get
                Return _AltResultAction
            End Get
            Set(ByVal value As DBActionBase)
                _AltResultAction = value
            End Set
        End Property

#Region "Params"
        ''' <summary>
        ''' Creates the parameter dictionary on first use. Subclasses may override this method, and
        ''' the Insure methods below need it to have run first because they index pParams2 without a
        ''' check.
        ''' </summary>
        Protected Overridable Sub VerifyParams()
            If (pParams2 Is Nothing) Then
                pParams2 = New Dictionary(Of String, Object)
            End If
        End Sub
        Protected Sub InsureParamPresence(pName As String, Optional type As EnuDBType = EnuDBType.tText, Optional defaultComment As String = Nothing)
            ' Makes sure a DBValue exists under pName. A missing or Nothing entry becomes a new
            ' DBValue, with tUndefined falling back to tText. An existing value is kept, but its
            ' type is changed to the requested one unless tUndefined was passed. Example: an
            ' existing tText value requested with another type is retyped in place, not replaced.
            If Not pParams2.ContainsKey(pName) OrElse pParams2(pName) Is Nothing Then
                If type = EnuDBType.tUndefined Then type = EnuDBType.tText
                pParams2(pName) = New DBValue(DynS, type)
            Else
                If type <> EnuDBType.tUndefined Then
                    Dim aValue = CType(pParams2(pName), DBValue)
                    If aValue.Type <> type Then aValue.Type = type
                End If
            End If
            ' The default description is written only if the value has none yet, so repeated calls
            ' do not overwrite a description that is already there.
            If S1(defaultComment) Then
                Dim aValue2 = CType(pParams2(pName), DBValue)
                If aValue2.OEDescription.IsEmpty Then aValue2.OEDescription.SetValue(defaultComment, "DEFAULT")
            End If
        End Sub
        Protected Sub InsureParamBoolPresence(pName As String, defaultVal As Boolean, Optional defaultComment As String = Nothing)
            ' The Boolean default is added only when the key is absent. An existing entry, even
            ' Nothing or one of another type, is left as it is.
            If Not pParams2.ContainsKey(pName) Then
                pParams2(pName) = defaultVal
            End If
        End Sub
        Protected Sub InsureParamStringPresence(pName As String, defaultVal As String, Optional defaultComment As String = Nothing)
            ' Uses the same add-if-absent rule, here for a String default.
            If Not pParams2.ContainsKey(pName) Then
                pParams2(pName) = defaultVal
            End If
        End Sub

        Protected Overridable Sub VerifyParamUINames()
            ' Creates the display-name dictionary when it is missing, which is always the case
            ' right after deserialization because the field is NonSerialized.
            If (pParamUINames Is Nothing) Then
                pParamUINames = New Dictionary(Of String, String)
            End If
        End Sub
        Protected Sub InsureParamUIName(pName As String, pUIName As String)
            ' The first registration wins: a later call for the same key with a different UI name
            ' does not change the stored one.
            If Not pParamUINames.ContainsKey(pName) Then
                pParamUINames(pName) = pUIName
            End If
        End Sub

        ''' <summary>
        ''' Should reset parameter to initial value - to be able to reuse action in another context.
        ''' </summary>
        Public Overridable Sub ResetParam(pName As String)
            ' Removes both the value and the UI name, then recreates the dictionaries if needed.
            ' If a subclass's VerifyParams adds defaults, this call puts the initial value back.
            If S0(pName) Then Return
            pParams2.Remove(pName)
            pParamUINames.Remove(pName)
            VerifyParams()
            VerifyParamUINames()
        End Sub

        Public ReadOnly Property GetParams() As Dictionary(Of String, Object)
            Get
                ' Never returns Nothing, because VerifyParams runs first. It returns the live
                ' dictionary itself, so changes made through it do not trigger OnParamUpdated.
                VerifyParams()
                Return pParams2
            End Get
        End Property
        Public Sub SetParam(pName As String, pValue As Object)
            ' Stores any object under the name, replacing an existing entry, and then informs
            ' subclasses through the OnParamUpdated hook.
            VerifyParams()
            pParams2(pName) = pValue
            OnParamUpdated(pName)
        End Sub

        Default Public ReadOnly Property ParamUIName(pName As String) As Object
            Get
                ' The default indexer returns the UI name. It returns an empty string when S0
                ' holds for pName or the name is not registered, so an unknown key never throws.
                VerifyParamUINames()
                Return If(S0(pName) OrElse pParamUINames Is Nothing OrElse Not pParamUINames.ContainsKey(pName), _
               "", pParamUINames.Item(pName))
            End Get
        End Property

        ''' <summary>
        ''' HOOK
        ''' </summary>
        ''' <param name="pName"></param>
        Protected Overridable Sub OnParamUpdated(pName As String)
        End Sub

#End Region

#Region "Standard"

        Protected Overrides Function ParentList() As List(Of IDAUnit)
            ' Actions belong to their structure's DynActions list. Nothing is returned when no
            ' structure is attached.
            If DynS Is Nothing Then Return Nothing
            Return DynS.DynActions
        End Function
        Protected Overrides Function DefaultNamePrefix() As String
            Return "Action"
        End Function
        Public Sub New(ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
        End Sub

#End Region

        ''' <summary>
        ''' a IS NOT EMPTY
        ''' </summary>
        ''' <param name="a"></param>
        Protected Overridable Sub pClone(a As DBActionBase, cloneParams As Boolean)
            If a Is Nothing Then Return
            ' The condition and the alternative action are shared by reference with the copy a,
            ' not copied.
            a._Condition = _Condition
            a.ConditionNOT = ConditionNOT
            a._AltResultAction = _AltResultAction

            ' Without cloneParams, or when this action has no parameter dictionary, a keeps its
            ' own parameters unchanged.
            If cloneParams AndAlso pParams2 IsNot Nothing Then
                a.VerifyParams()
                For Each pRec In pParams2
                    ' Each DBValue is replaced in a by its Clone(), so the two actions do not
                    ' share parameter values. Booleans and Strings are copied as they are.
                    If TypeOf pRec.Value Is DBValue Then
                        If a.pParams2.ContainsKey(pRec.Key) Then
                            ' Any DBValue already stored in a under the same key is disposed
                            ' before the clone overwrites it.
                            CType(a.pParams2.Item(pRec.Key), DBValue).Dispose()
                        End If
                        a.pParams2(pRec.Key) = CType(pRec.Value, DBValue).Clone()
                    Else
                        a.pParams2(pRec.Key) = pRec.Value
                    End If
                Next
                a.VerifyParamUINames()
            End If
            ' The generator is copied into a's own generator through CopyFrom. Reading a.SQLGen
            ' runs a's InitSQLGen if a has no generator yet.
            If pSQLGen IsNot Nothing Then
                a.SQLGen.CopyFrom(SQLGen)
            End If
        End Sub

        Public Overrides Sub Dispose()

            ' Before the base disposal, every back-reference to this action is removed: its entry
            ' in each action pack and the AltResultAction link of any other action in the
            ' structure.
            If DynS IsNot Nothing Then
                Dim dpList = DynS.DynActionPacks
                For Each pActionPack As DBActionPack In dpList
                    If pActionPack.Actions.Contains(Me) Then
                        pActionPack.Actions.Remove(Me)
                    End If
                Next

                Dim aList = DynS.DynActions
                For Each action2 As DBActionBase In aList
                    ' Equals is called on Me, so an action whose AltResultAction is Nothing simply
                    ' compares as not equal.
                    If Me.Equals(action2.AltResultAction) Then action2.AltResultAction = Nothing
                Next
            End If
            ' Alle benutzten Elemente der Struktur freigeben:
            Dim deleteList = DSIAllUsedItems()
            ' DSIAllUsedItems collects the filter, condition, parameters and alternative action,
            ' but only the DBValues among them are disposed here. Filters, conditions and other
            ' actions stay alive.
            If deleteList IsNot Nothing Then
                For Each item In deleteList
                    If TypeOf item Is DBValue Then
                        CType(item, DBValue).Dispose()
                    End If
                Next
            End If


            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' !!! WICHTIGER AUSLÖSER, um die Query-Erzeugung zu starten!
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub InitSQLGen()

        End Sub

        ''' <summary>
        ''' Erzeugt für Action spezifisches Script 
        ''' -> Anpassung Helper.js
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Run()

        End Sub

        ''' <summary>
        ''' The base version offers no source IDs. It returns Nothing when an alternative result
        ''' action is set, when there is no generator, or when S0 holds for the container name;
        ''' otherwise it returns an empty list. Reading SQLGen here may run InitSQLGen.
        ''' </summary>
        Public Overridable Function GetAllSrcIDs(Optional ByVal onlyReuseable As Boolean = True) As List(Of String)
            Dim dpListe As List(Of String) = Nothing
            If AltResultAction IsNot Nothing Then Return Nothing
            If SQLGen Is Nothing OrElse S0(GetContainerName) Then Return Nothing
            If dpListe Is Nothing Then dpListe = New List(Of String)
            Return dpListe
        End Function

        Public Overrides Function Print() As String
            ' Builds the text shown to the user: the base text, the action type, the generator's
            ' own Print, and, if present, the condition. The condition gets a "NOT " prefix when
            ' ConditionNOT is set and is followed by a separator line.
            Dim s = MyBase.Print() & Environment.NewLine

            s &= My.Resources.Text.Other._0106 & ": " & Type & Environment.NewLine
            If SQLGen IsNot Nothing Then
                Dim aSQLgen = SQLGen
                s &= "SQL Generator:" & Environment.NewLine & aSQLgen.Print() & Environment.NewLine

            End If
            If _Condition IsNot Nothing Then
                ' NOT behandeln!:
                Dim sNot = ""
                If ConditionNOT Then sNot = "NOT "
                s &= My.Resources.Text.Other._0110 & ": " & Environment.NewLine & sNot & _Condition.Print() & Environment.NewLine & " _______" & Environment.NewLine
            End If

            Return s
        End Function

        ''' <summary>
        ''' !!!! MUSS im Abkömmling implementiert werden
        ''' </summary>
        ''' <returns></returns>
        Public Overridable Function GenericShared() As Object
            ' The base returns Boolean False rather than Nothing. The meaning of the returned
            ' Object is left to subclasses.
            Return False
        End Function

#Region "JSON"

        ''' <summary>
        ''' Param wird aus der Liste der Params genommen und der JSON-Klasse hinzugefügt.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub JSONAddAllParams()
            ' Writes each parameter to JSON according to its type: DBValues through
            ' JSONAddParamDBValueInd, Booleans and Strings through JSONAddParam. Any other value,
            ' including Nothing, is skipped.
            If GetParams IsNot Nothing Then
                For Each pValue In GetParams
                    Dim pName = pValue.Key
                    If TypeOf pValue.Value Is DBValue Then
                        JSONAddParamDBValueInd(pName, CType(pValue.Value, DBValue))

                    ElseIf TypeOf pValue.Value Is Boolean OrElse TypeOf pValue.Value Is String Then
                        ' Strings und Boolean-Werte:
                        JSONAddParam(pName, pValue.Value)
                    End If
                Next
            End If
        End Sub
        Protected Overrides Function JSONUpdatedParams() As Object

            ' FILTER
            If Filter IsNot Nothing Then
                ' Each linked object is written by its Name(True). The key is removed when the
                ' link is gone, so a name from an earlier call does not stay in JSONParams.
                JSONParams("Filter") = Filter.Name(True)
            Else
                JSONParams.Remove("Filter")
            End If

            ' CONDITION
            If Condition IsNot Nothing Then
                JSONParams("Condition") = Condition.Name(True)
                ' ConditionNOT is written only together with a condition. Without a condition,
                ' both keys are removed.
                JSONParams("ConditionNOT") = ConditionNOT
            Else
                JSONParams.Remove("Condition")
                JSONParams.Remove("ConditionNOT")
            End If

            ' ALTRESULTACTION
            If AltResultAction IsNot Nothing Then
                JSONParams("AltResultAction") = AltResultAction.Name(True)
            Else
                JSONParams.Remove("AltResultAction")
            End If

            ' The base JSONUpdatedParams runs last, after these keys have been updated.
            Return MyBase.JSONUpdatedParams()
        End Function

#End Region


#Region "Container"

        Public Overridable Function GetContainer() As DataContainerBase
            ' The base action reports the generator's result container. Reading SQLGen may run
            ' InitSQLGen.
            If SQLGen Is Nothing Then Return Nothing
            Return SQLGen.ResultContainer
        End Function
        Protected Function GetContainerName() As String
            ' Returns an empty string when there is no container, so callers can check the name
            ' alone.
            Dim rCont = GetContainer()
            Return If(rCont Is Nothing, "", rCont.Name)
        End Function

#End Region


#Region "Used DBColumns and Tables"

        ''' <summary>
        ''' Tabellen, die in diesem Datensatz benutzt werden
        ''' </summary>
        Public Overridable Function GetUsedDBColumnItems() As List(Of DBSQLColumnItem)
            ' The base has no column items. GetUsedDBTables, TestMissingColumns and the rename
            ' handlers treat Nothing as "no items".
            Return Nothing
        End Function

        ''' <summary>
        ''' Tabellen, die in diesem Datensatz benutzt werden
        ''' </summary>
        Public Overridable Function GetUsedDBTables(Optional accList As List(Of DBTable) = Nothing) As List(Of DBTable)

            Dim items = GetUsedDBColumnItems()
            ' With no items, the accumulator is returned unchanged, and it may still be Nothing.
            ' Otherwise it is created if needed, and each item adds its tables to it.
            If items Is Nothing OrElse items.Count < 1 Then Return accList
            If accList Is Nothing Then accList = New List(Of DBTable)

            For Each item In items
                item.GetParticipatingTables(accList)
            Next

            Return accList
        End Function

        ''' <returns>allTables, allRelations modified</returns>
        Public Overridable Function GetAllParticipatingTablesAndRelations(ByRef allTables As List(Of DBTable), ByRef allRelations As List(Of DBTableRelation)) As Boolean
            ' Both lists are created if needed and passed ByRef, so the caller receives them. Only
            ' tables are gathered here; relations stay as they were passed in. Example: one table
            ' plus an empty relations list returns True.
            If allTables Is Nothing Then allTables = New List(Of DBTable)
            If allRelations Is Nothing Then allRelations = New List(Of DBTableRelation)
            GetUsedDBTables(allTables)
            Return allTables.Count > 0 OrElse allRelations.Count > 0
        End Function

        ''' <summary>
        ''' Dispose von .. selbst implementieren!
        ''' </summary>
        ''' <param name="item"></param>
        Public Overridable Sub DisposeDBColumnItem(item As DBSQLColumnItem)
            ' A Nothing item is ignored. Overridable so a subclass can change how an item is
            ' released; the base only disposes it.
            If item Is Nothing Then Return
            item.Dispose()
        End Sub

        ''' <summary>
        ''' Tabellen/Columns, die in dieser Aktion benutzt werden, aber fehlen
        ''' </summary>
        ''' <paramref name="clearMissing">True wenn das Modell entschlackt wird - Item wird dispose() aus dem Model.DBTables entfernt.</paramref>
        ''' <returns>True, if missing columns present</returns>
        Public Function TestMissingColumns(Optional clearMissing As Boolean = False) As Boolean

            Dim items = GetUsedDBColumnItems()
            ' An item counts as missing when IsSimple is true and its Column is Nothing. Without
            ' clearMissing, the first missing item returns True at once. With clearMissing, every
            ' missing item is passed to DisposeDBColumnItem, and the result is True if at least
            ' one was found.
            If items Is Nothing OrElse items.Count < 1 Then Return False

            Dim accList As List(Of DBSQLColumnItem) = Nothing

            For Each item In items
                ' Nur einfache DBItems testen:
                If item.IsSimple AndAlso item.Column Is Nothing Then
                    If Not clearMissing Then Return True
                    DisposeDBColumnItem(item)
                    If accList Is Nothing Then accList = New List(Of DBSQLColumnItem)
                    accList.Add(item)
                End If
            Next
            Return accList IsNot Nothing
        End Function

#End Region


#Region "DSI implementation"

        Public Overrides Function DSIAllUsedSources(Optional ByVal accList As List(Of String) = Nothing) As List(Of String)
            ' The list is returned unchanged when there is no generator. Otherwise the base
            ' sources are added first, then the full source ID of each non-empty DBValue
            ' parameter, and IDs already in the list are not added again.
            If SQLGen Is Nothing Then Return accList
            If accList Is Nothing Then accList = New List(Of String)
            MyBase.DSIAllUsedSources(accList)

            ' Parameters:
            If GetParams IsNot Nothing AndAlso GetParams.Count > 0 Then
                For Each pParam As KeyValuePair(Of String, Object) In GetParams
                    Dim pItem = pParam.Value
                    If pItem IsNot Nothing AndAlso TypeOf pItem Is DBValue Then
                        Dim dbV = CType(pItem, DBValue)
                        If (Not dbV.Empty() AndAlso Not accList.Contains(dbV.GetFullSrcID)) Then
                            accList.Add(dbV.GetFullSrcID)
                        End If
                    End If
                Next
            End If

            Return accList
        End Function

#End Region

#Region "Own DSI implementation"

        ''' <summary>
        ''' Sammelt alle Objekte aus dem lokalen Kontext ein.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function DSIAllUsedItems(Optional ByVal accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem)
            ' Collects everything this action refers to, each added once: base items, the filter,
            ' the condition, every parameter that is an IDynStructItem, and the alternative
            ' action. Reading Filter may run InitSQLGen. Dispose uses this list to find the
            ' DBValues it disposes.
            If accList Is Nothing Then accList = New List(Of IDynStructItem)
            MyBase.DSIAllUsedItems(accList)

            ' Filter:
            If Filter IsNot Nothing AndAlso Not accList.Contains(Filter) Then accList.Add(Filter)
            ' Condition:
            If Condition IsNot Nothing AndAlso Not accList.Contains(Condition) Then accList.Add(Condition)

            ' Parameters:
            If GetParams IsNot Nothing AndAlso GetParams.Count > 0 Then
                For Each pParam As KeyValuePair(Of String, Object) In GetParams
                    Dim pItem = pParam.Value
                    If pItem IsNot Nothing AndAlso TypeOf pItem Is IDynStructItem AndAlso Not accList.Contains(CType(pItem, IDynStructItem)) Then
                        accList.Add(CType(pItem, IDynStructItem))
                    End If
                Next
            End If
            ' ALT ACTION
            If _AltResultAction IsNot Nothing AndAlso Not accList.Contains(_AltResultAction) Then
                accList.Add(_AltResultAction)
            End If

            Return accList
        End Function


        Public Overrides Function DSIPrintCaption(Optional ByVal infoType As Integer = 0) As String
            Return MyBase.DSIPrintCaption(infoType)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Die abgeleiteten Objekte hätten ein Ausgabeobjekt (Result)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable> Public MustInherit Class DBActionWithOutput
        Inherits DBActionBase

        ''' <summary>
        ''' The output action's own result container. It is created on the first GetContainer call
        ''' and is not taken from the SQL generator.
        ''' </summary>
        Private _ResultContainer As NamedDataContainer

        ''' <summary>
        ''' Fortsetzung der EXCHANGE-Liste: ALIAS benutzen!
        ''' </summary>
        ''' <returns></returns>
        Protected MustOverride Function GetOutputSrc() As List(Of String)

        ''' <summary>
        ''' Eigene Result-Behälter! Kein Source-Behälter.
        ''' </summary>
        Public Overrides Function GetContainer() As DataContainerBase
            ' The container is created lazily. ParentAction is set to this action on every call,
            ' so the container points back here even if it was assigned before.
            If _ResultContainer Is Nothing Then _ResultContainer = New NamedDataContainer(DynS)
            _ResultContainer.ParentAction = Me
            Return _ResultContainer
        End Function


        ''' <summary>
        ''' Each ID is the container name, a dot, and an output source. Insert(0) reverses the
        ''' order: outputs A and B under container R give R.B, R.A. When an alternative result
        ''' action is set, the method returns Nothing.
        ''' </summary>
        Public Overrides Function GetAllSrcIDs(Optional ByVal onlyReuseable As Boolean = True) As List(Of String)
            If AltResultAction IsNot Nothing Then Return Nothing
            Dim dpListe = New List(Of String)
            Dim cName = GetContainerName() & "."

            Dim oListe = GetOutputSrc()
            If oListe IsNot Nothing Then
                For Each s In oListe
                    dpListe.Insert(0, cName & s)
                Next
            End If

            Return dpListe
        End Function

        Public Sub New(ds As PageDynStructure, Optional ByVal actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub


    End Class

    ''' <summary>
    ''' Abstraktion für alle Action-Objekte, die direkt mit DB-Daten arbeiten.
    ''' Die abgeleiteten Objekte hätten ein Ausgabeobjekt (Result)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable> Public MustInherit Class DBActionDataBase
        Inherits DBActionBase

        Public Sub New(ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
        End Sub

#Region "JSON"

        ''' <summary>
        ''' Adds the request pack as Src and the custom primary keys as PKeys, and then the base
        ''' writes Filter, Condition and AltResultAction. Because it reads the field pSQLGen, this
        ''' part runs only when a generator already exists.
        ''' </summary>
        Protected Overrides Function JSONUpdatedParams() As Object
            ' Anpassungen:
            If pSQLGen IsNot Nothing Then
                ' => SRC
                Dim pack = CType(pSQLGen.GetRPackForJSONSerialisation(), DBRequestPack)
                If pack IsNot Nothing Then
                    JSONParams("Src") = pack.JSONSerialise()
                Else
                    JSONParams("Src") = Nothing

                End If

                ' => PrimaryKeys
                Dim pkeys = pSQLGen.GetCustomPrimaryKeys()
                ' A Nothing or empty key list removes PKeys, so no empty list is written.
                If pkeys IsNot Nothing AndAlso pkeys.Count > 0 Then
                    JSONParams("PKeys") = pkeys
                Else
                    JSONParams.Remove("PKeys")
                End If

            Else
                JSONParams.Remove("Src")
            End If

            Return MyBase.JSONUpdatedParams()
        End Function
#End Region

#Region "Deserialization - Operation with Serialized attributes"
        ''' <summary>
        ''' Weitere abgleiten, die mit Tabellen /Columns etc. arbeiten
        ''' </summary>
        ''' <param name="oldName"></param>
        ''' <param name="newName"></param>
        Public Sub OnTableNameChangeDuringDeserialization(ByVal oldName As String, ByVal newName As String)
            ' Passes a table rename to every column item, with Nothing as the table name. The
            ' items decide what to rename.
            Dim items = GetUsedDBColumnItems()
            If items IsNot Nothing Then
                For Each item In items
                    item.OnTableOrColumnNameChangeDuringDeserialization(oldName, newName, Nothing)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Weitere abgleiten, die mit Tabellen /Columns etc. arbeiten
        ''' </summary>
        ''' <param name="tabName"></param>
        ''' <param name="oldName"></param>
        ''' <param name="newName"></param>
        Public Sub OnColumnNameChangeDuringDeserialization(tabName As String, ByVal oldName As String, ByVal newName As String)
            ' The column variant passes the table name as well, so items can limit the rename to
            ' columns of that table.
            Dim items = GetUsedDBColumnItems()
            If items IsNot Nothing Then
                For Each item In items
                    item.OnTableOrColumnNameChangeDuringDeserialization(oldName, newName, tabName)
                Next
            End If
        End Sub

#End Region


    End Class

    ''' <summary>
    ''' !!! View Only
    ''' </summary>
    <Serializable> Public Class DBActionPack

        Inherits DBABase

        ''' <summary>
        ''' The numeric values matter: Type treats any value below JS (100) as PHP.
        ''' </summary>
        Public Enum EnuPackType
            PHP = 0
            JS = 100
        End Enum

        ''' <summary>
        ''' Backing field for Mode; the Type string is derived from it.
        ''' </summary>
        Private _Type As EnuPackType

        ''' <summary>
        ''' Live action references. They are NonSerialized, so after deserialization they are
        ''' rebuilt from _Serial_ActionNames in OnDynAllDeserialized.
        ''' </summary>
        <NonSerialized> Private _Actions As List(Of DBActionBase)
        ''' <summary>
        ''' Action names for serialization. OnDynSerializing fills this list, SetInherited and
        ''' DSIOnUnpack rewrite the names, and OnDynAllDeserialized resolves and then clears them.
        ''' </summary>
        Private _Serial_ActionNames As List(Of String)

        Protected Overrides Function ParentList() As List(Of IDAUnit)
            If DynS Is Nothing Then Return Nothing
            Return DynS.DynActionPacks
        End Function

        Protected Overrides Function DefaultNamePrefix() As String
            Return "APack"
        End Function

        Public Overrides ReadOnly Property Type() As String
            Get
                ' Example: Mode 0 gives "ActionPack.PHP" and 100 gives "ActionPack.JS"; any other
                ' value below 100 counts as PHP, and any value above counts as JS.
                If _Type < EnuPackType.JS Then Return "ActionPack.PHP"
                Return "ActionPack.JS"
            End Get
        End Property
        Public Property Mode() As EnuPackType
            Get
                Return _Type
            End Get
            Set(ByVal value As EnuPackType)
                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Actions
        ''' </summary>
        Public Property Actions() As List(Of DBActionBase)
            Get
                ' The getter never returns Nothing: even after Nothing has been assigned, the next
                ' read creates an empty list.
                If _Actions Is Nothing Then _Actions = New List(Of DBActionBase)
                Return _Actions
            End Get
            Set(ByVal value As List(Of DBActionBase))
                _Actions = value
            End Set
        End Property

        Public Sub AddAction(ByVal action As DBActionBase)
            Me.Actions.Add(action)
        End Sub

        Public Sub New(ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)

        End Sub

        Public Overrides Sub Dispose()
            ' Removes this pack from every event's ActionPacks before the base disposal. The
            ' actions in the pack are not disposed.
            If DynS IsNot Nothing Then
                Dim eList = DynS.DynEvents
                For Each pEvent As DBEvent In eList
                    If pEvent.ActionPacks.Contains(Me) Then pEvent.ActionPacks.Remove(Me)
                Next

            End If
            MyBase.Dispose()
        End Sub

        Public Function Clone() As DBActionPack
            ' The new pack uses the same structure and the same mode, and it shares the action
            ' objects; only the list itself is new.
            Dim aPack As New DBActionPack(DynS)
            aPack._Type = _Type
            aPack.Actions.AddRange(Actions)
            Return aPack
        End Function

#Region "JSON"

        Private Function _JSONActions() As Object
            ' Returns Nothing for an empty pack; otherwise it returns the names from Name(True),
            ' in list order.
            If Actions.Count < 1 Then Return Nothing
            Dim accList = New List(Of String)
            For Each item In Actions
                accList.Add(item.Name(True))
            Next
            Return accList
        End Function

        Public Overrides Function JSONGatherData() As Object
            If MyBase.JSONGatherData() Is Nothing Then Return Nothing
            ' A pack without actions produces no JSON at all, even when the base has data.
            If Actions.Count < 1 Then Return Nothing
            JSONAddValue("Actions", _JSONActions())
            Return JsonContainer
        End Function
#End Region

        Protected Overrides Sub OnDynSerializing(context As StreamingContext)
            MyBase.OnDynSerializing(context)
            ' The names are rebuilt only when the database functionality is active. An existing
            ' name list is kept when the pack has no live actions, so names that were never
            ' resolved are not lost. Otherwise the list is replaced with Name(True) of each
            ' current action.
            If DBElem.WEDynamic.DBFunctionalityActivated Then
                If _Serial_ActionNames Is Nothing OrElse Actions.Count >= 1 Then
                    _Serial_ActionNames = New List(Of String)
                    If Actions.Count > 0 Then
                        For Each act In Actions
                            _Serial_ActionNames.Add(act.Name(True))
                        Next
                    End If
                End If
            End If
        End Sub

        Friend Overrides Sub SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing)
            MyBase.SetInherited(parentLevel, ds)
            ' For an inherited pack (parentLevel 1 or more), each stored name is prefixed with
            ' StrRepeat("B:", parentLevel), so the later lookup in OnDynAllDeserialized searches
            ' for the prefixed names. Level 0 leaves the names unchanged.
            If _Serial_ActionNames IsNot Nothing AndAlso _Serial_ActionNames.Count >= 1 AndAlso parentLevel >= 1 Then
                Dim bPref = StrRepeat("B:", parentLevel)
                For i = 0 To _Serial_ActionNames.Count - 1
                    _Serial_ActionNames(i) = bPref & _Serial_ActionNames(i)
                Next

            End If
        End Sub

        Friend Overrides Sub OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As Exchange.DBSerialization.EnuDeserializeMode)
            MyBase.OnDynAllDeserialized(ds, parentLevel, mode)
            ' When ds is Nothing, the method returns before the names are cleared, so they remain
            ' available.
            If ds Is Nothing Then Return
            If _Serial_ActionNames IsNot Nothing AndAlso _Serial_ActionNames.Count > 0 Then
                ' Each name is looked up in ds.DynActions; found actions are appended to Actions,
                ' and unknown names are dropped without notice.
                For Each sName In _Serial_ActionNames
                    Dim action = CType(PageDynStructure.DynFindByName(sName, ds.DynActions), DBActionBase)
                    If action IsNot Nothing Then Actions.Add(action)
                Next
            End If
            ' Clearing the names means the next serialization rebuilds them from the live actions.
            _Serial_ActionNames = Nothing
        End Sub

        Public Overrides Function Print() As String
            Return MyBase.Print() & Environment.NewLine & "N Actions: " & CStr(Actions.Count)
        End Function

#Region "DSI implementation"

        Public Overrides Function DSIAllUsedSources(Optional ByVal accList As List(Of String) = Nothing) As List(Of String)
            Return MyBase.DSIAllUsedSources(accList)
        End Function

#End Region

#Region "Own DSI implementation"

        ''' <summary>
        ''' Sammelt alle Objekte aus dem lokalen Kontext ein.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function DSIAllUsedItems(Optional ByVal accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem)
            ' Contributes only the pack's actions, each once. For an empty pack, the list is
            ' returned unchanged and may be Nothing.
            If Actions.Count < 1 Then Return accList
            If accList Is Nothing Then accList = New List(Of IDynStructItem)
            For Each elem In Actions
                If Not accList.Contains(elem) Then accList.Add(elem)
            Next

            Return accList
        End Function

        Public Overrides Function DSIPrintCaption(Optional ByVal infoType As Integer = 0) As String
            Return MyBase.DSIPrintCaption(infoType)
        End Function

        Public Overrides Sub DSIOnUnpack(packPref As String, Optional allItems As List(Of IDynStructItem) = Nothing, Optional targetDS As PageDynStructure = Nothing)
            MyBase.DSIOnUnpack(packPref, allItems, targetDS)
            ' After the base handling, each stored name is passed through
            ' DBPackManager.ModifyNameOnUnpack with packPref, so the lookup after deserialization
            ' uses the names as they are after unpacking.
            If _Serial_ActionNames IsNot Nothing Then
                For i = 0 To _Serial_ActionNames.Count - 1
                    _Serial_ActionNames(i) = DBPackManager.ModifyNameOnUnpack(_Serial_ActionNames(i), packPref)
                Next
            End If
        End Sub


#End Region

    End Class

End Namespace
