Imports zenleTro.WebElement.DataType

Namespace DB.Packs
    <Serializable()>
    Public Class DBPackCategoryAndAutoInstallInfo

        Private _Description As LocalizableString
        Public Property Description As LocalizableString
            Get
                ' These getters create an empty value on demand, so callers never get Nothing,
                ' even after a field was deserialized as Nothing.
                If _Description Is Nothing Then _Description = New LocalizableString
                Return _Description
            End Get
            Set(value As LocalizableString)
                _Description = value
            End Set
        End Property

        Private _InstallIntroText As LocalizableString
        Public Property InstallIntroText As LocalizableString
            Get
                If _InstallIntroText Is Nothing Then _InstallIntroText = New LocalizableString
                Return _InstallIntroText
            End Get
            Set(value As LocalizableString)
                _InstallIntroText = value
            End Set
        End Property

        Private _InstallFinalText As LocalizableString
        Public Property InstallFinalText As LocalizableString
            Get
                If _InstallFinalText Is Nothing Then _InstallFinalText = New LocalizableString
                Return _InstallFinalText
            End Get
            Set(value As LocalizableString)
                _InstallFinalText = value
            End Set
        End Property

        Private _PackPagePath As String
        ''' <summary>
        ''' Path to page with this info. Only one path is stored, any pages with the same name can be assumed
        ''' </summary>
        Public Property PackPagePath As String
            Get
                ' Nothing is read as "", so path comparisons never see Nothing.
                If _PackPagePath Is Nothing Then _PackPagePath = ""
                Return _PackPagePath
            End Get
            Set(value As String)
                _PackPagePath = value
            End Set
        End Property

        Private _MinDimensions As Size
        ''' <summary>
        ''' Query min pack page screen width - before opening pack page for editation
        ''' </summary>
        Public Property MinDimensions As Size
            Get
                Return _MinDimensions
            End Get
            Set(value As Size)
                _MinDimensions = value
            End Set
        End Property

        Public Function CurrentPagePath() As String
            Dim p As WebElement.Page = DBTools.CurrPage
            If p Is Nothing Then Return ""
            ' Empty when no page is open; the path uses the "DEFAULT" culture.
            Return Tools.Path.GetHtmlFileName(p.LinksPage, "DEFAULT", False, False)
        End Function

        ''' <summary>
        ''' Set pack page path as current page path
        ''' </summary>
        Public Sub StorePathFromCurrentPage()
            PackPagePath = CurrentPagePath()
        End Sub

        ''' <summary>
        ''' Check, if linkPath corresponds to pack page path (pack page may not exists)
        ''' </summary>
        Public Function PackPageCorresondsToPath(linkPath As String) As Boolean
            Return DBTools.Link_PagePathsMatch(linkPath, PackPagePath)
        End Function

        Public Function ParameterIsLinkToPackPage(param As DBPackParamBase) As Boolean
            If Not TypeOf param Is DBPackParamDynValue Then Return False
            Dim px As DBPackParamDynValue = CType(param, DBPackParamDynValue)
            ' Matches either the current link or the path saved when the const was read.
            Return PackPageCorresondsToPath(px.GetConstLinkAsPagePath()) OrElse PackPageCorresondsToPath(px.OriginalLinkPath)
        End Function

        Public Sub UpdatePathFromParameter(param As DBPackParamDynValue)
            ' Gives "" when the param's const is not an AutoPage link, which clears PackPagePath.
            PackPagePath = param.GetConstLinkAsPagePath()
        End Sub

        Public Sub StoreCurrentPageDimensions()
            Dim p As WebElement.Page = DBTools.CurrPage
            If p Is Nothing Then Return
            ' Cleared before measuring. A missing body, a non-positive size or an exception leaves
            ' Size.Empty, which InsureMinDimensions treats as nothing stored.
            _MinDimensions = Nothing
            Try
                Dim xb As Elements.PageXbody = p.XBody
                If xb Is Nothing Then Return
                ' Width comes from the BaseDiv zone and height from XBodyContent.
                ' InsureMinDimensions reads and writes the same zones, so both must change
                ' together.
                Dim w As Integer = xb.StylesSkin.GetZone("BaseDiv")("DEFAULT").GraphicWidth(xb, True)
                Dim h As Integer = xb.StylesSkin.GetZone("XBodyContent")("DEFAULT").GraphicHeight(xb, True)
                ' A zero or negative size in either direction stores nothing.
                If w <= 0 Or h <= 0 Then Return
                _MinDimensions = New Size(w, h)
            Catch ex As Exception
                ' Errors are recorded and swallowed, and MinDimensions stays empty.
                OEBug.Capture(ex, False, False, "")
            End Try
        End Sub

        ''' <summary>
        ''' Set width on page, if needed
        ''' </summary>
        Public Sub InsureMinDimensions(page As WebElement.Page)
            Try
                ' Nothing for a Size is Size.Empty (0, 0). A size stored by
                ' StoreCurrentPageDimensions is positive in both parts, so this means unset.
                If _MinDimensions = Nothing Then Return
                If page Is Nothing Then Return
                Dim xb As Elements.PageXbody = page.XBody
                If xb Is Nothing Then Return
                Dim w As Integer = xb.StylesSkin.GetZone("BaseDiv")("DEFAULT").GraphicWidth(xb, True)
                Dim h As Integer = xb.StylesSkin.GetZone("XBodyContent")("DEFAULT").GraphicHeight(xb, True)
                ' Only grows the page, never shrinks it. With a stored 1000 x 600 and a page of
                ' 800 x 700, the width becomes "1000" and the height is left as is.
                If w < _MinDimensions.Width Then
                    xb.StylesSkin.GetZone("BaseDiv")("DEFAULT").Width.SetCss(CStr(_MinDimensions.Width))
                End If
                If h < _MinDimensions.Height Then
                    xb.StylesSkin.GetZone("XBodyContent")("DEFAULT").Height.SetCss(CStr(_MinDimensions.Height))
                End If
            Catch ex As Exception
                OEBug.Capture(ex, False, False, "")
            End Try
        End Sub

    End Class

    <Serializable()>
    Public Class DBPackWizardPage

        Public Sub New(
                       Optional existingPage As DBPackWizardPage = Nothing,
    Optional pack As DBElementPack = Nothing,
    Optional ds As WebElement.PageDynStructure = Nothing)
            ' Copy constructor: names are cloned and each param is cloned against the given pack
            ' and ds. Params whose clone is Nothing are left out.
            If existingPage IsNot Nothing Then
                Me.Name = existingPage.Name.Clone
                Me.Description = existingPage.Description.Clone
                Me.Expert = existingPage.Expert
                For Each x In existingPage.Params
                    Dim p As DBPackParamBase = x.Clone(pack, ds)
                    If p Is Nothing Then Continue For
                    Params.Add(p)
                Next
            End If
        End Sub

        Private _Name As LocalizableString
        ''' <summary>
        ''' Page name
        ''' </summary>
        Public Property Name As LocalizableString
            Get
                If _Name Is Nothing Then _Name = New LocalizableString("")
                Return _Name
            End Get
            Set(value As LocalizableString)
                _Name = value
            End Set
        End Property

        Private _Description As LocalizableString
        ''' <summary>
        ''' Page description
        ''' </summary>
        Public Property Description As LocalizableString
            Get
                If _Description Is Nothing Then _Description = New LocalizableString("")
                Return _Description
            End Get
            Set(value As LocalizableString)
                _Description = value
            End Set
        End Property

        Public Property Expert As Boolean

        Private _Params As List(Of DBPackParamBase)
        Public Property Params() As List(Of DBPackParamBase)
            Get
                If _Params Is Nothing Then _Params = New List(Of DBPackParamBase)
                Return _Params
            End Get
            Set(value As List(Of DBPackParamBase))
                _Params = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Base param
    ''' </summary>
    <Serializable()>
    Public MustInherit Class DBPackParamBase

        Private _Name As LocalizableString
        Public Property Name As LocalizableString
            Get
                If _Name Is Nothing Then _Name = New LocalizableString("")
                Return _Name
            End Get
            Set(value As LocalizableString)
                _Name = value
            End Set
        End Property

        Private _Description As LocalizableString
        Public Property Description As LocalizableString
            Get
                If _Description Is Nothing Then _Description = New LocalizableString("")
                Return _Description
            End Get
            Set(value As LocalizableString)
                _Description = value
            End Set
        End Property


        Public Overridable Function DescriptionWithNotices(Optional culture As String = Nothing) As String
            ' A Nothing or empty culture falls back to the application culture.
            If S0(culture) Then culture = AppCulture(Nothing)
            Dim d As String = ""
            If Not Description.IsEmpty Then d = Description.GetValue(culture)
            Dim notes As String = ""
            ' The optional marker is the only notice; it is placed in parentheses before the
            ' description.
            If Me.ParamOptional Then notes = AddWithSeparator(notes, My.Resources.Text.Other._0198, ", ")
            If S1(notes) Then
                notes = "(" & notes & ") "
                d = notes & d
            End If
            Return d
        End Function

        Public Property Expert As Boolean
        ''' <summary>
        ''' Optional (if empty - no install)
        ''' </summary>
        Public Property ParamOptional As Boolean = True
        ''' <summary>
        ''' Defines after Wizard - confirmation.
        ''' </summary>
        Public Property ObligatoryBeforeUnpack As Boolean
        ''' <summary>
        ''' Optional must be also set before InstallBegin (exception throwed otherwise)
        ''' </summary>
        Public Property MustBeFilled As Boolean = False
        ''' <summary>
        ''' Value (LocalizableString) must match regular expression
        ''' </summary>
        Public Property ValueRegExp As String

        ''' <summary>
        ''' If true, multiple values in many parameters with same name and one in ParamStorage, can be edited at once
        ''' </summary>
        Public Property SharedInCategory As Boolean

        ''' <summary>
        ''' Rare special case - if true, this param is automatically set during auto install - the value was not entered by user or sample
        ''' </summary>
        Public Property AlwaysUseInAutoInstall As Boolean

        ''' <summary>
        ''' Not serialized: Pack and DynS are Nothing after deserialization until set again, for
        ''' example through Clone.
        ''' </summary>
        <NonSerialized> Private _Pack As DBElementPack
        ''' <summary>
        ''' Item (for example DBSource.ID), that is set by param in default value store
        ''' </summary>
        Public Property Pack As DBElementPack
            Get
                Return _Pack
            End Get
            Set(value As DBElementPack)
                _Pack = value
            End Set
        End Property

        <NonSerialized> Private _DynS As WebElement.PageDynStructure
        ''' <summary>
        ''' Pack dyn structure, if param is created alone for a particualar pack page, not for Pack manager
        ''' </summary>
        Public Property DynS As WebElement.PageDynStructure
            Get
                Return _DynS
            End Get
            Set(value As WebElement.PageDynStructure)
                _DynS = value
            End Set
        End Property

        Protected LinkedDynItem_UniqueID As String

        ''' <summary>
        ''' Parameter is Pack related, not linked with any DynS structure
        ''' </summary>
        Friend Function Clone(pack As DBElementPack, ds As WebElement.PageDynStructure) As DBPackParamBase
            ' Returns Nothing for a subclass that does not override CloneParam; the wizard page
            ' constructor drops such params.
            Return CloneParam(pack, ds, Nothing)
        End Function

        ''' <summary>
        ''' Override for children classes. Each child class must override this
        ''' </summary>
        ''' <param name="pack">Used for pack-related params</param>
        ''' <param name="ds">Used for page-related params</param>
        ''' <param name="cp">Child class object, may be nothing</param>
        Protected Overridable Function CloneParam(pack As DBElementPack, ds As WebElement.PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            ' The base class cannot create an instance, so without a child object the result is
            ' Nothing. Every subclass must create its own instance and pass it here.
            If cp Is Nothing Then Return Nothing
            cp.Name = Me.Name.Clone
            cp.Description = Me.Description.Clone
            cp.Expert = Me.Expert
            cp.ParamOptional = Me.ParamOptional
            cp.ObligatoryBeforeUnpack = Me.ObligatoryBeforeUnpack
            cp.MustBeFilled = MustBeFilled
            cp.ValueRegExp = ValueRegExp
            cp.SharedInCategory = Me.SharedInCategory
            cp._AlwaysUseInAutoInstall = _AlwaysUseInAutoInstall
            cp._Pack = _Pack
            ' A given pack or ds replaces the source's one; otherwise the copy keeps the source's.
            If pack IsNot Nothing Then cp._Pack = pack
            cp._DynS = _DynS
            If ds IsNot Nothing Then
                cp._DynS = ds
                ' Side effect on the source: if it had no DynS yet, it adopts ds too, so
                ' afterwards the copy and the original both point at the same structure.
                If _DynS Is Nothing Then _DynS = ds
            End If
            cp.LinkedDynItem_UniqueID = LinkedDynItem_UniqueID
            cp.ModifiedByUserOrSample = Me.ModifiedByUserOrSample
            Return cp
        End Function

        Public Function SharedNameMatch(sharedShortName As String) As Boolean
            If S0m(sharedShortName, Name.GetValue("DEFAULT"), "1", "1") Then Return False
            ' Both names are normalized by UnifiedSharedParamName, then compared with
            ' String.Equals, which is ordinal and case-sensitive.
            Return String.Equals(DynGlobalInfo.UnifiedSharedParamName(sharedShortName, Nothing),
                DynGlobalInfo.UnifiedSharedParamName(Name.GetValue("DEFAULT"), Nothing))
        End Function

        ''' <summary>
        ''' When pack item is created, then all work is with it instead of with param object
        ''' </summary>
        Protected Overridable Sub LinkToPackItem(o As IDynStructItem)
            If Pack IsNot Nothing Then
                LinkedDynItem_UniqueID = Pack.SetItemAsParam(o)
            Else
                LinkedDynItem_UniqueID = o.DSIUniqueID
            End If
        End Sub

        ''' <summary>
        ''' Get linked item, if not exists return nothing
        ''' </summary>
        Protected Overridable Function GetLinkedDynItem(Of T)() As IDynStructItem
            Dim o As IDynStructItem = Nothing
            If Pack Is Nothing Then
                If DynS Is Nothing Then Return Nothing
                o = DynS.FindItemByUniqueID(LinkedDynItem_UniqueID)
            Else
                o = Pack.GetParamItemByID(LinkedDynItem_UniqueID)
                ' After a pack lookup, the stored ID is replaced by the item's own DSIUniqueID.
                ' The ID returned by Pack.SetItemAsParam is used only until the first successful
                ' lookup.
                If o IsNot Nothing Then LinkedDynItem_UniqueID = o.DSIUniqueID
            End If
            ' A found item of another type is treated as missing.
            If o Is Nothing OrElse Not TypeOf o Is T Then Return Nothing
            Return o
        End Function

        ''' <summary>
        ''' Generate pack items, store that items in _Pack.ParamStorage. Each item must have: item.DSIUniqueID - unique identifier (any string). 
        ''' You can generate ID by Pack.GenerateID_Test(). To retrieve item with id, use: Pack.GetParamItemByID
        ''' Returns true, if everything ok
        ''' </summary>
        Public Overridable Function ApplyToPackOrPage() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Called during unpack process - when new dyn structure has been created, link values to existing one.
        ''' </summary>
        Public Overridable Sub ApplyDuringUnpacking()

        End Sub

        ''' <summary>
        ''' Update param values from linked DynS item (if not changed). Needed for sample params
        ''' </summary>
        Public Overridable Sub UpdateFromDynS()

        End Sub

        ''' <summary>
        ''' Get param value as text. If culture contains "DEFAULT", return text with ""
        ''' </summary>
        Public Overridable Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            Return "( -- " & My.Resources.Text.Other._0182 & " -- )"
        End Function

        ''' <summary>
        ''' Set cotrolvalue to param
        ''' </summary>
        Public Overridable Sub SetValueFromControl(c As Control, Optional culture As String = Nothing)

        End Sub

        ''' <summary>
        ''' Copy values from parmFrom, if same param type. Optiona - immediatelly apply on page (ApplyToPackOrPage).
        ''' </summary>
        Public Overridable Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)

        End Sub


        ''' <summary>
        ''' Returns true, if param value is empty
        ''' </summary>
        ''' <returns>0=no, 1=optional, 2=obligatory</returns>
        Public Overridable Function MustBeSet_CantProceed() As Integer
            Return 0
        End Function

        Public Overridable Function UseInAutoInstall() As Boolean
            If AlwaysUseInAutoInstall Then Return True
            ' Any missing value, whether 1 or 2, puts the param into auto install.
            If Me.MustBeSet_CantProceed <> 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' During pack unpacking, if different language, replace table names etc.
        ''' </summary>
        Public Overridable Sub ApplyDefLangDuringUnpack(oldL As String, newL As String)
            ' Same language: nothing to replace.
            If oldL = newL Then Return
            WebElement.Page.UpdateLanguage.LsUpdateObjectDefLanguage(Me, oldL, newL)
        End Sub

        ''' <summary>
        ''' During pack unpacking, if prefix is used for pack, replace table names etc.
        ''' </summary>
        Public Overridable Sub ApplyPackPrefixDuringUnpack(prefix As String)

        End Sub

        Friend Property ModifiedByUserOrSample As Boolean

        Friend Overridable Sub ForceClearModifiedFlags()
            ModifiedByUserOrSample = False
        End Sub

    End Class

    ''' <summary>
    ''' Localizable text, boolean, number, link - value is defined only by const
    ''' </summary>
    <Serializable()>
    Public Class DBPackParamDynValue
        Inherits DBPackParamBase

        Public Sub New()
            ' Unlike the base default, a dyn value is required unless it is made optional.
            Me.ParamOptional = False
        End Sub

        ''' <summary>
        ''' Not serialized, unlike the source ID, type and const value. After deserialization Value
        ''' is Nothing until UpdateFromDynS or ApplyToPackOrPage links it again.
        ''' </summary>
        <NonSerialized>
        Private _Value As DBValues.DBValue

        Public ReadOnly Property Value As DBValues.DBValue
            Get
                Return _Value
            End Get
        End Property

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As WebElement.PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim x As DBPackParamDynValue = CType(cp, DBPackParamDynValue)
            If x Is Nothing Then x = New DBPackParamDynValue
            x = CType(MyBase.CloneParam(pack, ds, x), DBPackParamDynValue)
            x._OriginalLinkPath = Me._OriginalLinkPath
            Dim o As IDynStructItem = Me.GetLinkedDynItem(Of DBValues.DBValue)()
            ' _FullSrcID, _Type and _ConstVal are never copied directly; the copy gets them only
            ' through LinkToDBValue. If the source has no linked DBValue, LinkToDBValue returns at
            ' once and the copy keeps an empty FullSrcID. The const value is re-read from the
            ' linked value only when the source had one.
            x.LinkToDBValue(CType(o, DBValues.DBValue), Me._ConstVal IsNot Nothing, False)
            If Me._ConstVal IsNot Nothing Then x.UpdateConstLink(Nothing)
            Return x
        End Function

        ''' <summary>
        ''' Link param to existing db value
        ''' </summary>
        ''' <param name="storeConstVal">Also check, if constant value is used in value.Src. Use true during create, false when unpack is provided</param>
        Public Sub LinkToDBValue(value As DBValues.DBValue, Optional storeConstVal As Boolean = True, Optional dontLoseOriginalLinkPath As Boolean = False)
            If value Is Nothing Then Return
            LinkToPackItem(value)
            _Value = value
            _FullSrcID = value.GetFullSrcID
            _Type = value.Type
            ' Without a const container, or with storeConstVal False, the previous _ConstVal and
            ' _OriginalLinkPath stay as they were.
            If storeConstVal AndAlso value.SrcContainer IsNot Nothing AndAlso TypeOf value.SrcContainer Is Exchange.ConstSrcContainer Then
                Dim c As Exchange.ConstSrcContainer = CType(value.SrcContainer, Exchange.ConstSrcContainer)
                _ConstVal = c.GetValue(value.SrcID, 0)
                ' Keeps the previous original path when the new const is not an AutoPage link and
                ' the caller asked not to lose it.
                Dim op As String = _OriginalLinkPath
                _OriginalLinkPath = GetConstLinkAsPagePath()
                If dontLoseOriginalLinkPath AndAlso S0(_OriginalLinkPath) Then _OriginalLinkPath = op
            End If
        End Sub

        Public Overrides Function ApplyToPackOrPage() As Boolean
            ' Source ID and type are filled from the previously linked value only while they are
            ' still unset.
            If _Value IsNot Nothing Then
                If S0(_FullSrcID) Then _FullSrcID = _Value.GetFullSrcID
                If _Type = DBSrc.EnuDBType.tUndefined Then _Type = _Value.Type
            End If
            UpdateConstLink(Nothing)

            ' Only shared params with a const value, a DynS and a source ID without "B:" get a
            ' matching constant source ensured in this page's container. The returned ID replaces
            ' _FullSrcID.
            If SharedInCategory AndAlso _ConstVal IsNot Nothing AndAlso DynS IsNot Nothing AndAlso S1(_FullSrcID) _
                AndAlso Not _FullSrcID.Contains("B:") Then
                Dim f As Exchange.DataContainerBase = Me.DynS.DynGetSrcContainer(_FullSrcID)
                If f IsNot Nothing AndAlso TypeOf f Is Exchange.ConstSrcContainer Then
                    _FullSrcID = CType(f, Exchange.ConstSrcContainer).InsureValuePresence(_FullSrcID, _ConstVal, False, True) 'create similar source in new page
                End If
            End If

            ' The linked item is fetched again. Without one, False is returned even though the
            ' steps above have already changed the param.
            _Value = CType(GetLinkedDynItem(Of DBValues.DBValue)(), DBValues.DBValue)
            If _Value Is Nothing Then Return False
            _Value.SetBySrcID(Me.FullSrcID, DBSrc.EnuDBType.tUndefined)
            ' This parses as (_Type = tUndefined) = False, so the stored type is applied only when
            ' it is defined.
            If _Type = DBSrc.EnuDBType.tUndefined = False Then _Value.Type = _Type
            Return True
        End Function

        Public Overrides Sub UpdateFromDynS()
            If DynS Is Nothing Then Return
            ' Empty branch: an existing Value is kept. Otherwise it is looked up only when both
            ' the source ID and the type are known.
            If Not Me.Value Is Nothing Then
            Else
                If S1(_FullSrcID) AndAlso _Type <> DBSrc.EnuDBType.tUndefined Then
                    _Value = CType(GetLinkedDynItem(Of DBValues.DBValue)(), DBValues.DBValue)
                End If
            End If
            ' Only a non-empty value from a const container refreshes the const value; the
            ' original link path is kept.
            If Not Me.Value Is Nothing AndAlso Me.Value.Empty = False Then
                If TypeOf Value.SrcContainer Is Exchange.ConstSrcContainer Then  'const value
                    LinkToDBValue(Me.Value, True, True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Example: const True with source ID abc prints "[+] (abc)" in expert mode and "[+]"
        ''' otherwise. Without a const value, expert mode prints "(abc)" and normal mode "". Without
        ''' a source ID, the base placeholder is returned.
        ''' </summary>
        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            If S1(Me._FullSrcID) Then
                Dim s As String = ""
                If modeExpert Then s = "(" & Me._FullSrcID & ")"
                If Me._ConstVal IsNot Nothing Then
                    If modeExpert = False Then s = ""
                    Dim r As String = ""
                    If TypeOf Me._ConstVal Is Boolean Then
                        If CBool(Me._ConstVal) Then
                            r = "+"
                        Else
                            r = "-"
                        End If
                        r = "[" & r & "]"
                    ElseIf TypeOf Me._ConstVal Is LocalizableString Then
                        r = CType(Me._ConstVal, LocalizableString).GetValue(culture)
                    ElseIf TypeOf Me._ConstVal Is WebElement.LinksManager.Link Then
                        r = CType(Me._ConstVal, WebElement.LinksManager.Link).GetLink(culture)
                    Else
                        r = Me._ConstVal.ToString
                    End If
                    If S1(s) Then
                        s = r & " " & s
                    Else
                        s = r
                    End If
                End If
                Return s
            Else
                Return MyBase.PrintValue(modeExpert, culture)
            End If
        End Function


        <NonSerialized>
        Private _FullSrcIDChanged As Boolean

        Public Sub SetBySrcID(
    srcID As String,
    Optional tp As DBSrc.EnuDBType = DBSrc.EnuDBType.tUndefined,
    Optional constVal As Object = Nothing)
            ' Only a reassignment counts as a change; the first ID set on an empty param does not.
            ' Because ModifiedByUserOrSample is also set below, any call here stops
            ' ApplyPackPrefixDuringUnpack from prefixing this ID.
            If S1(_FullSrcID) Then _FullSrcIDChanged = True
            _FullSrcID = srcID
            If tp <> DBSrc.EnuDBType.tUndefined Then
                _Type = tp
            End If
            If Not EqualOrNothing(_ConstVal, constVal) Then
                _ConstVal = constVal
            End If
            ModifiedByUserOrSample = True
        End Sub

        Public Overrides Sub SetValueFromControl(c As Control, Optional culture As String = Nothing)
            ' Single-pass block: only a CheckEdit on a boolean param with a DynS produces a value.
            Do
                If TypeOf c Is DevExpress.XtraEditors.CheckEdit Then
                    If _Type <> DBSrc.EnuDBType.tBoolean OrElse DynS Is Nothing Then Exit Sub
                    Dim v As Boolean = CType(c, DevExpress.XtraEditors.CheckEdit).Checked
                    If ConstVal IsNot Nothing AndAlso TypeOf ConstVal Is Boolean _
                        AndAlso CType(ConstVal, Boolean) = v Then Exit Sub
                    ' Each accepted change adds a new constant source to the DynS const container
                    ' and points the param at it.
                    Dim newID As String = DBForm.CtlDBTreeSrc.AddNewConstantSrc(DynS.DynConstContainer,
    _Type, Nothing, Nothing, Nothing, Nothing, v, True, True, ControlChars.NullChar, Nothing)
                    If S0(newID) Then Exit Sub
                    SetBySrcID(newID, _Type, v)
                End If
            Loop Until True
            ' Every Exit Sub above skips this, so an unchanged or rejected CheckEdit does not mark
            ' the param. Any other control type changes no value yet still marks it.
            ModifiedByUserOrSample = True
        End Sub

        Public Overrides Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)
            If TypeOf parmFrom Is DBPackParamDynValue Then
                Dim x As DBPackParamDynValue = CType(parmFrom, DBPackParamDynValue)
                Dim cv As Object = Nothing
                If Not x._ConstVal Is Nothing Then
                    ' The const value is passed through Serialization.Clone rather than assigned
                    ' directly.
                    cv = Serialization.Clone(Of Object)(x._ConstVal)
                End If
                SetBySrcID(x._FullSrcID, x._Type, cv)
                If applyImmediately Then ApplyToPackOrPage()
            End If
        End Sub

        Public ReadOnly Property ConstVal As Object
            Get
                Return _ConstVal
            End Get
        End Property

        Friend ReadOnly Property OriginalLinkPath As String
            Get
                Return _OriginalLinkPath
            End Get
        End Property

        ''' <summary>
        ''' Constant value, or nothing. Boolean, LocalizableString or WebElement.Link (savescreen item is not valid here)
        ''' </summary>
        Private _ConstVal As Object

        ''' <summary>
        ''' Original link path for page (WebElement.Page.LinksPage.csLink(enuLinkType.LinkToPage, "DEFAULT")), if data string 
        ''' (pagepath.dat) contained in const value, else ""
        ''' </summary>
        Private _OriginalLinkPath As String

        ''' <summary>
        ''' If link source (value.src is constant), update link
        ''' </summary>
        Friend Sub UpdateConstLink(Optional page As WebElement.Page = Nothing)
            Do
                If page Is Nothing Then
                    If DynS Is Nothing Then Exit Do
                    page = DynS.Page
                End If
                If page Is Nothing Then Exit Do

                ' Only link constants are updated for the page; other const types stay unchanged.
                If _ConstVal IsNot Nothing AndAlso TypeOf _ConstVal Is WebElement.LinksManager.Link Then
                    _ConstVal = DBPackManager.UpdateStoredLink(CType(_ConstVal, WebElement.LinksManager.Link), page)
                End If
            Loop Until True
        End Sub

        Friend Sub SetConstLinkVal(constVal As WebElement.LinksManager.Link)
            ' Replaces only an existing link constant; a param without one is left unchanged.
            If _ConstVal IsNot Nothing AndAlso TypeOf _ConstVal Is WebElement.LinksManager.Link Then
                _ConstVal = constVal
            End If
        End Sub

        ''' <summary>
        ''' If link source (Value.Src is const container and value is link), return linked page path (only used for wizard input forms), pages 
        ''' links are not stored here (only used for link param)
        ''' </summary>
        Friend Function GetConstLinkAsPagePath() As String
            Dim s As String = ""
            Do
                If _ConstVal Is Nothing OrElse Not TypeOf _ConstVal Is WebElement.LinksManager.Link Then Exit Do
                Dim c As WebElement.LinksManager.Link = CType(_ConstVal, WebElement.LinksManager.Link)
                ' Only AutoPage links yield a path; any other const gives "".
                If c.GetLinkType(Nothing) = WebElement.LinksManager.Link.EnuLinkType.AutoPage Then
                    Dim d As String = c.GetLink("DEFAULT")
                    If S1(d) Then Return d
                End If
            Loop Until True
            Return s
        End Function

        ''' <summary>
        ''' If const is link, set it by changing linked page name. Return success state.
        ''' </summary>
        ''' <param name="pagePath">Html page path</param>
        ''' <param name="updateOriginalPath">If true, set new path to original path (page name even should be changed)</param>
        Friend Function SetConstLinkFromPagePath(pagePath As String, Optional updateOriginalPath As Boolean = False) As Boolean
            Do
                ' An empty path fails before the link is touched.
                If S0(pagePath) Then Return False
                If _ConstVal Is Nothing OrElse Not TypeOf _ConstVal Is WebElement.LinksManager.Link Then Exit Do
                Dim c As WebElement.LinksManager.Link = CType(_ConstVal, WebElement.LinksManager.Link)
                If c.GetLinkType(Nothing) <> WebElement.LinksManager.Link.EnuLinkType.AutoPage Then Exit Do
                ' Example: "folder/page.html" becomes "folder/page.dat"; the link stores the page
                ' path with a .dat extension and "/" separators.
                Dim s As String = Tools.Path.CombinePath(OEIO.Path.GetDirectoryName(pagePath, True, True), OEIO.Path.GetFileNameWithoutExtension(pagePath, True, True) & ".dat", "/"c)
                c.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.AutoPage, s, Nothing)
                If updateOriginalPath Then _OriginalLinkPath = s
                Return True
            Loop Until True
            Return False
        End Function

        ''' <summary>
        ''' Link to original page link (before potential deserialization) and actual page links from new page
        ''' </summary>
        Friend Function IsLinkToPage(pagePath As String) As Boolean
            Dim le As String = GetConstLinkAsPagePath()
            ' Falls back to the path saved when the const was read, so a param still matches its
            ' page after its const stops being an AutoPage link or is cleared.
            If S0(le) Then le = OriginalLinkPath
            Return DBTools.Link_PagePathsMatch(pagePath, le)
        End Function

        ''' <summary>
        ''' If constantsource is used in the FullSrcID, load new constant value from pageDS and store it
        ''' </summary>
        Friend Sub UpdateInitializedDBValueByConst()
            If Me._Value Is Nothing OrElse Me._ConstVal Is Nothing Then Exit Sub
            ' Requires DynS to be set. Both this param and the linked Value are switched to the
            ' new constant source.
            Dim s As String = DBForm.CtlDBTreeSrc.AddNewConstantSrc(Me.DynS.DynConstContainer, Me._Type, Nothing, Nothing, Nothing, Nothing, Me._ConstVal, True, True, ControlChars.NullChar, Nothing)
            If S0(s) Then Exit Sub
            Me.SetBySrcID(s, Me._Type, Me._ConstVal)
            Me._Value.SetBySrcID(s, DBSrc.EnuDBType.tUndefined)
            ModifiedByUserOrSample = True
        End Sub

        ''' <summary>
        ''' If constantsource is used in the FullSrcID, load new constant value from pageDS and store it
        ''' </summary>
        Friend Sub ForceCreateConstSource()
            ' Unlike UpdateInitializedDBValueByConst, this needs no linked Value and leaves Value
            ' untouched. DynS must be set.
            If Me._ConstVal Is Nothing Then Exit Sub
            Dim s As String = DBForm.CtlDBTreeSrc.AddNewConstantSrc(Me.DynS.DynConstContainer, Me._Type, Nothing, Nothing, Nothing, Nothing, Me._ConstVal, True, True, ControlChars.NullChar, Nothing)
            If S0(s) Then Exit Sub
            Me.SetBySrcID(s, Me._Type, Me._ConstVal)
        End Sub

        Private _FullSrcID As String

        ''' <summary>
        ''' If empty, value is not used (returns not-set if optional 1)
        ''' </summary>
        Public ReadOnly Property FullSrcID() As String
            Get
                If _FullSrcID Is Nothing Then _FullSrcID = ""
                Return _FullSrcID
            End Get
        End Property

        Private _Type As DBSrc.EnuDBType = DBSrc.EnuDBType.tUndefined

        Public ReadOnly Property Type As DBSrc.EnuDBType
            Get
                Return _Type
            End Get
        End Property

        Public Function IsEmptyText() As Boolean
            ' In normal mode PrintValue returns "" when there is no const value. A text or
            ' localizable param bound to a non-constant source therefore also counts as empty
            ' here. IsEmptyLink behaves the same way.
            If (Me._Type = DBSrc.EnuDBType.tText _
                AndAlso S0(Me.PrintValue.Trim)) _
            OrElse (Me._Type = DBSrc.EnuDBType.tLocalizable _
                AndAlso S0(Me.PrintValue.Trim)) _
                Then Return True
            Return False
        End Function

        Public Function IsEmptyLink() As Boolean
            If (Me._Type = DBSrc.EnuDBType.tLink _
                AndAlso S0(Me.PrintValue.Trim)) _
                Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Returns true, if FullSrcID empty or value empty
        ''' </summary>
        Public Overrides Function MustBeSet_CantProceed() As Integer
            ' 0 = nothing missing, 1 = required but empty, 2 = MustBeFilled and empty. An optional
            ' param that is not MustBeFilled always gives 0, even when empty.
            If ParamOptional AndAlso Me.MustBeFilled = False Then Return 0
            Dim r As Integer = 1
            If MustBeFilled Then r = 2
            ' Counts as empty only when the source ID is empty and there is no non-empty Value. A
            ' source ID whose printed text or link is empty is caught below.
            If S0(Me.FullSrcID) AndAlso (Me.Value Is Nothing OrElse Me.Value.Empty) _
                Then Return r
            If IsEmptyText() Then Return r
            If IsEmptyLink() Then Return r
            Return 0
        End Function

        Public Overrides Sub ApplyPackPrefixDuringUnpack(prefix As String)
            ' Only IDs that came with the pack and were never reassigned or edited get the prefix.
            ' ForceClearModifiedFlags makes every ID eligible again.
            If Not _FullSrcIDChanged _
                AndAlso Not ModifiedByUserOrSample _
                AndAlso S1(_FullSrcID) _
                Then
                _FullSrcID = DBPackManager.ModifySrcIDOnUnpack(_FullSrcID, prefix)
            End If
        End Sub

        Friend Overrides Sub ForceClearModifiedFlags()
            MyBase.ForceClearModifiedFlags()
            _FullSrcIDChanged = False
        End Sub
    End Class

    ''' <summary>
    ''' Text (max 250 characters), uses only text type
    ''' </summary>
    <Serializable()>
    Public Class DBPackParamTableName
        Inherits DBPackParamBase

        Public Sub New()
            ' Table names must be confirmed before unpacking.
            Me.ObligatoryBeforeUnpack = True
        End Sub

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As WebElement.PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim x As DBPackParamTableName = CType(cp, DBPackParamTableName)
            If x Is Nothing Then x = New DBPackParamTableName
            x = CType(MyBase.CloneParam(pack, ds, x), DBPackParamTableName)
            x.OrigName = Me.OrigName
            x.NewName = Me.NewName
            Return x
        End Function

        Public Overrides Sub ApplyDuringUnpacking()
            If Pack Is Nothing Then Exit Sub
            ' The sanitized name is stored back, so NewName holds the name actually passed to the
            ' rename.
            _NewName = SafeSourceName(_NewName, True)
            If S0m(_OrigName, _NewName, "1", "1") Then Exit Sub
            Pack.ModifyTableNameDuringDeserialization(Me.OrigName, Me.NewName)
        End Sub

        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            If S0(_OrigName) Then Return MyBase.PrintValue(modeExpert, culture)
            ' Printing also writes the original name into an empty NewName.
            If S0(_NewName) Then _NewName = _OrigName
            Return _NewName
        End Function

        Public Overrides Sub SetValueFromControl(c As Control, Optional culture As String = Nothing)
            ' Unchanged text does not mark the param as modified.
            If StringEqual(_NewName, c.Text) Then Exit Sub
            ModifiedByUserOrSample = True
            _NewName = c.Text
        End Sub

        Public Overrides Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)
            If Not TypeOf parmFrom Is DBPackParamTableName Then Exit Sub
            Dim x As DBPackParamTableName = CType(parmFrom, DBPackParamTableName)
            _OrigName = x._OrigName
            _NewName = x._NewName
            ModifiedByUserOrSample = True
        End Sub

        Public Property OrigName As String
        Public Property NewName As String
    End Class

    ''' <summary>
    ''' Text (max 250 characters), uses only text value
    ''' </summary>
    <Serializable()>
    Public Class DBPackParamColumnName
        Inherits DBPackParamTableName

        Public Sub New()
        End Sub

        Public Property TabName As String

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As WebElement.PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim x As DBPackParamColumnName = CType(cp, DBPackParamColumnName)
            If x Is Nothing Then x = New DBPackParamColumnName
            x = CType(MyBase.CloneParam(pack, ds, x), DBPackParamColumnName)
            x.TabName = Me.TabName
            x.TabName = Me.TabName
            Return x
        End Function

        Public Overrides Sub ApplyDuringUnpacking()
            If Pack Is Nothing Then Exit Sub
            NewName = SafeSourceName(NewName, True)
            If S0m(_TabName, OrigName, NewName, "1") Then Exit Sub
            Pack.ModifyColumnNameDuringDeserialization(_TabName, Me.OrigName, Me.NewName)
        End Sub

        Public Overrides Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)
            If Not TypeOf parmFrom Is DBPackParamColumnName Then Exit Sub
            Dim x As DBPackParamColumnName = CType(parmFrom, DBPackParamColumnName)
            ' The base copies both names and marks the param modified. It accepts this type
            ' because it derives from DBPackParamTableName.
            MyBase.CopyValueFromParam(parmFrom, applyImmediately)
            Me._TabName = x._TabName
        End Sub

    End Class

End Namespace
