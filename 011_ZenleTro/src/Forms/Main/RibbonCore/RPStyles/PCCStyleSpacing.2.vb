' Provides one shared drop-down panel that edits the CSS margin or padding of every selected page
' element. Init places a spacing editor control inside the container and hooks it to both the
' margin and the padding ribbon buttons. StartSelect must run first: it records the zone and style
' state and leaves the selection's common spacing on the button's Tag. When the panel opens, that
' Tag value seeds the editor. Each edit from the editor is written to all selected elements
' between two undo snapshots, and then StartSelect runs again so the Tag matches what was saved.
Namespace Forms.Main.RibbonCore.RPStyles
    
    Friend NotInheritable Class PCCStyleSpacing

        ''' <summary>
        ''' All state is Shared, so only one drop-down can be in use at a time, and each new
        ''' StartSelect or popup overwrites the zone, state and activating button.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As ZenleTro.WebElement.StylesManager.StylesZone.EnuStyleState
        Private Shared _SelectedValue As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        Private Shared _PCCStyleSpacing As New DevExpress.XtraBars.PopupControlContainer
        Private Shared _CtlStyleSpacing As New ZenleTro.Controls.CtlStyleSpacing()

        Public Shared ReadOnly Property SelectedValue() As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing
            Get
                Return PCCStyleSpacing._SelectedValue
            End Get
        End Property

#Region " Initialized "

        Friend Shared Sub BindEvents()

            AddHandler PCCStyleSpacing._PCCStyleSpacing.CloseUp, AddressOf PCCStyleSpacing_CloseUp
            AddHandler PCCStyleSpacing._PCCStyleSpacing.Popup, AddressOf PCCStyleSpacing_Popup
            AddHandler PCCStyleSpacing._CtlStyleSpacing.NewValue, AddressOf CtlStyleSpacing_NewValue

        End Sub

        Friend Shared Sub Init()

            ' Keeps the panel open when the user clicks outside it, so the spacing editor can be
            ' worked with across several clicks.
            PCCStyleSpacing._PCCStyleSpacing.CloseOnOuterMouseClick = False

            PCCStyleSpacing._PCCStyleSpacing.Controls.Add(PCCStyleSpacing._CtlStyleSpacing)
            PCCStyleSpacing._PCCStyleSpacing.Width = PCCStyleSpacing._CtlStyleSpacing.Width
            PCCStyleSpacing._PCCStyleSpacing.Height = PCCStyleSpacing._CtlStyleSpacing.Height

            PCCStyleSpacing._PCCStyleSpacing.Ribbon = My.Forms.FrmMain.Ribbon

            ' The margin and padding buttons share this container, so PCCStyleSpacing_Popup reads
            ' Activator to learn which one opened it.
            My.Forms.FrmMain.BBIElementSpacingMargin.DropDownControl = PCCStyleSpacing._PCCStyleSpacing
            My.Forms.FrmMain.BBIElementSpacingPadding.DropDownControl = PCCStyleSpacing._PCCStyleSpacing

            My.Forms.FrmMain.Controls.Add(PCCStyleSpacing._PCCStyleSpacing)

        End Sub

#End Region

        Friend Shared Sub StartSelect(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem, ByVal ZoneName As String, ByVal StyleState As ZenleTro.WebElement.StylesManager.StylesZone.EnuStyleState)

            PCCStyleSpacing._ZoneName = ZoneName
            PCCStyleSpacing._StyleState = StyleState

            Dim StyleSpacingElement As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing = Nothing

            Dim StyleSpacingHeader As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing = Nothing

            With BaseForm.CurrentFrmPageEdit

                ' Builds the value common to the whole selection. The first element sets the
                ' header, and each later element is compared with it. For example, margins "5px"
                ' and "5px" leave the second element's spacing in place, while "5px" and "0px"
                ' reset it to Nothing and stop the loop. An empty selection also leaves Nothing.
                For Each Element As ZenleTro.WebElement.Elements.ElementBase In .Selected.Elements

                    StyleSpacingElement = GetStyleSpacingElement(ActivatorItem, ZoneName, Element)

                    If StyleSpacingHeader IsNot Nothing Then
                        ' Compares the generated CSS text rather than object identity, so two
                        ' separate spacing objects with the same CSS count as equal.
                        If StyleSpacingElement.ToCss <> StyleSpacingHeader.ToCss Then
                            StyleSpacingElement = Nothing
                            Exit For
                        End If
                    End If

                    StyleSpacingHeader = StyleSpacingElement

                Next

            End With

            ' Nothing here means the selection has no single shared value, and the popup handler
            ' then leaves the editor showing its previous contents.
            ActivatorItem.Tag = StyleSpacingElement

        End Sub

#Region " Now & Save "
        Private Shared Function GetStyleSpacingElement(ByVal ActivatorItem As DevExpress.XtraBars.BarButtonItem, ByVal ZoneName As String, ByVal Element As ZenleTro.WebElement.Elements.ElementBase) As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing

            ' Uses the button's name to choose between Margin and Padding. The zone and state come
            ' from the shared fields, so StartSelect has to set them before calling this.
            Select Case ActivatorItem.Name
                Case "BBIElementSpacingMargin" : Return Element.StylesSkin.FindStylesZone(PCCStyleSpacing._ZoneName).FindStyles(PCCStyleSpacing._StyleState).Margin

                Case "BBIElementSpacingPadding" : Return Element.StylesSkin.FindStylesZone(PCCStyleSpacing._ZoneName).FindStyles(PCCStyleSpacing._StyleState).Padding

            End Select

            Return Nothing

        End Function

        Private Shared Sub SetStyleSpacingElement(ByVal Element As ZenleTro.WebElement.Elements.ElementBase, ByVal CssSpacing As ZenleTro.WebElement.StylesManager.CssItems.CssSpacing)

            ' A Nothing spacing (no common value) leaves the element untouched.
            If CssSpacing Is Nothing Then Exit Sub

            Dim StylesZone As ZenleTro.WebElement.StylesManager.StylesZone = Element.StylesSkin.FindStylesZone(PCCStyleSpacing._ZoneName)

            Select Case PCCStyleSpacing._ActivatorItem.Name
                Case "BBIElementSpacingMargin" : StylesZone.FindStyles(PCCStyleSpacing._StyleState).Margin = CssSpacing

                Case "BBIElementSpacingPadding" : StylesZone.FindStyles(PCCStyleSpacing._StyleState).Padding = CssSpacing

            End Select

        End Sub

        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            ' The BeginInsert and EndInsert snapshots bracket the per-element writes, so the whole
            ' batch forms one undoable change.
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PCCStyleSpacing._ZoneName, PCCStyleSpacing._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.BeginInsert)

            Dim Element As WebElement.Elements.ElementBase

            For Each Element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                SetStyleSpacingElement(Element, PCCStyleSpacing._SelectedValue)
            Next

            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(PCCStyleSpacing._ZoneName, PCCStyleSpacing._StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.EndInsert)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(PCCStyleSpacing._ZoneName, PCCStyleSpacing._StyleState)

            ' Recomputes the Tag from the styles that were just saved, so the next popup shows the
            ' stored result.
            PCCStyleSpacing.StartSelect(PCCStyleSpacing._ActivatorItem, PCCStyleSpacing._ZoneName, PCCStyleSpacing._StyleState)

        End Sub

#End Region

        Private Shared Sub PCCStyleSpacing_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

            ' Only here is _ActivatorItem set, and SetStyleSpacingElement uses it to decide
            ' whether Margin or Padding gets written.
            PCCStyleSpacing._ActivatorItem = PCCStyleSpacing._PCCStyleSpacing.Activator.item

            ' The value passed to the editor comes from the Tag through Serialization.Clone rather
            ' than as the Tag reference itself.
            PCCStyleSpacing._SelectedValue = Serialization.Clone(PCCStyleSpacing._ActivatorItem.Tag)

            If PCCStyleSpacing._SelectedValue IsNot Nothing Then

                PCCStyleSpacing._CtlStyleSpacing.CssSpacing = PCCStyleSpacing._SelectedValue

            End If

        End Sub

        Private Shared Sub PCCStyleSpacing_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)


        End Sub

#Region " Controls "

        Private Shared Sub CtlStyleSpacing_NewValue(ByVal CssSpacing As WebElement.StylesManager.CssItems.CssSpacing)

            ' Every value change from the editor is saved at once; there is no separate confirm
            ' step.
            PCCStyleSpacing._SelectedValue = CssSpacing

            PCCStyleSpacing.SaveResult()

        End Sub

#End Region


    End Class
End Namespace
