' Holds the settings of one named panel inside a SectionsData: its activation state, CSS position
' mode, size and overflow. Activation has three states, and Inherited resolves through
' ParentSectionData up the chain, falling back to the constructor's default when there is no
' parent. In a SectionsData that is not the default one, position mode is read from the section of
' the same name in the DEFAULT SectionsData of the same SectionsMedia. Setters change state only
' when the new value differs from the current one, and then set Updated. Activation changes are
' also raised as ActivateChanged and passed on to the owning SectionsData.
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.Common
    <Serializable>
    Public Class SectionData
        ''' <summary>
        ''' Owning collection; the RealActivated setter notifies it and PositionMode reaches the
        ''' media's DEFAULT data through it.
        ''' </summary>
        Private _SectionsData As SectionsData

        ''' <summary>
        ''' One instance shared by every SectionData; the size getter returns it for inherited
        ''' sizes, so modifying it would change what every such call returns.
        ''' </summary>
        Private Shared _CEmptyCSSUnit As New CssUnit()

        ''' <summary>
        ''' Inherited means the effective value is taken from the parent section, or from the
        ''' default when there is no parent.
        ''' </summary>
        Enum EnuState
            Disabled = 0
            Activated = 1
            Inherited = 2
        End Enum

        Private _Name As SectionsData.EnuPanelName

        ''' <summary>
        ''' Starts as Inherited, so a new section follows its parent until it is set explicitly.
        ''' </summary>
        Private _Activated As EnuState = EnuState.Inherited
        ''' <summary>
        ''' Used only when the state is Inherited and there is no parent.
        ''' </summary>
        Private _DefaultActivated As Boolean
        Private _PositionMode As CssEnum.PositionMode = CssEnum.PositionMode.absolute
        Private _CssSize As CssUnit
        Private _CssOverflowY As CssEnum.Overflow = CssEnum.Overflow.novalue
        Private _CssOverflowX As CssEnum.Overflow = CssEnum.Overflow.novalue

        Private _Deserialise_NoNeedCorrectOverflow = True

        <NonSerialized>
        Public Event ActivateChanged(value As Boolean)

        ''' <summary>
        ''' Set by every setter on a real change; nothing in this class clears it.
        ''' </summary>
        <NonSerialized>
        Private _Updated As Boolean
        Public ReadOnly Property Updated As Boolean
            Get
                Return Me._Updated
            End Get
        End Property


        ''' <summary>
        ''' Not serialized, so after loading it is Nothing until reassigned, and inherited lookups
        ''' fall back to _DefaultActivated until then.
        ''' </summary>
        <NonSerialized>
        Private _ParentSectionData As SectionData
        Public Property ParentSectionData As SectionData
            Get
                Return Me._ParentSectionData
            End Get
            Set(value As SectionData)
                Me._ParentSectionData = value
            End Set
        End Property

        Public ReadOnly Property SectionsData As SectionsData
            Get
                Return Me._SectionsData
            End Get
        End Property

        Public ReadOnly Property Name As SectionsData.EnuPanelName
            Get
                Return Me._Name
            End Get
        End Property

        Public Property RealActivated As EnuState
            Get
                ' Branch order matters: a ROOT section with no parent and an Inherited state
                ' returns its default here, not Activated. Example: ROOT built with
                ' defaultActivated False and no parent gives Disabled.
                If Me._ParentSectionData Is Nothing AndAlso Me._Activated = EnuState.Inherited Then
                    If Me._DefaultActivated Then
                        Return EnuState.Activated
                    Else
                        Return EnuState.Disabled
                    End If
                ElseIf Me._Name = SectionsData.EnuPanelName.ROOT Then
                    Return EnuState.Activated
                Else
                    ' This may still be Inherited; the Activated property resolves it through the
                    ' parents.
                    Return Me._Activated
                End If
            End Get
            Set(value As EnuState)
                ' Compares against the raw stored state, not the resolved one, so switching from
                ' Inherited to an explicit state that resolves to the same value still raises the
                ' events.
                If value <> Me._Activated Then
                    Me._Activated = value
                    ' The event's Boolean argument receives the enum converted, so Disabled gives
                    ' False and both Activated and Inherited give True.
                    RaiseEvent ActivateChanged(value)
                    Me._SectionsData.RaiseActivateChanged(Me.Name)
                    Me._Updated = True
                End If
            End Set
        End Property

        Public ReadOnly Property Activated As Boolean
            Get
                ' Walks up the parent chain recursively until it finds an explicit state or
                ' reaches a parentless section, whose default decides.
                If Me._Activated = EnuState.Inherited Then
                    If Me._ParentSectionData IsNot Nothing Then
                        Return Me._ParentSectionData.Activated
                    Else
                        Return Me._DefaultActivated
                    End If
                Else
                    Return Me._Activated = EnuState.Activated
                End If
            End Get
        End Property

        Public Property PositionMode As CssEnum.PositionMode
            Get
                If Not Me._SectionsData.IsDefault Then
                    ' Any non-default SectionsData defers to the DEFAULT SectionsData's section of
                    ' the same name.
                    Return Me._SectionsData.SectionsMedia.GetSectionsData("DEFAULT").GetSectionData(Me.Name).PositionMode
                Else
                    If Me._ParentSectionData Is Nothing Then
                        Return Me._PositionMode
                    Else
                        Return Me._ParentSectionData.PositionMode
                    End If
                End If
            End Get
            Set(value As CssEnum.PositionMode)
                ' Compares with the effective value, so assigning the value already inherited
                ' leaves the field and Updated unchanged.
                If value <> Me.PositionMode Then
                    Me._PositionMode = value
                    Me._Updated = True
                End If
            End Set
        End Property

        Public Property CssSize(Optional nullIfInherited As Boolean = False) As CssUnit
            Get
                ' Only a section with a parent and an Inherited state reports the shared empty
                ' unit; otherwise its own size is returned.
                If nullIfInherited = True AndAlso Me._ParentSectionData IsNot Nothing AndAlso Me.RealActivated = EnuState.Inherited Then
                    Return _CEmptyCSSUnit
                Else
                    ' Recreated lazily when the stored size is Nothing, so callers never receive
                    ' Nothing here.
                    If Me._CssSize Is Nothing Then
                        Me._CssSize = New CssUnit()
                    End If

                    Return Me._CssSize
                End If
            End Get
            Set(value As CssUnit)
                ' Equality is judged by the generated CSS text, not by object identity.
                If value.ToCss <> Me.CssSize.ToCss Then
                    Me._CssSize = value
                    Me._Updated = True
                End If
            End Set
        End Property

        Public Property CssOverflowY(Optional nullIfInherited As Boolean = False) As CssEnum.Overflow
            Get
                If Me._ParentSectionData IsNot Nothing AndAlso Me.RealActivated = EnuState.Inherited AndAlso nullIfInherited = True Then
                    Return CssEnum.Overflow.novalue
                Else
                    ' The one-time overflow correction runs before the first read, and so also
                    ' before the setter's comparison.
                    Me._CorrectOverflowInOldBetaProjects()
                    Return Me._CssOverflowY
                End If
            End Get
            Set(value As CssEnum.Overflow)
                If value <> Me.CssOverflowY Then
                    Me._CssOverflowY = value
                    Me._Updated = True
                End If
            End Set
        End Property

        Public Property CssOverflowX(Optional nullIfInherited As Boolean = False) As CssEnum.Overflow
            Get
                If Me._ParentSectionData IsNot Nothing AndAlso Me.RealActivated = EnuState.Inherited AndAlso nullIfInherited = True Then
                    Return CssEnum.Overflow.novalue
                Else
                    Me._CorrectOverflowInOldBetaProjects()
                    Return Me._CssOverflowX
                End If
            End Get
            Set(value As CssEnum.Overflow)
                If value <> Me.CssOverflowX Then
                    Me._CssOverflowX = value
                    Me._Updated = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Every section except ROOT starts with a size of 50px; ROOT keeps an empty CssUnit.
        ''' </summary>
        Public Sub New(panelName As SectionsData.EnuPanelName, sectionsData As SectionsData, Optional defaultActivated As Boolean = False)
            MyBase.New()

            Me._Name = panelName
            Me._SectionsData = sectionsData
            Me._DefaultActivated = defaultActivated

            Me._CssSize = New CssUnit()
            If panelName <> SectionsData.EnuPanelName.ROOT Then
                Me._CssSize.SetCss("50px")
            End If
        End Sub

        Private Sub _CorrectOverflowInOldBetaProjects()
            'Old beta project may have value "auto" instead of "novalue, must be corrected the first load noly
            If Not Me._Deserialise_NoNeedCorrectOverflow Then
                Me._Deserialise_NoNeedCorrectOverflow = True

                If Me._CssOverflowX = CssEnum.Overflow.auto Then
                    Me._CssOverflowX = CssEnum.Overflow.novalue
                End If
                If Me._CssOverflowY = CssEnum.Overflow.auto Then
                    Me._CssOverflowY = CssEnum.Overflow.novalue
                End If
            End If
        End Sub
    End Class
End Namespace
