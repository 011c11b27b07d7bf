' Holds the settings of one style zone: its names, description, level, flags, ordering, preview
' image and CSS hooks, laid out for a property grid through browsable and localized category, name
' and description attributes. Constructors fill the fields directly. One constructor takes only a
' name. One builds the fixed base zones from an enum value plus an order, filling text from
' localized resources. Two public ones make standard-level zones. The preview setter accepts only
' 48x48 bitmaps, and ToString returns the name so lists and the grid show it.
Imports System.Drawing.Design
Imports System.ComponentModel

Imports System.ComponentModel.Design
Imports System.Design
Imports Newtonsoft
Imports zenleTro.WebElement.Common


Namespace WebElement.StylesManager

    <Serializable(), DefaultProperty("Name")> _
  Public Class ConfigStylesZone

        ''' <summary>
        ''' Created up front and re-created by the property getter whenever it is Nothing, so
        ''' readers of UIDisabledRibbon always get a list.
        ''' </summary>
        Private _UIDisabledRibbon As New List(Of StylesZone.EnuDisabledRibbonType)
        Private _Preview As System.Drawing.Bitmap
        ''' <summary>
        ''' Set only by the four-argument constructor and exposed read-only, so it cannot change
        ''' after construction.
        ''' </summary>
        Private _HideFromEditorJS As Boolean

    ' ------------------------------------------------------------------------------------------------------
        Friend Sub New(ByVal name As String)
            ' Only the name is set here. Level keeps its enum default rather than Standard, and
            ' every other property keeps its type default.
            _Name = name
        End Sub

        ''' <summary>
        ''' Order is stored for every value. An enum value that matches no Case below leaves Name,
        ''' FullName and Description as Nothing.
        ''' </summary>
        Friend Sub New(ByVal baseZoneName As StylesSkinBase.EnuBaseZoneName, ByVal order As Integer)
            _Order = order

            Select Case baseZoneName

                ' The base zone does not set Level, so it keeps the enum default while the other
                ' base zones are Advanced or Hidden.
                Case StylesSkinBase.EnuBaseZoneName.BaseDiv
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0001
                    _Description = My.Resources.Text.Other._0042
                    _GlobalEvent = True

                ' The content zone is the only base zone marked Advanced.
                Case StylesSkinBase.EnuBaseZoneName.DivContent
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0006
                    _Description = My.Resources.Text.Other._0051
                    _Level = StylesZone.EnuLevel.Advanced
                    _GlobalEvent = True

                ' Each left and right column zone, 1 to 4, follows the same pattern: Hidden level,
                ' GlobalEvent on, and its own resource strings.
                Case StylesSkinBase.EnuBaseZoneName.DivLeft1
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0002
                    _Description = My.Resources.Text.Other._0043
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivLeft2
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0003
                    _Description = My.Resources.Text.Other._0044
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivLeft3
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0004
                    _Description = My.Resources.Text.Other._0045
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivLeft4
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0005
                    _Description = My.Resources.Text.Other._0046
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True


                Case StylesSkinBase.EnuBaseZoneName.DivRight1
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0007
                    _Description = My.Resources.Text.Other._0047
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivRight2
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0008
                    _Description = My.Resources.Text.Other._0048
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivRight3
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0009
                    _Description = My.Resources.Text.Other._0049
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

                Case StylesSkinBase.EnuBaseZoneName.DivRight4
                    _Name = baseZoneName.ToString
                    _FullName = My.Resources.Text.WebElement._0010
                    _Description = My.Resources.Text.Other._0050
                    _Level = StylesZone.EnuLevel.Hidden
                    _GlobalEvent = True

            End Select
        End Sub


        ''' <summary>
        ''' Zones made through the public constructors always start at Standard level, unlike the
        ''' Friend constructors.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal fullName As String, ByVal description As String)
            _Name = name
            _FullName = fullName
            _Description = description
            _Level = StylesZone.EnuLevel.Standard
        End Sub

        Public Sub New(ByVal name As String, ByVal fullName As String, ByVal description As String, ByVal hideFromEditorJS As Boolean)
            ' Chains to the three-argument constructor first, so the name, texts and Standard
            ' level are set before the editor flag.
            Me.New(name, fullName, description)
            _HideFromEditorJS = hideFromEditorJS
        End Sub

        ' ------------------------------------------------------------------------------------------------------

    <LocalizableCatAtt("_Att27"), _
    LocalizableNameAtt("_0138_N"), _
    LocalizableDescrAtt("_0138_D"), _
    System.ComponentModel.ParenthesizePropertyName(True)> _
    Overridable Property Name As String

        <Browsable(False)>
        Property FullName As String

        <Browsable(False)>
        Property Description As String

        ''' <summary>
        ''' The getter never returns Nothing, even after Nothing has been assigned through the
        ''' setter.
        ''' </summary>
        <LocalizableCatAtt("_Att28"), _
   LocalizableNameAtt("_0143_N"), _
   LocalizableDescrAtt("_0143_D")>
        Property UIDisabledRibbon As List(Of StylesZone.EnuDisabledRibbonType)
            Get
                If _UIDisabledRibbon Is Nothing Then
                    _UIDisabledRibbon = New List(Of StylesZone.EnuDisabledRibbonType)
                End If
                Return _UIDisabledRibbon
            End Get
            Set(ByVal value As List(Of StylesZone.EnuDisabledRibbonType))
                ' Nothing is accepted here. The next read replaces it with a fresh empty list,
                ' dropping nothing of value.
                _UIDisabledRibbon = value
            End Set
        End Property

        <LocalizableCatAtt("_Att28"), _
        LocalizableNameAtt("_0139_N"), _
        LocalizableDescrAtt("_0139_D")> _
  Public Property GlobalEvent As Boolean

        <LocalizableCatAtt("_Att28"), _
        LocalizableNameAtt("_0140_N"), _
        LocalizableDescrAtt("_0140_D")> _
        Public Property Level As StylesZone.EnuLevel

        <LocalizableCatAtt("_Att28"), _
      LocalizableNameAtt("_0141_N"), _
      LocalizableDescrAtt("_0141_D")> _
Public Property NoSaveInModel As Boolean

        <LocalizableCatAtt("_Att28"), _
 LocalizableNameAtt("_0142_N"), _
 LocalizableDescrAtt("_0142_D")> _
Public Property IsLink As Boolean

        ''' <summary>
        ''' Has no localized attributes, so the property grid shows it under its plain property
        ''' name.
        ''' </summary>
        Public Property AutoCenter As StylesZone.EnuCenter

        ''' <summary>
        ''' Hidden from the grid. Only the base-zone constructor sets it, so other zones keep 0
        ''' unless a caller assigns it.
        ''' </summary>
        <Browsable(False)>
        Property Order As Integer

        <LocalizableCatAtt("_Att27"), _
   LocalizableNameAtt("_0144_N"), _
   LocalizableDescrAtt("_0144_D")> _
    Public Property Preview As System.Drawing.Bitmap
        Get
            Return _Preview
        End Get
        Set(ByVal value As System.Drawing.Bitmap)
            ' Rejects any non-Nothing bitmap whose width or height is not 48. For example, a 48x32
            ' image shows the error box and is discarded. Assigning Nothing passes the check and
            ' clears the preview.
            If Not value Is Nothing AndAlso (Not value.Width = 48 Or Not value.Height = 48) Then
                MsgBox(My.Resources.Text.Other._0252, vbCritical)
                ' Leaving early keeps the previous preview unchanged instead of storing the
                ' wrong-sized image.
                Exit Property
            End If
            _Preview = value
        End Set
    End Property

        <Browsable(False)>
        Public Property UserCssClass As String

        ''' <summary>
        ''' Visible only inside the assembly and read-only, so the value chosen at construction is
        ''' final.
        ''' </summary>
        Friend ReadOnly Property HideFromEditorJS As Boolean
            Get
                Return _HideFromEditorJS
            End Get
        End Property


        Public Property CustomCSSSelector As String

        Public Overrides Function ToString() As String
            ' Returns Nothing when no name was set, for example after the base-zone constructor is
            ' given an unmatched enum value.
            Return Name
        End Function


    End Class

End Namespace
