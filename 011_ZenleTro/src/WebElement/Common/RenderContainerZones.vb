' Lays out up to five page zones (Header, Left, Center, Right, Footer) on a 3x3 grid and renders
' them as nested blocks. It also keeps per-media section settings in step with the zones' CSS
' styles. SetZones or AddZone give each zone position flags, where one row bit and one column bit
' together name a grid cell. Generate then hands every unclaimed cell to Center and builds a
' StructureBlock tree, which Render walks to write wrapper divs and call RenderZone for each zone.
' The tree is cached in _TopBlock until Reset or SetZones clears it. CSSConv copies size, overflow
' and display between SectionsMedia and the style zones in either direction, and rewrites the
' column wrapper's padding when a side column's width or display changes.
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.Common
Public Class RenderContainerZones
  'Header, LeftColumn, Content, RightColumn, Footer
  Enum EnuZoneType
    ''' <summary>
    ''' Numeric values matter in three places: Zone indexes DefaultNames with type - 1,
    ''' ZoneNameFromPanel indexes it with type - Header, and ProcessRecursive sorts by these values
    ''' so that Header, Left, Center, Right, Footer come out in rendering order.
    ''' </summary>
    Undefined = 0
    Header = 1
    Left = 2
    Center = 3
    Right = 4
    Footer = 5
  End Enum
  ''' <summary>
  ''' Bit flags: L, C and R mark grid columns, while T, M and B mark grid rows. A zone covers every
  ''' cell whose row bit and column bit are both set; for example, T|L|C = 8+1+2 = 11 covers the
  ''' top-left and top-center cells.
  ''' </summary>
  Enum EnuPosFlag
    None = 0
    L = 1
    C = (1 << 1)
    R = (1 << 2)
    T = (1 << 3)
    M = (1 << 4)
    B = (1 << 5)
    AllHorizontal = L Or C Or R
    AllVertical = T Or M Or B
    All = L Or C Or R Or T Or M Or B
  End Enum
  ''' <summary>
  ''' Row and column flags are indexed by grid position, so cell (row, col) has the flag
  ''' _FlagsRows(row) + _FlagsCols(col). Because the bits never overlap, the sum equals Or; for
  ''' example, cell (1,2) is M+R = 16+4 = 20.
  ''' </summary>
  Private Shared _FlagsRows() As Integer = {EnuPosFlag.T, EnuPosFlag.M, EnuPosFlag.B}
  Private Shared _FlagsCols() As Integer = {EnuPosFlag.L, EnuPosFlag.C, EnuPosFlag.R}
  ''' <summary>
  ''' Back extends a header or footer toward the left and a side column toward the top; Forth
  ''' extends toward the right or the bottom. Full = 3 = Back + Forth, which is how SetZones builds
  ''' it, by adding 1 and 2.
  ''' </summary>
  Enum EnuExtendType
    None = 0
    Back = 1
    Forth = 2
    Full = 3
  End Enum
  Enum EnuOrientation
    Undefined = 0
    Horizontal = 1
    Vertical = 2
  End Enum

  ''' <summary>
  ''' Indexed by zone type minus one, so its order must match EnuZoneType.
  ''' </summary>
  Private Shared DefaultNames() As String = {"Header", "LeftColumn", "Content", "RightColumn", "Footer"}

  Public Const CClass_ColumnWrapper As String = ""
  Public Const CClass_StyleZone_Columns As String = "OESZ_Wrap_Columns"
  ''' <summary>
  ''' RenderRecursive adds this modifier when a columns block does not start with the Left zone, and
  ''' adds the NoRight modifier when the block does not end with the Right zone.
  ''' </summary>
  Public Const CClass_Modifier_ColumnNoLeft As String = CClass_StyleZone_Columns & "_NoLeft"
  Public Const CClass_Modifier_ColumnNoRight As String = CClass_StyleZone_Columns & "_NoRight"

  Private Shared _SectionTypes() As Integer = Nothing

  ''' <summary>
  ''' Builds the panel order on the first call and shares it afterwards; CSSConv and SetZones
  ''' iterate it to visit each of the five panels.
  ''' </summary>
  Public Shared Function ArraySectionPanels() As Integer()
    If _SectionTypes Is Nothing Then
      _SectionTypes = New Integer() {SectionsData.EnuPanelName.Top,
                                   SectionsData.EnuPanelName.Left,
                                   SectionsData.EnuPanelName.Content,
                                   SectionsData.EnuPanelName.Right,
                                   SectionsData.EnuPanelName.Bottom}
    End If
    Return _SectionTypes
  End Function
  ''' <summary>
  ''' Content and Top are mapped explicitly. Every other panel maps to the zone type one above its
  ''' numeric value, which requires the two enums to line up for Left, Right and Bottom.
  ''' </summary>
  Private Shared Function _ZoneTypeFromPanel(ByVal panel As SectionsData.EnuPanelName) As EnuZoneType
    Select Case panel
      Case SectionsData.EnuPanelName.Content : Return EnuZoneType.Center
      Case SectionsData.EnuPanelName.Top : Return EnuZoneType.Header
      Case Else
        Return panel + 1
    End Select
  End Function

  ''' <summary>
  ''' Example: Content maps to Center (3), which gives index 3 - 1 = 2 and the name "Content".
  ''' </summary>
  Public Shared Function ZoneNameFromPanel(ByVal panel As SectionsData.EnuPanelName) As String
    Dim type As EnuZoneType = _ZoneTypeFromPanel(panel)
    Dim idx As Integer = type - EnuZoneType.Header
    Return RenderContainerZones.DefaultNames(idx)
  End Function

  ''' <summary>
  ''' Shared helpers that move section settings into style zones and back. Their only state is
  ''' _SynchronizingCSS, which guards OnAfterUpdateCSS against nested runs.
  ''' </summary>
  Public Class CSSConv
    Private Shared _SynchronizingCSS As Boolean = False
    ''' <summary>
    ''' Does nothing unless the DEFAULT media exists and is activated. For an inactive media, its
    ''' media-specific styles are stripped from every zone; for an active one, each panel's size,
    ''' overflow and display are pushed into its style zone.
    ''' </summary>
    Public Shared Sub SectionsToCSS(ByVal sectionsMedia As SectionsMedia, element As zenleTro.WebElement.Elements.ElementBase, Optional ByVal artificialStyleZones As List(Of zenleTro.WebElement.StylesManager.StylesZone) = Nothing)
      With sectionsMedia
        Dim medias As List(Of String) = .GetAllKey
        Dim defValue As SectionsData = .GetSectionsData("DEFAULT")
        If defValue Is Nothing OrElse Not defValue.Activated Then Exit Sub

        Dim names() As SectionsData.EnuPanelName = RenderContainerZones.ArraySectionPanels
        For Each key As String In medias
          Dim mediaData As SectionsData = .GetSectionsData(key)
          If Not mediaData.Activated Then
            ClearMediaStylesInAllSections(element, mediaData)
            Continue For
          End If
          For i = 0 To names.Length - 1
            SetStylesFromSection(names(i), mediaData, element, artificialStyleZones)
          Next
        Next
      End With
    End Sub
    ''' <summary>
    ''' Runs the styles-to-sections pass in test mode and returns a readable list of the zone styles
    ''' that feed back into the sections.
    ''' </summary>
    Public Shared Function TestCSSAffectsSections(ByVal element As zenleTro.WebElement.Elements.ElementZonables) As String
      Return SectionsFromCSS(element.SectionsMedia, element, True)
    End Function
    ''' <summary>
    ''' Reads size and overflow from each panel's style zone into the section data, for every media.
    ''' With onlyTestUserStylesPresence set, the writes go to the object returned by
    ''' Serialization.Clone instead of the caller's object, and the result lists each zone that had
    ''' such styles; otherwise the function returns Nothing.
    ''' </summary>
    Public Shared Function SectionsFromCSS(ByVal sectionsMedia As SectionsMedia, element As zenleTro.WebElement.Elements.ElementZonables, Optional ByVal onlyTestUserStylesPresence As Boolean = False) As String
      Dim secMed_ As SectionsMedia = sectionsMedia
      If onlyTestUserStylesPresence Then
        secMed_ = Serialization.Clone(secMed_)
      End If

      With secMed_
        Dim medias As List(Of String) = .GetAllKey
        Dim defValue As SectionsData = .GetSectionsData("DEFAULT")
        If defValue Is Nothing OrElse Not defValue.Activated Then Return Nothing

        Dim names() As SectionsData.EnuPanelName = RenderContainerZones.ArraySectionPanels
        Dim ret As String = ""
        For Each key As String In medias
          Dim mediaData As SectionsData = .GetSectionsData(key)
          For i = 0 To names.Length - 1
            Dim result As String = SetSectionFromStyles(names(i), mediaData, element, Nothing)
            ' Inactive medias give an empty result and are left out. An entry reads as the media
            ' query name (omitted for DEFAULT), the zone's full name, the found CSS in braces, and
            ' then a line break.
            If onlyTestUserStylesPresence And Not String.IsNullOrEmpty(result) Then
              If key <> "DEFAULT" Then
                ret &= mediaData.MediaQuery.FullName & ": "
              End If

              Dim zName As String = RenderContainerZones.ZoneNameFromPanel(names(i))
              Dim zNameWithPrefix As String = element.GetStylesZoneWithPrefix(zName)
              Dim styleZone As zenleTro.WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(zNameWithPrefix)
              ret &= styleZone.Config.FullName & " {"
              ret &= result
              ret &= "}" & vbCrLf
            End If
          Next
        Next
        Return If(onlyTestUserStylesPresence, ret, Nothing)
      End With
    End Function

    ''' <summary>
    ''' Collects the five panel zones plus the column wrapper zone, then removes this media's styles
    ''' from each one. The wrapper zone is looked up by the column class name with "OESZ_" stripped,
    ''' without the element prefix that the panel zones use.
    ''' </summary>
    Private Shared Sub ClearMediaStylesInAllSections(ByVal element As zenleTro.WebElement.Elements.ElementZonables, ByVal media As SectionsData)
      Dim styleZones As New List(Of zenleTro.WebElement.StylesManager.StylesZone)
      Dim names() As SectionsData.EnuPanelName = RenderContainerZones.ArraySectionPanels
      For i = 0 To names.Length - 1
        Dim typeZone As String = RenderContainerZones.ZoneNameFromPanel(names(i))
        Dim zoneStyleNameWithPrefix As String = element.GetStylesZoneWithPrefix(typeZone)
        Dim styleZone As zenleTro.WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(zoneStyleNameWithPrefix)
        styleZones.Add(styleZone)
      Next
      Dim styleNameColumns As String = RenderContainerZones.CClass_StyleZone_Columns.Replace("OESZ_", "")
      Dim styleZoneColumns As zenleTro.WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(styleNameColumns)
      styleZones.Add(styleZoneColumns)

      For Each style As zenleTro.WebElement.StylesManager.StylesZone In styleZones
        ClearMediaInStyleZone(media, style)
      Next

    End Sub

    Private Shared Sub ClearMediaInStyleZone(ByVal media As SectionsData, ByVal styleZone As zenleTro.WebElement.StylesManager.StylesZone)
      Dim key As String = media.KeyName
      ' DEFAULT styles are never removed; only media-specific styles are.
      If String.Equals(key, "DEFAULT") Then
        Exit Sub
      End If

      styleZone.StylesMedia.RemoveMedia(key)
    End Sub
    ''' <summary>
    ''' Returns True whenever the element is zonable, because the worker then returns an empty
    ''' string or "Modified" rather than Nothing.
    ''' </summary>
    Private Shared Function SetStylesFromSection(ByVal sectionType As SectionsData.EnuPanelName, ByVal media As SectionsData, element As zenleTro.WebElement.Elements.ElementBase, Optional ByVal artificialStyleZones As List(Of zenleTro.WebElement.StylesManager.StylesZone) = Nothing) As Boolean
      Return _SynchronizeStylesWithSection(sectionType, media, element, False) IsNot Nothing
    End Function
    ''' <summary>
    ''' Returns the CSS text taken from the panel's zone, or an empty string when nothing was found.
    ''' </summary>
    Private Shared Function SetSectionFromStyles(ByVal sectionType As SectionsData.EnuPanelName, ByVal media As SectionsData, element As zenleTro.WebElement.Elements.ElementBase, Optional ByVal artificialStyleZones As List(Of zenleTro.WebElement.StylesManager.StylesZone) = Nothing) As String
      Return _SynchronizeStylesWithSection(sectionType, media, element, True)
    End Function
    ''' <summary>
    ''' Shared worker for both directions. With directionStylesToSection True, it copies a set size
    ''' and set overflow values from the zone's Normal styles for this media into the section, and
    ''' returns them as CSS text. With False, it writes display, size and overflow from the section
    ''' into those styles and returns "Modified". An inactive media gives an empty string, and a
    ''' non-zonable element gives Nothing.
    ''' </summary>
    Private Shared Function _SynchronizeStylesWithSection(ByVal sectionType As SectionsData.EnuPanelName, ByVal media As SectionsData, element As zenleTro.WebElement.Elements.ElementBase, ByVal directionStylesToSection As Boolean) As String
      Dim elementZones As zenleTro.WebElement.Elements.ElementZonables = TryCast(element, zenleTro.WebElement.Elements.ElementZonables)
      If elementZones Is Nothing Then
        Return Nothing
      End If
      '///////////////////////////////////////////////////////////////////
      'SECTIONS and RENDERCONTAINERZONES
      Dim modified As String = ""
      Dim zName As String = RenderContainerZones.ZoneNameFromPanel(sectionType)
      Dim zNameWithPrefix As String = elementZones.GetStylesZoneWithPrefix(zName)
      Dim styleZone As zenleTro.WebElement.StylesManager.StylesZone = element.StylesSkin.GetZone(zNameWithPrefix)

      Dim secData As SectionData = Nothing
      Dim activated As Boolean = False
      Dim isActivatedSecMedia As Boolean = False
      Dim displayToSectionCss As String = "none"
      If media.Activated Then
        isActivatedSecMedia = True
        activated = True
        secData = media.GetSectionData(sectionType)
        ' An inactive section hides its zone with display none for this media.
        displayToSectionCss = If(secData.Activated, "block", "none")
        With styleZone.GetStyles(media.KeyName, StylesZone.EnuStyleState.Normal)
          Dim styleUnit As CssItems.CssUnit = Nothing
          Dim dimensionCss As String = "width"
          ' Header, footer and content are sized by height, and the side columns by width; a Left
          ' panel therefore reports "width:" followed by the unit's CSS text.
          Select Case sectionType
            Case SectionsData.EnuPanelName.Top, SectionsData.EnuPanelName.Bottom, SectionsData.EnuPanelName.Content
              styleUnit = .Height
              dimensionCss = "height"
            Case SectionsData.EnuPanelName.Left
              styleUnit = .Width
            Case SectionsData.EnuPanelName.Right
              styleUnit = .Width
          End Select
          If directionStylesToSection Then
            ' Only a size that carries a value counts as a user style.
            If styleUnit IsNot Nothing AndAlso Not String.IsNullOrEmpty(styleUnit.Value) Then
              modified &= dimensionCss & ":" & styleUnit.ToCss & "; "
              secData.CssSize(False) = styleUnit
            End If

            ' novalue means the overflow is unset, so it is skipped.
            If .OverflowX <> CssEnum.Overflow.novalue Then
              secData.CssOverflowX(False) = .OverflowX
              modified &= "overflow-x:" & CssEnumConverter.OverflowToCss(.OverflowX) & "; "
            End If

            If .OverflowY <> CssEnum.Overflow.novalue Then
              secData.CssOverflowY(False) = .OverflowY
              modified &= "overflow-y:" & CssEnumConverter.OverflowToCss(.OverflowY) & "; "
            End If
          Else
            If Not isActivatedSecMedia Then
              .Display = CssEnum.Display.novalue
            Else
              .Display = IIf(displayToSectionCss = "none", CssEnum.Display.none, CssEnum.Display.block)
              modified = "Modified"
            End If

            If Not activated Then
              If styleUnit IsNot Nothing Then
                styleUnit.Value = ""
              End If
              .OverflowX = CssEnum.Overflow.novalue
              .OverflowY = CssEnum.Overflow.novalue
            Else
              ' The Auto flag, value and unit are copied field by field into the unit object the
              ' styles already hold.
              If styleUnit IsNot Nothing Then
                styleUnit.Auto = secData.CssSize(True).Auto
                styleUnit.Value = secData.CssSize(True).Value
                styleUnit.Unit_NoValConversion = secData.CssSize(True).Unit
              End If
              .OverflowX = secData.CssOverflowX(True)
              .OverflowY = secData.CssOverflowY(True)
              modified = "Modified"
            End If
          End If
        End With
      End If
      '///////////////////////////////////////////////////////////////////

      Return modified
    End Function
    ''' <summary>
    ''' Called after a zone's CSS changes. Work happens only for Width or Display changes on the
    ''' element's left or right column zone, and it consists of updating the wrapper's padding. The
    ''' shared flag makes nested calls return at once while a run is in progress. Finally clears the
    ''' flag on every exit, including the early Exit Sub and exceptions, which go to OEBug.Capture.
    ''' </summary>
    Public Shared Sub OnAfterUpdateCSS(ByVal zoneName As String, styleState As StylesManager.StylesZone.EnuStyleState, styleName As CssBase.EnuStyleName, ByVal mediaID As String, ByVal element As zenleTro.WebElement.Elements.ElementBase, Optional ByVal artificialStyleZones As List(Of zenleTro.WebElement.StylesManager.StylesZone) = Nothing)
      If _SynchronizingCSS Then
        Exit Sub
      End If
      Try
        _SynchronizingCSS = True

        Dim elementZones As zenleTro.WebElement.Elements.ElementZonables = TryCast(element, zenleTro.WebElement.Elements.ElementZonables)
        If elementZones Is Nothing Then
          Exit Sub
        End If

        Dim leftCol As String = elementZones.GetStylesZoneWithPrefix("LeftColumn")
        Dim rightCol As String = elementZones.GetStylesZoneWithPrefix("RightColumn")
        ' The wrapper zone name is the column class with "OESZ_" removed, which matches the name
        ' used in ClearMediaStylesInAllSections.
        Dim columnsName As String = RenderContainerZones.CClass_StyleZone_Columns.Replace("OESZ_", "")
        If styleName = CssBase.EnuStyleName.Width OrElse styleName = CssBase.EnuStyleName.Display Then
          If String.Equals(zoneName, leftCol) Then
            _Synchronize_ColumnsWidth_WrapperPadding(True, columnsName, leftCol, False, styleState, mediaID, element)
          ElseIf String.Equals(zoneName, rightCol) Then
            _Synchronize_ColumnsWidth_WrapperPadding(True, columnsName, rightCol, True, styleState, mediaID, element)
          End If
        End If

      Catch ex As Exception
        OEBug.Capture(ex, True, True, "")
      Finally
        _SynchronizingCSS = False
      End Try
    End Sub

    ''' <summary>
    ''' Mirrors a side column onto the wrapper for the same media and state: the left column sets
    ''' padding-left and the right column sets padding-right, both in the wrapper's free CSS code. A
    ''' column with display none gives a zero padding; otherwise the padding is the CSS text of the
    ''' column's width.
    ''' </summary>
    Private Shared Sub _Synchronize_ColumnsWidth_WrapperPadding(ByVal directionColumnsToPadding As Boolean, ByVal zoneNamePadding As String, ByVal zoneNameColumn As String, ByVal isRightColumn As Boolean, ByVal styleState As StylesManager.StylesZone.EnuStyleState, ByVal mediaKey As String, ByVal element As zenleTro.WebElement.Elements.ElementBase)
      Dim styleZoneWrap As StylesManager.StylesZone = element.StylesSkin.GetZone(zoneNamePadding)
      Dim styleZoneColumn As StylesManager.StylesZone = element.StylesSkin.GetZone(zoneNameColumn)

      If zoneNameColumn Is Nothing OrElse styleZoneWrap Is Nothing Then Exit Sub

      Dim columnStyles As StylesManager.Styles = styleZoneColumn.GetStyles(mediaKey, styleState)
      Dim w As CssItems.CssUnit = columnStyles.Width
      Dim noColumn As Boolean = (columnStyles.Display = CssEnum.Display.none)
      ' The structured Padding is emptied on every run, before the free-code entry is written.
      styleZoneWrap.GetStyles(mediaKey, styleState).Padding.SetCss("")

      If Not isRightColumn Then
        If noColumn Then
          _SetToCustomCSS(styleZoneWrap, styleState, mediaKey, "padding-left", "0")
        Else
          _SetToCustomCSS(styleZoneWrap, styleState, mediaKey, "padding-left", w.ToCss)
        End If
      Else
        If noColumn Then
          _SetToCustomCSS(styleZoneWrap, styleState, mediaKey, "padding-right", "0px")
        Else
          _SetToCustomCSS(styleZoneWrap, styleState, mediaKey, "padding-right", w.ToCss)
        End If
      End If
    End Sub
    ''' <summary>
    ''' Parses "name:value;" text into a dictionary with trimmed keys and values, where later
    ''' duplicates overwrite earlier ones. Pieces that do not split into exactly two parts at ':'
    ''' are skipped, such as the empty piece after a trailing ';' or a value containing a colon.
    ''' Example: "padding-left: 200px; color:red;" gives padding-left=200px and color=red.
    ''' </summary>
    Private Shared Function _SplitCSSFreeCodeAsDictionaty(freeCode As String) As Dictionary(Of String, String)
      Dim ret As New Dictionary(Of String, String)

      If Not String.IsNullOrEmpty(freeCode) Then
        Dim args() As String = freeCode.Split(";")
        For Each arg As String In args
          Dim realArg() As String = arg.Split(":")
          If realArg.Length <> 2 Then
            Continue For
          End If
          ret(realArg(0).Trim) = realArg(1).Trim
        Next
      End If

      Return ret
    End Function
    ''' <summary>
    ''' Joins the entries back as "name:value;" with no spaces, in the dictionary's enumeration
    ''' order.
    ''' </summary>
    Private Shared Function _MergeCSSFreeCodeFromDictionaty(propsDict As Dictionary(Of String, String)) As String
      Dim ret As String = ""
      For Each kv As KeyValuePair(Of String, String) In propsDict
        ret &= kv.Key & ":" & kv.Value & ";"
      Next
      Return ret
    End Function
    ''' <summary>
    ''' Returns an empty string when the property is absent.
    ''' </summary>
    Private Shared Function _GetFromCustomCSS(styleZone As StylesManager.StylesZone, styleState As StylesManager.StylesZone.EnuStyleState, ByVal mediaKey As String, propName As String) As String
      Dim propDict As Dictionary(Of String, String) = _SplitCSSFreeCodeAsDictionaty(styleZone.GetStyles(mediaKey, styleState).FreeCode)
      Dim ret As String = Nothing
      If Not propDict.TryGetValue(propName, ret) Then
        ret = ""
      End If
      Return ret
    End Function
    ''' <summary>
    ''' A read-modify-write of the free code. The property is replaced, or removed when value is
    ''' empty or Nothing, and then the whole text is rebuilt, so pieces skipped during parsing are
    ''' absent from the text written back.
    ''' </summary>
    Private Shared Sub _SetToCustomCSS(styleZone As StylesManager.StylesZone, styleState As StylesManager.StylesZone.EnuStyleState, ByVal mediaKey As String, propName As String, value As String)
      Dim propDict As Dictionary(Of String, String) = _SplitCSSFreeCodeAsDictionaty(styleZone.GetStyles(mediaKey, styleState).FreeCode)
      If Not String.IsNullOrEmpty(value) Then
        propDict(propName) = value
      Else
        propDict.Remove(propName)
      End If
      styleZone.GetStyles(mediaKey, styleState).FreeCode = _MergeCSSFreeCodeFromDictionaty(propDict)
    End Sub
  End Class
  ''' <summary>
  ''' One layout zone: its type, its display name, the text of its size unit, and the grid cells it
  ''' covers as PosFlags.
  ''' </summary>
  Public Class Zone
    Public PosFlags As Integer
    Public ZoneType As EnuZoneType
    Public ZoneName As String
    Public SizeUnit As String
    Public ReadOnly Property IsCentral As Boolean
      Get
        Return (ZoneType = EnuZoneType.Center)
      End Get
    End Property
    Public ReadOnly Property IsHorizontal As Boolean
      Get
        Return (ZoneType = EnuZoneType.Header OrElse ZoneType = EnuZoneType.Footer)
      End Get
    End Property
    ''' <summary>
    ''' Left and Right are vertical here, and so is Undefined, since it is neither central nor
    ''' horizontal.
    ''' </summary>
    Public ReadOnly Property IsVertical As Boolean
      Get
        Return (Not IsCentral AndAlso Not IsHorizontal)
      End Get
    End Property
    ''' <summary>
    ''' AddZone rejects Undefined before construction, so type - 1 stays within the DefaultNames
    ''' indexes 0 to 4.
    ''' </summary>
    Public Sub New(ByVal type As EnuZoneType, ByVal pPosFlags As Integer, ByVal size As zenleTro.WebElement.StylesManager.CssItems.CssUnit)
      Me.ZoneType = type
      Me.PosFlags = pPosFlags
      Me.ZoneName = RenderContainerZones.DefaultNames(type - 1)
      Me.SetSizeUnit(size)
    End Sub
    ''' <summary>
    ''' Recomputes PosFlags from scratch. Each zone first gets one base cell; Back then adds the L
    ''' column (header/footer) or the T row (side columns), and Forth adds R or B. Center gets no
    ''' base cell and stays 0. Examples: Left with Full gives L|M|T|B = 1+16+8+32 = 57, the whole
    ''' left column; Header with None gives T|C = 10, only the top-center cell.
    ''' </summary>
    Public Sub SetByExtendType(extendType As EnuExtendType)
      PosFlags = 0

      'set base position
      Select Case ZoneType
        Case EnuZoneType.Header
          PosFlags += EnuPosFlag.T Or EnuPosFlag.C
        Case EnuZoneType.Footer
          PosFlags += EnuPosFlag.B Or EnuPosFlag.C
        Case EnuZoneType.Left
          PosFlags += EnuPosFlag.L Or EnuPosFlag.M
        Case EnuZoneType.Right
          PosFlags += EnuPosFlag.R Or EnuPosFlag.M
      End Select

      If extendType = EnuExtendType.Back Or extendType = EnuExtendType.Full Then
        Select Case ZoneType
          Case EnuZoneType.Header, EnuZoneType.Footer
            PosFlags += EnuPosFlag.L
          Case EnuZoneType.Left, EnuZoneType.Right
            PosFlags += EnuPosFlag.T
        End Select
      End If

      If extendType = EnuExtendType.Forth Or extendType = EnuExtendType.Full Then
        Select Case ZoneType
          Case EnuZoneType.Center
          Case EnuZoneType.Header, EnuZoneType.Footer
            PosFlags += EnuPosFlag.R
          Case EnuZoneType.Left, EnuZoneType.Right
            PosFlags += EnuPosFlag.B
        End Select
      End If
    End Sub
    Public Sub SetName(ByVal name As String)
      Me.ZoneName = name
    End Sub
    ''' <summary>
    ''' Stores only the unit text ("auto" when the size is auto), not the number.
    ''' </summary>
    Public Sub SetSizeUnit(ByVal size As zenleTro.WebElement.StylesManager.CssItems.CssUnit)
      If size.Auto Then
        SetSizeUnit("auto")
      Else
        SetSizeUnit(CssEnumConverter.UnitToCss(size.Unit))
      End If
    End Sub
    Public Sub SetSizeUnit(ByVal sizeUnit_str As String)
      Me.SizeUnit = sizeUnit_str
    End Sub
    ''' <summary>
    ''' Writes the zone type into every covered cell and leaves other cells untouched, so a zone
    ''' applied later overwrites earlier ones on shared cells.
    ''' </summary>
    Friend Sub ApplyToGrid(ByRef grid As Integer(,))
      FillGrid(grid, Me.PosFlags, Me.ZoneType, -1)
    End Sub
    ''' <summary>
    ''' Sets the covered cells back to Undefined (0) so they count as free.
    ''' </summary>
    Friend Sub RemoveFromGrid(ByRef grid As Integer(,))
      FillGrid(grid, Me.PosFlags, EnuZoneType.Undefined, -1)
    End Sub
    ''' <summary>
    ''' Takes every cell still holding Undefined (0). Since FlagsFromCells ORs row and column bits,
    ''' the result covers all rows and columns that those cells touch.
    ''' </summary>
    Friend Sub ApplyFreeAreaToZone(ByRef grid As Integer(,))
      Me.PosFlags = FlagsFromCells(grid, EnuZoneType.Undefined)
    End Sub
    ''' <summary>
    ''' Defaults to "px" when no unit was set; RenderRecursive writes this value as data-size-unit
    ''' in Editor mode.
    ''' </summary>
    Public Function GetSizeUnit_Str()
      Return If(String.IsNullOrEmpty(Me.SizeUnit), "px", Me.SizeUnit)
    End Function

    ''' <summary>
    ''' True when every bit of the zone lies within the block's bits, meaning all its rows and
    ''' columns belong to the block.
    ''' </summary>
    Friend Function IsInside(gridFlags As Integer) As Boolean
      Return ((PosFlags And gridFlags) = PosFlags)
    End Function
    ''' <summary>
    ''' Returns Horizontal when the zone holds all of the block's column bits, and Vertical when it
    ''' holds all of its row bits; Horizontal is tested first. Example: for block 23 (middle row,
    ''' all columns) and Left 17, the columns 7 vs 1 fail and the rows 16 vs 16 pass, so the result
    ''' is Vertical.
    ''' </summary>
    Friend Function GetFullSizeOrientation(gridFlags As Integer) As EnuOrientation
      If _TestFullDimension(gridFlags And EnuPosFlag.AllHorizontal) Then
        Return EnuOrientation.Horizontal
      ElseIf _TestFullDimension(gridFlags And EnuPosFlag.AllVertical) Then
        Return EnuOrientation.Vertical
      End If
      Return EnuOrientation.Undefined
    End Function
    Private Function _TestFullDimension(ByVal orientationFlags As Integer) As Boolean
      Return ((PosFlags And orientationFlags) = orientationFlags)
    End Function
  End Class

  ''' <summary>
  ''' A node of the layout tree. A leaf names one zone in SingleZone; an inner node holds SubBlocks,
  ''' which are stacked in order or, with IsColumns, placed inside a columns wrapper div.
  ''' </summary>
  Private Class StructureBlock
    Friend PosFlags As Integer = EnuPosFlag.None
    Friend IsColumns As Boolean = False
    Private _SubBlocks As List(Of StructureBlock)
    ''' <summary>
    ''' The list is created on first read, so reading Count never meets Nothing.
    ''' </summary>
    Friend Property SubBlocks As List(Of StructureBlock)
      Get
        If _SubBlocks Is Nothing Then
          _SubBlocks = New List(Of StructureBlock)
        End If
        Return _SubBlocks
      End Get
      Set(value As List(Of StructureBlock))
        _SubBlocks = value
      End Set
    End Property
    Friend AllSubBlocksSingle As Boolean = False
    Friend SingleZone As EnuZoneType = EnuZoneType.Undefined

    Public Sub New(ByVal occupiedArea As Integer)
      PosFlags = occupiedArea
    End Sub
    Public Sub New(ByVal zone As Zone)
      PosFlags = zone.PosFlags
      SingleZone = zone.ZoneType

    End Sub
    Public Sub SetSingleZone(ByVal type As EnuZoneType)
      SingleZone = type

      IsColumns = False
    End Sub
    ''' <summary>
    ''' Lists the zones whose cells all fall inside this block, in the dictionary's enumeration
    ''' order.
    ''' </summary>
    Public Function GetZonesInside(ByVal allZones As Dictionary(Of EnuZoneType, Zone)) As List(Of EnuZoneType)
      Dim ret As New List(Of EnuZoneType)
      For Each kv As KeyValuePair(Of EnuZoneType, Zone) In allZones
        If kv.Value.IsInside(PosFlags) Then
          ret.Add(kv.Key)
        End If
      Next
      Return ret
    End Function
    ''' <summary>
    ''' Returns Undefined as soon as one zone inside fails to span the block's full width or height.
    ''' Otherwise it returns Vertical if a side column is among the zones, and Horizontal if not.
    ''' </summary>
    Public Function IsAllZonesSameOrientation(ByVal allZones As Dictionary(Of EnuZoneType, Zone), Optional ByVal insideZones As List(Of EnuZoneType) = Nothing) As EnuOrientation
      If insideZones Is Nothing Then insideZones = GetZonesInside(allZones)
      If insideZones.Count < 0 Then
        Return EnuOrientation.Undefined
      End If
      Dim orientation As EnuOrientation = EnuOrientation.Horizontal
      For Each type As EnuZoneType In insideZones
        Dim zone As Zone = allZones(type)
        If zone.GetFullSizeOrientation(PosFlags) = EnuOrientation.Undefined Then
          Return EnuOrientation.Undefined
        End If
        If zone.IsVertical Then
          orientation = EnuOrientation.Vertical
        End If
      Next
      Return orientation
    End Function
    Public Function GetFullSizeZones(ByVal allZones As Dictionary(Of EnuZoneType, Zone), Optional ByVal insideZones As List(Of EnuZoneType) = Nothing) As List(Of EnuZoneType)
      Dim ret As New List(Of EnuZoneType)
      If insideZones Is Nothing Then insideZones = GetZonesInside(allZones)
      If insideZones.Count < 0 Then
        Return ret
      End If
      For Each type As EnuZoneType In insideZones
        Dim orientation As EnuOrientation = allZones(type).GetFullSizeOrientation(PosFlags)
        If orientation <> EnuOrientation.Undefined Then
          ret.Add(type)
        End If
      Next
      Return ret
    End Function
    Public Function GetFirstFullSizeZone(ByVal allZones As Dictionary(Of EnuZoneType, Zone), Optional ByVal insideZones As List(Of EnuZoneType) = Nothing) As EnuZoneType
      Dim fullZones As List(Of EnuZoneType) = Me.GetFullSizeZones(allZones, insideZones)
      If fullZones.Count < 1 Then
        Return EnuZoneType.Undefined
      End If
      Return fullZones(0)
    End Function
    ''' <summary>
    ''' Splits this block and returns False when the layout cannot be expressed, which makes
    ''' CreateBlocks and Generate fail. A single zone must match the block exactly. Zones that all
    ''' span the block become sibling leaves, laid out as columns when a side column is among them.
    ''' Otherwise the full-size zones are peeled off, and the cells left over form an inner block
    ''' that is processed recursively.
    ''' </summary>
    Public Function ProcessRecursive(ByVal allZones As Dictionary(Of EnuZoneType, Zone)) As Boolean
      Dim insideZones As List(Of EnuZoneType) = GetZonesInside(allZones)
      If insideZones Is Nothing OrElse insideZones.Count < 1 Then
        Return False
      End If
      ' Sorting by enum value yields Header, Left, Center, Right, Footer, which is the
      ' top-to-bottom and left-to-right order used for rendering.
      insideZones.Sort()

      Dim firstZone As Zone = allZones(insideZones(0))

      If insideZones.Count = 1 Then
        If firstZone.PosFlags <> Me.PosFlags Then
          Return False
        End If
        SetSingleZone(firstZone.ZoneType)
        Return True
      End If

      Dim orientation As EnuOrientation = IsAllZonesSameOrientation(allZones, insideZones)
      If orientation <> EnuOrientation.Undefined Then
        IsColumns = (orientation = EnuOrientation.Vertical)
        AllSubBlocksSingle = True
        For Each type As EnuZoneType In insideZones
          Dim zone As Zone = allZones(type)
          Dim subSteps As New StructureBlock(zone)
          Me.SubBlocks.Add(subSteps)
        Next
        Return True
      End If

      Dim fullSizeZones As List(Of EnuZoneType) = GetFullSizeZones(allZones, insideZones)
      ' A block whose lowest full-size zone is Center cannot be split this way.
      If fullSizeZones.Count = 0 OrElse fullSizeZones(0) = EnuZoneType.Center Then
        Return False
      End If
      fullSizeZones.Sort()

      Dim fullsizeZone As Zone = allZones(fullSizeZones(0))
      Dim lis As New List(Of Zone)
      Dim lisBlocks As New List(Of StructureBlock)

      ' Marks the block's own cells with 1, then clears the peeled zones' cells to 0; the cells
      ' still at 1 form the inner block. Example: with Header 15 and Footer 39 inside block 63,
      ' only the middle row remains, giving 16+1+2+4 = 23.
      Dim grid(2, 2) As Integer
      RenderContainerZones.FillGrid(grid, Me.PosFlags)

      For Each type As EnuZoneType In fullSizeZones
        Dim zone As Zone = allZones(type)
        lis.Add(zone)
        lisBlocks.Add(New StructureBlock(zone))
        zone.RemoveFromGrid(grid)
      Next

      Dim rCenter As New StructureBlock(RenderContainerZones.FlagsFromCells(grid, 1))
      Dim rcenterRet As Boolean = rCenter.ProcessRecursive(allZones)
      If Not rcenterRet Then
        Return False
      End If
      ' With two full-size zones, the lower-valued one goes before the inner block and the other
      ' goes after, giving for example Header, middle, Footer.
      If lisBlocks.Count > 1 Then
        Me.SubBlocks.Add(lisBlocks(0))
        Me.SubBlocks.Add(rCenter)
        Me.SubBlocks.Add(lisBlocks(1))
      Else
        ' A single Header or Left goes first; a single Footer or Right follows the inner block.
        If fullSizeZones(0) = EnuZoneType.Header Or fullSizeZones(0) = EnuZoneType.Left Then
          Me.SubBlocks.Add(lisBlocks(0))
          Me.SubBlocks.Add(rCenter)
        Else
          Me.SubBlocks.Add(rCenter)
          Me.SubBlocks.Add(lisBlocks(0))
        End If
      End If
      ' Peeling off a side column places the children side by side, while peeling off a header or
      ' footer stacks them.
      IsColumns = fullsizeZone.IsVertical

      Return True
    End Function
    ''' <summary>
    ''' Writes the tree depth first. A leaf renders its zone through the element, an inner block
    ''' with fewer than two children renders nothing, and a columns block wraps its children in a
    ''' div that carries the columns class.
    ''' </summary>
    Public Sub RenderRecursive(ByVal allZones As Dictionary(Of EnuZoneType, Zone), ByVal writer As HtmlWriter, renderMode As Page.EnuTypeRenderMode, ByVal elementWithZones As zenleTro.WebElement.Elements.ElementZonables)
      If allZones Is Nothing OrElse allZones.Count = 0 OrElse PosFlags = EnuPosFlag.None Then
        Exit Sub
      End If
      If SingleZone = EnuZoneType.Undefined AndAlso SubBlocks.Count < 2 Then
        Exit Sub
      End If

      If SingleZone <> EnuZoneType.Undefined Then
        Dim addAttributes As Dictionary(Of String, String) = Nothing
        ' The size unit attribute is written only in Editor mode.
        If renderMode = Page.EnuTypeRenderMode.Editor Then
          addAttributes = New Dictionary(Of String, String)
          addAttributes("data-size-unit") = allZones(SingleZone).GetSizeUnit_Str
        End If
        elementWithZones.RenderZone(writer, allZones(SingleZone).ZoneName, Nothing, Nothing, Nothing, addAttributes)
        Exit Sub
      End If

      If Me.IsColumns Then
        ' These are True when the first child is the Left zone and the last child is the Right
        ' zone, and the modifiers are added when they are False. Left, Center, Right therefore
        ' gives just "OESZ_Wrap_Columns", while Center, Right adds "OESZ_Wrap_Columns_NoLeft".
        Dim firstContainerNoLeftColumn As Boolean = (Me.SubBlocks(0).SingleZone = EnuZoneType.Left)
        Dim lastContainerNoRightColumn As Boolean = (Me.SubBlocks(Me.SubBlocks.Count - 1).SingleZone = EnuZoneType.Right)
        Dim customClass As String = ""

        customClass = " " & CClass_StyleZone_Columns

        If Not firstContainerNoLeftColumn Then
          customClass &= " " & CClass_Modifier_ColumnNoLeft
        End If
        If Not lastContainerNoRightColumn Then
          customClass &= " " & CClass_Modifier_ColumnNoRight
        End If

        If String.IsNullOrEmpty(customClass) Then
          Exit Sub
        End If

        customClass = CClass_ColumnWrapper & customClass

        writer.WriteOpenTag("div")
        writer.WriteAttribute("class", customClass.Trim)
        writer.WriteCloseTag()

        For Each block As StructureBlock In Me.SubBlocks
          block.RenderRecursive(allZones, writer, renderMode, elementWithZones)
        Next

        writer.WriteEndTag("div", False)
      Else
        For Each block As StructureBlock In Me.SubBlocks
          block.RenderRecursive(allZones, writer, renderMode, elementWithZones)
        Next
      End If

    End Sub
  End Class

  ''' <summary>
  ''' Zones keyed by type; adding a zone whose type already exists replaces the old one.
  ''' </summary>
  Private _Zones As Dictionary(Of EnuZoneType, Zone)
  ''' <summary>
  ''' Searches linearly by display name and returns Nothing when no zone has that name.
  ''' </summary>
  Default Public ReadOnly Property ContentZone(ByVal name As String) As Zone
    Get
      If _Zones Is Nothing Then
        Me.Reset()
      End If
      For Each zone As Zone In _Zones.Values
        If String.Equals(zone.ZoneName, name) Then
          Return zone
        End If
      Next
      Return Nothing
    End Get
  End Property
  Default Public ReadOnly Property ContentZone(ByVal type As EnuZoneType) As Zone
    Get
      If _Zones Is Nothing Then
        Me.Reset()
      End If
      Dim zone As Zone = Nothing
      _Zones.TryGetValue(type, zone)
      Return zone
    End Get
  End Property

  ''' <summary>
  ''' Root of the layout tree. Generate builds it, and Render reuses it until Reset clears it.
  ''' </summary>
  Private _TopBlock As StructureBlock
  ''' <summary>
  ''' dataZones is handed to SetZones, which takes a SectionsMedia.
  ''' </summary>
  Public Sub New(Optional ByVal dataZones As Object = Nothing)
    If dataZones Is Nothing Then
      Me.Reset()
    Else
      Me.SetZones(dataZones)
    End If
  End Sub
  Private Sub Reset()
    _Zones = New Dictionary(Of EnuZoneType, Zone)
    _TopBlock = Nothing
  End Sub

  ''' <summary>
  ''' Rebuilds the zones from the sections. Extend settings come from the DEFAULT media only. Each
  ''' activated panel of each activated media adds its zone, and the first media in GetAllKey order
  ''' that activates a panel supplies that zone's size. Returns False when sections is Nothing or
  ''' when DEFAULT is missing or inactive.
  ''' </summary>
  Public Function SetZones(sections As SectionsMedia) As Boolean
    Reset()
    If sections Is Nothing Then
      Return False
    End If

    With sections
      Dim medias As List(Of String) = .GetAllKey
      'USE DEFAULT
      Dim defValue As SectionsData = .GetSectionsData("DEFAULT")
      If defValue Is Nothing OrElse Not defValue.Activated Then Return False

      Dim names() As Integer = RenderContainerZones.ArraySectionPanels
      Dim sValue As SectionsData = defValue
      Dim CLR_ExtendPanel As New Dictionary(Of EnuZoneType, EnuExtendType)
      CLR_ExtendPanel(EnuZoneType.Center) = EnuExtendType.None
      ' Each corner goes to either its horizontal or its vertical neighbour: ExtendTopLeft = Left
      ' adds Back (1) to Header, while ExtendTopLeft = Top adds Back to the left column. A Header
      ' extended on both sides gets 1 + 2 = Full.
      CLR_ExtendPanel(EnuZoneType.Header) = IIf(sValue.ExtendTopLeft = SectionsData.EnuExtendTopLeft.Left, 1, 0) + IIf(sValue.ExtendTopRight = SectionsData.EnuExtendTopRight.Right, 2, 0)
      CLR_ExtendPanel(EnuZoneType.Footer) = IIf(sValue.ExtendBottomLeft = SectionsData.EnuExtendBottomLeft.Left, 1, 0) + IIf(sValue.ExtendBottomRight = SectionsData.EnuExtendBottomRight.Right, 2, 0)
      CLR_ExtendPanel(EnuZoneType.Left) = IIf(sValue.ExtendTopLeft = SectionsData.EnuExtendTopLeft.Top, 1, 0) + IIf(sValue.ExtendBottomLeft = SectionsData.EnuExtendBottomLeft.Bottom, 2, 0)
      CLR_ExtendPanel(EnuZoneType.Right) = IIf(sValue.ExtendTopRight = SectionsData.EnuExtendTopRight.Top, 1, 0) + IIf(sValue.ExtendBottomRight = SectionsData.EnuExtendBottomRight.Bottom, 2, 0)
      For Each key As String In medias
        Dim mediaData As SectionsData = .GetSectionsData(key)

        If Not mediaData.Activated Then
          Continue For
        End If
        For i = 0 To names.Length - 1
          Dim sectionData As SectionData = mediaData.GetSectionData(names(i))
          If Not sectionData.Activated Then
            Continue For
          End If
          Dim zoneType As EnuZoneType = RenderContainerZones._ZoneTypeFromPanel(sectionData.Name)
          If _Zones.ContainsKey(zoneType) Then
            Continue For
          End If

          Dim extend As EnuExtendType = CLR_ExtendPanel(zoneType)
          Me.AddZone(zoneType, sectionData.CssSize(False), extend)
        Next
      Next
    End With
    Return True
  End Function
  ''' <summary>
  ''' Center ignores the extend type and flags, because Generate gives it whatever cells the other
  ''' zones leave free. Other zones use posFlags when given, and otherwise flags derived from
  ''' extendType.
  ''' </summary>
  Public Function AddZone(ByVal type As EnuZoneType, ByVal size As zenleTro.WebElement.StylesManager.CssItems.CssUnit, Optional ByVal extendType As EnuExtendType = EnuExtendType.None, Optional ByVal posFlags As Integer = EnuPosFlag.None) As Zone
    If type = EnuZoneType.Undefined Then
      Return Nothing
    End If
    If type = EnuZoneType.Center Then
      extendType = EnuExtendType.None
      posFlags = EnuPosFlag.None
    End If
    Dim newZone As Zone = _AddZone(type, posFlags, size)
    If posFlags = EnuPosFlag.None And type <> EnuZoneType.Center Then
      newZone.SetByExtendType(extendType)
    End If
    Return newZone
  End Function
  Private Function _AddZone(ByVal type As EnuZoneType, ByVal posFlags As Integer, ByVal size As zenleTro.WebElement.StylesManager.CssItems.CssUnit) As Zone
    Dim newZone As Zone = New Zone(type, posFlags, size)
    _Zones(type) = newZone
    Return newZone
  End Function
  ''' <summary>
  ''' Paints all zones onto a zeroed 3x3 grid, gives Center the unclaimed cells, then builds the
  ''' tree over the whole area (All = 63). Returns False when ProcessRecursive rejects the layout.
  ''' Without a Center zone, the call on Nothing throws, and the handler logs the exception and also
  ''' returns False.
  ''' </summary>
  Public Function Generate() As Boolean
    Try
      Dim centr As Zone = Me(EnuZoneType.Center)
      Dim grid(2, 2) As Integer
      For Each zonX As Zone In _Zones.Values
        zonX.ApplyToGrid(grid)
      Next
      centr.ApplyFreeAreaToZone(grid)
      _TopBlock = CreateBlocks(EnuPosFlag.All)
      If _TopBlock Is Nothing Then
        Return False
      End If
      Return True
    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Generates the tree on first use; exceptions are logged and nothing more is written.
  ''' </summary>
  Public Sub Render(ByVal writer As HtmlWriter, ByVal renderMode As Page.EnuTypeRenderMode, ByVal elementWithZones As zenleTro.WebElement.Elements.ElementZonables)
    Try
      If _TopBlock Is Nothing Then
        If Not Generate() Then
          Exit Sub
        End If
      End If
      _TopBlock.RenderRecursive(Me._Zones, writer, renderMode, elementWithZones)
    Catch ex As Exception
      OEBug.Capture(ex, True, True, "")
    End Try
  End Sub
  ''' <summary>
  ''' Returns Nothing for an empty area or when the area cannot be split into blocks.
  ''' </summary>
  Private Function CreateBlocks(ByVal occupiedArea As Integer) As StructureBlock
    If occupiedArea = EnuPosFlag.None Then
      Return Nothing
    End If

    Dim firstBlock As New StructureBlock(occupiedArea)
    If Not firstBlock.ProcessRecursive(Me._Zones) Then
      Return Nothing
    End If

    Return firstBlock
  End Function

  ''' <summary>
  ''' A cell counts as inside when both its row bit and its column bit are in posFlags. Inside cells
  ''' get fillValue and outside cells get emptyValue; a negative value leaves those cells unchanged.
  ''' Example: posFlags 23 with fillValue 1 sets the middle row to 1.
  ''' </summary>
  Private Shared Sub FillGrid(ByRef grid As Integer(,), ByVal posFlags As Integer, Optional ByVal fillValue As Integer = 1, Optional emptyValue As Integer = -1)
    For row = 0 To _FlagsRows.Length - 1
      For col = 0 To _FlagsCols.Length - 1
        Dim flag As Integer = _FlagsRows(row) + _FlagsCols(col)
        If (flag And posFlags) = flag Then
          If fillValue >= 0 Then
            grid(row, col) = fillValue
          End If
        ElseIf emptyValue >= 0 Then
          grid(row, col) = emptyValue
        End If
      Next
    Next
  End Sub
  ''' <summary>
  ''' ORs the row and column bits of every cell equal to searchValue; for example, when only cell
  ''' (1,1) is 0, the result is M|C = 18.
  ''' </summary>
  Private Shared Function FlagsFromCells(ByRef grid As Integer(,), Optional ByVal searchValue As Integer = 0) As Integer
    Dim flags As Integer = EnuPosFlag.None

    For row = 0 To _FlagsRows.Length - 1
      For col = 0 To _FlagsCols.Length - 1
        If grid(row, col) = searchValue Then
          Dim flag As Integer = _FlagsRows(row) + _FlagsCols(col)
          flags = flags Or flag
        End If
      Next
    Next

    Return flags
  End Function


End Class

End Namespace
