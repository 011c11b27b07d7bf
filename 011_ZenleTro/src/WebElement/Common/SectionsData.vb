' Holds the layout settings of one element for one media key: five panel sections (Content, Left,
' Top, Right, Bottom) plus four corner settings, each naming one of the two sides that meet at
' that corner. Each corner is resolved in layers. The public Extend* property returns the parent's
' value when both adjacent panels inherit their activation, otherwise the Real* value. The Real*
' value is fixed when an adjacent panel is inactive, and otherwise comes from the stored field.
' Real* setters use FullExtendedCount to refuse any change that would leave no side fully
' extended. Setting ParentSectionsData links each section to the parent's section of the same
' panel.
#Region " Imports "

Imports zenleTro.Modules

#End Region

Namespace WebElement.Common

    ''' <summary>
    ''' Only the fields without NonSerialized are stored. After deserialization the parent link and
    ''' media query cache are Nothing, _Updated is False, and no event handlers are attached.
    ''' </summary>
    <Serializable()>
    Public Class SectionsData

#Region " Enumerations "

        ''' <summary>
        ''' Only the first five names are keys of _Sections; ROOT has no SectionData entry.
        ''' </summary>
        Public Enum EnuPanelName
            Content
            Left
            Top
            Right
            Bottom
            ''' <summary>
            ''' The element itself, parent of the five panels; always activated.
            ''' </summary>
            ROOT
        End Enum

        ''' <summary>
        ''' Each corner enum lists the two sides meeting at that corner; the FullExtended* tests
        ''' below decide which stored values make a side count as fully extended.
        ''' </summary>
        Public Enum EnuExtendTopLeft
            Left
            Top
        End Enum

        Public Enum EnuExtendTopRight
            Right
            Top
        End Enum

        Public Enum EnuExtendBottomRight
            Right
            Bottom
        End Enum

        Public Enum EnuExtendBottomLeft
            Left
            Bottom
        End Enum

#End Region

#Region " Private Variables "

        Private _SectionsMedia As SectionsMedia
        Private _KeyName As String

        ''' <summary>
        ''' Filled with exactly five entries in the constructor and never added to or removed from
        ''' afterwards in this class.
        ''' </summary>
        Private _Sections As Dictionary(Of EnuPanelName, SectionData)
        Private _Selected As EnuPanelName

        Private _Activated As Boolean
        Private _IsDefault As Boolean

        Private _ExtendTopLeft As EnuExtendTopLeft
        Private _ExtendTopRight As EnuExtendTopRight
        Private _ExtendBottomLeft As EnuExtendBottomLeft
        Private _ExtendBottomRight As EnuExtendBottomRight

        ''' <summary>
        ''' Set only by the corner setters; the Updated property also consults every section's own
        ''' flag.
        ''' </summary>
        <NonSerialized>
        Private _Updated As Boolean

#End Region

#Region " Public Events "

        <NonSerialized>
        Public Event ExtendChanged()
        <NonSerialized>
        Public Event ActivateChanged(panelName As EnuPanelName)
        <NonSerialized>
        Public Event SelectedChanged(oldValue As EnuPanelName, newValue As EnuPanelName)

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' True as soon as this object or any one of its five sections reports a change.
        ''' </summary>
        Public ReadOnly Property Updated As Boolean
            Get
                If _Updated Then
                    Return True
                End If
                For Each entry In _Sections
                    If entry.Value.Updated = True Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Assigning a parent also re-points each section's ParentSectionData to the parent's
        ''' section for the same panel; assigning Nothing clears all five links.
        ''' </summary>
        Public Property ParentSectionsData As SectionsData
            Get
                Return _ParentSectionsData
            End Get

            Set(value As SectionsData)
                _ParentSectionsData = value
                If value IsNot Nothing Then
                    For Each entry In _Sections
                        entry.Value.ParentSectionData = value.GetSectionData(entry.Key)
                    Next
                Else
                    For Each entry In _Sections
                        entry.Value.ParentSectionData = Nothing
                    Next
                End If
            End Set
        End Property

#Region " Extend can be extended on 2 borders (top, left, bottom, right) "

        ''' <summary>
        ''' Counts how many sides would be fully extended if the corner named by prty took value,
        ''' using the effective values of the other three corners. Example: TL=Left, TR=Right,
        ''' BL=Left, BR=Bottom gives 1 (only Top); proposing TopLeft=Top gives 0, which the setter
        ''' rejects. A prty matching none of the four names leaves all corners unchanged.
        ''' </summary>
        Public Function FullExtendedCount(prty As String, value As Integer) As Integer

            Dim topLeft As EnuExtendTopLeft = Me.ExtendTopLeft
            Dim bottomLeft As EnuExtendBottomLeft = Me.ExtendBottomLeft
            Dim topRight As EnuExtendTopRight = Me.ExtendTopRight
            Dim bottomRight As EnuExtendBottomRight = Me.ExtendBottomRight
            Select Case prty
                Case "TopLeft" : topLeft = CType(value, EnuExtendTopLeft)
                Case "BottomLeft" : bottomLeft = CType(value, EnuExtendBottomLeft)
                Case "TopRight" : topRight = CType(value, EnuExtendTopRight)
                Case "BottomRight" : bottomRight = CType(value, EnuExtendBottomRight)
            End Select

            Dim count As Integer = 0
            If FullExtendedLeft(topLeft, bottomLeft) Then count += 1
            If FullExtendedTop(topLeft, topRight) Then count += 1
            If FullExtendedRight(topRight, bottomRight) Then count += 1
            If FullExtendedBottom(bottomLeft, bottomRight) Then count += 1

            Return count
        End Function

        ''' <summary>
        ''' Left counts as fully extended when top-left holds Top and bottom-left holds Bottom. The
        ''' other three tests follow the same pattern: Top needs Left and Right, Right needs Top and
        ''' Bottom, Bottom needs Left and Right.
        ''' </summary>
        Public Function FullExtendedLeft(topLeft As EnuExtendTopLeft, bottomLeft As EnuExtendBottomLeft) As Boolean
            Return topLeft = EnuExtendTopLeft.Top And bottomLeft = EnuExtendBottomLeft.Bottom
        End Function

        Public Function FullExtendedTop(topLeft As EnuExtendTopLeft, topRight As EnuExtendTopRight) As Boolean
            Return topLeft = EnuExtendTopLeft.Left And topRight = EnuExtendTopRight.Right
        End Function

        Public Function FullExtendedRight(topRight As EnuExtendTopRight, bottomRight As EnuExtendBottomRight) As Boolean
            Return topRight = EnuExtendTopRight.Top And bottomRight = EnuExtendBottomRight.Bottom
        End Function

        Public Function FullExtendedBottom(bottomLeft As EnuExtendBottomLeft, bottomRight As EnuExtendBottomRight) As Boolean
            Return bottomLeft = EnuExtendBottomLeft.Left And bottomRight = EnuExtendBottomRight.Right
        End Function

#End Region

        ''' <summary>
        ''' An inactive Bottom panel is checked first, so when both Bottom and Right are inactive
        ''' the result is Bottom. The stored field is returned only when both panels are active.
        ''' </summary>
        Public Property RealExtendBottomRight As EnuExtendBottomRight
            Get
                If Not GetSectionData(EnuPanelName.Bottom).Activated Then Return EnuExtendBottomRight.Bottom
                If Not GetSectionData(EnuPanelName.Right).Activated Then Return EnuExtendBottomRight.Right
                Return _ExtendBottomRight
            End Get

            Set(value As EnuExtendBottomRight)
                ' Shows the error message and keeps the old value when the change would leave no
                ' side fully extended.
                If FullExtendedCount("BottomRight", value) = 0 Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.Control._0517, ModMsgBox.MsgBoxType.Err, "")
                    Exit Property
                End If
                ' Assigning the current value raises no event and leaves _Updated untouched.
                If value <> _ExtendBottomRight Then
                    _ExtendBottomRight = value
                    RaiseEvent ExtendChanged()
                    _Updated = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' When inherited, reads the parent's effective value, which may itself be inherited from
        ''' further up the parent chain.
        ''' </summary>
        Public ReadOnly Property ExtendBottomRight As EnuExtendBottomRight
            Get
                If ExtendBottomRightInherited Then
                    Return _ParentSectionsData.ExtendBottomRight
                Else
                    Return RealExtendBottomRight
                End If
            End Get
        End Property

        ''' <summary>
        ''' Inheritance applies only when a parent is set and both adjacent panels report their own
        ''' activation state as Inherited; one panel alone is not enough.
        ''' </summary>
        Public ReadOnly Property ExtendBottomRightInherited As Boolean
            Get
                Return _ParentSectionsData IsNot Nothing AndAlso
                        GetSectionData(EnuPanelName.Right).RealActivated = SectionData.EnuState.Inherited AndAlso
                        GetSectionData(EnuPanelName.Bottom).RealActivated = SectionData.EnuState.Inherited
            End Get
        End Property

        ''' <summary>
        ''' Same layering as the bottom-right corner, with an inactive Bottom checked before an
        ''' inactive Left.
        ''' </summary>
        Public Property RealExtendBottomLeft As EnuExtendBottomLeft
            Get
                If Not GetSectionData(EnuPanelName.Bottom).Activated Then Return EnuExtendBottomLeft.Bottom
                If Not GetSectionData(EnuPanelName.Left).Activated Then Return EnuExtendBottomLeft.Left
                Return _ExtendBottomLeft
            End Get

            Set(value As EnuExtendBottomLeft)
                If FullExtendedCount("BottomLeft", value) = 0 Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.Control._0517, ModMsgBox.MsgBoxType.Err, "")
                    Exit Property
                End If
                If value <> _ExtendBottomLeft Then
                    _ExtendBottomLeft = value
                    RaiseEvent ExtendChanged()
                    _Updated = True
                End If
            End Set
        End Property

        Public ReadOnly Property ExtendBottomLeft As EnuExtendBottomLeft
            Get
                If ExtendBottomLeftInherited Then
                    Return _ParentSectionsData.ExtendBottomLeft
                Else
                    Return RealExtendBottomLeft
                End If
            End Get
        End Property

        Public ReadOnly Property ExtendBottomLeftInherited As Boolean
            Get
                Return _ParentSectionsData IsNot Nothing AndAlso
                        GetSectionData(EnuPanelName.Left).RealActivated = SectionData.EnuState.Inherited AndAlso
                        GetSectionData(EnuPanelName.Bottom).RealActivated = SectionData.EnuState.Inherited
            End Get
        End Property

        ''' <summary>
        ''' Same layering as the bottom-right corner, with an inactive Top checked before an
        ''' inactive Right.
        ''' </summary>
        Public Property RealExtendTopRight As EnuExtendTopRight
            Get
                If Not GetSectionData(EnuPanelName.Top).Activated Then Return EnuExtendTopRight.Top
                If Not GetSectionData(EnuPanelName.Right).Activated Then Return EnuExtendTopRight.Right
                Return _ExtendTopRight
            End Get

            Set(value As EnuExtendTopRight)
                If FullExtendedCount("TopRight", value) = 0 Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.Control._0517, ModMsgBox.MsgBoxType.Err, "")
                    Exit Property
                End If
                If value <> _ExtendTopRight Then
                    _ExtendTopRight = value
                    RaiseEvent ExtendChanged()
                    _Updated = True
                End If
            End Set
        End Property

        Public ReadOnly Property ExtendTopRight As EnuExtendTopRight
            Get
                If ExtendTopRightInherited Then
                    Return _ParentSectionsData.ExtendTopRight
                Else
                    Return RealExtendTopRight
                End If
            End Get
        End Property

        Public ReadOnly Property ExtendTopRightInherited As Boolean
            Get
                Return _ParentSectionsData IsNot Nothing AndAlso
                        GetSectionData(EnuPanelName.Top).RealActivated = SectionData.EnuState.Inherited AndAlso
                        GetSectionData(EnuPanelName.Right).RealActivated = SectionData.EnuState.Inherited
            End Get
        End Property

        ''' <summary>
        ''' Same layering as the bottom-right corner, with an inactive Top checked before an
        ''' inactive Left.
        ''' </summary>
        Public Property RealExtendTopLeft As EnuExtendTopLeft
            Get
                If Not GetSectionData(EnuPanelName.Top).Activated Then Return EnuExtendTopLeft.Top
                If Not GetSectionData(EnuPanelName.Left).Activated Then Return EnuExtendTopLeft.Left
                Return _ExtendTopLeft
            End Get

            Set(value As EnuExtendTopLeft)
                If FullExtendedCount("TopLeft", value) = 0 Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.Control._0517, ModMsgBox.MsgBoxType.Err, "")
                    Exit Property
                End If
                If value <> _ExtendTopLeft Then
                    _ExtendTopLeft = value
                    RaiseEvent ExtendChanged()
                    _Updated = True
                End If
            End Set
        End Property

        Public ReadOnly Property ExtendTopLeft As EnuExtendTopLeft
            Get
                If ExtendTopLeftInherited Then
                    Return _ParentSectionsData.ExtendTopLeft
                Else
                    Return RealExtendTopLeft
                End If
            End Get
        End Property

        Public ReadOnly Property ExtendTopLeftInherited As Boolean
            Get
                Return _ParentSectionsData IsNot Nothing AndAlso
                        GetSectionData(EnuPanelName.Top).RealActivated = SectionData.EnuState.Inherited AndAlso
                        GetSectionData(EnuPanelName.Left).RealActivated = SectionData.EnuState.Inherited
            End Get
        End Property

        Public ReadOnly Property SectionsMedia As SectionsMedia
            Get
                Return _SectionsMedia
            End Get
        End Property

        Public ReadOnly Property IsDefault As Boolean
            Get
                Return _IsDefault
            End Get
        End Property

        Public Property Activated As Boolean
            Get
                Return _Activated
            End Get
            Set(value As Boolean)
                _Activated = value
            End Set
        End Property

        Public ReadOnly Property KeyName As String
            Get
                Return _KeyName
            End Get
        End Property

        ''' <summary>
        ''' Raises SelectedChanged on every assignment, even when the value does not change, unlike
        ''' the corner setters.
        ''' </summary>
        Public Property Selected As EnuPanelName
            Get
                Return _Selected
            End Get
            Set(value As EnuPanelName)
                Dim oldValue As EnuPanelName = _Selected
                _Selected = value
                RaiseEvent SelectedChanged(oldValue, value)
            End Set
        End Property

        <NonSerialized>
        Private _MediaQuery As MediaQuery
        ''' <summary>
        ''' Looked up by key name on first use and cached. Because the cache is not serialized, the
        ''' lookup runs again after deserialization, and again on each access while the lookup
        ''' returns Nothing.
        ''' </summary>
        Public ReadOnly Property MediaQuery As MediaQuery
            Get
                If _MediaQuery Is Nothing Then
                    _MediaQuery = MediaQueryTools.FindMediaQuery(_KeyName)
                End If
                Return _MediaQuery
            End Get
        End Property

        <NonSerialized>
        Private _ParentSectionsData As SectionsData

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Starts activated, with the stored corner fields at their enum defaults (Left, Right,
        ''' Right, Left).
        ''' </summary>
        Public Sub New(sectionsMedia As SectionsMedia, keyName As String)
            _SectionsMedia = sectionsMedia
            _KeyName = keyName

            _Activated = True

            ' Case-sensitive ordinal comparison, so only the exact key "DEFAULT" marks the default
            ' set.
            If String.Equals(keyName, "DEFAULT") Then
                _IsDefault = True
            End If

            ' The third constructor argument is True for Content and Bottom only.
            _Sections = New Dictionary(Of EnuPanelName, SectionData)
            _Sections.Add(EnuPanelName.Content, New SectionData(EnuPanelName.Content, Me, True))
            _Sections.Add(EnuPanelName.Bottom, New SectionData(EnuPanelName.Bottom, Me, True))
            _Sections.Add(EnuPanelName.Left, New SectionData(EnuPanelName.Left, Me, False))
            _Sections.Add(EnuPanelName.Right, New SectionData(EnuPanelName.Right, Me, False))
            _Sections.Add(EnuPanelName.Top, New SectionData(EnuPanelName.Top, Me, False))
        End Sub

#End Region

        ''' <summary>
        ''' Lets other code in the assembly raise ActivateChanged on this object, since RaiseEvent
        ''' works only inside the declaring class.
        ''' </summary>
        Friend Sub RaiseActivateChanged(panelName As EnuPanelName)
            RaiseEvent ActivateChanged(panelName)
        End Sub

        Public Function GetSectionData(panelName As EnuPanelName) As SectionData
            ' Completes the dictionary's deferred deserialization so its restored entries are
            ' present before the lookup.
            _Sections.OnDeserialization(Nothing)
            ' Every panel except ROOT has an entry, so the indexer finds any of those five panels.
            Return _Sections(panelName)
        End Function

    End Class

End Namespace
