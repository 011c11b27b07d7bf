' Modal editor for a DBElement's HTML modifiers, opened through EditModifiers. On load it fills
' list boxes with the element's modifiers, the placeholders used by the selected modifier's
' formatted item, the page's dynamic conditions, the element's dynamic properties, the candidate
' data sources and the page's OnLoad actions. Edits are written straight into the model: the text
' boxes update the selected modifier, and the buttons add, link or remove placeholders and
' properties. After each change the affected lists are rebuilt, and each rebuild restores the
' previous selection by index when that index is still in range. Lists are tied to model objects
' only by position, so each list must be filled in the same order the model is walked when an
' index is mapped back.
Imports zenleTro.DB.DBElem
Imports zenleTro.DB.Actions

Public Class DBFormEditElement

#Region "Public"

    ''' <summary>
    ''' Returns without showing anything when the element is Nothing or has no HTML modifiers.
    ''' </summary>
    Public Shared Sub EditModifiers(ByVal el As DBElement)
        If el Is Nothing Then Exit Sub
        Dim HM = el.HtmlModifiers
        If HM.Count < 1 Then Exit Sub
        Dim F As New DBFormEditElement
        ' Must be assigned before ShowDialog, because the Load handler calls _UpdateUI, which
        ' reads it immediately.
        F._El = el
        F.ShowDialog()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Element being edited. It is set once by EditModifiers, and no other member checks it for
    ''' Nothing.
    ''' </summary>
    Private _El As DBElement

    Private Sub _UpdateUI()
        ListM.Items.Clear()
        For Each hm In _El.HtmlModifiers
            ListM.Items.Add(hm.NameForEditor)
        Next
        ' Selects the last modifier. The explicit _UpdateOnHMChange call that follows also covers
        ' the case where the list is empty.
        If ListM.Items.Count > 0 Then ListM.SelectedIndex = ListM.Items.Count - 1
        _UpdateOnHMChange()
        ' The condition list is filled only while it is empty and is never cleared, so later
        ' refreshes keep the first snapshot of DynConditions.
        If ListC.Items.Count < 1 Then
            For Each cd As DB.Actions.DBCondition In _El.Page.DB.DynConditions
                ListC.Items.Add(cd.Name)
            Next
            If ListC.Items.Count > 0 Then
                ListC.SelectedIndex = 0
            End If
            _UpdateOnConditionChange()
        End If

        ' Sources must be rebuilt before dynamic properties, because _UpdateDynProperties shows
        ' BLink only when ListSrc already has items.
        _UpdateSrc()
        _UpdateDynProperties()
        _UpdateActions()
    End Sub

    Private Sub _UpdateOnHMChange()
        If ListM.SelectedIndex >= 0 Then
            Dim hm = _CurrHM()
            ' Setting these texts raises the TextChanged handlers, which write the same values
            ' back into the modifier.
            TFormat.Text = hm.Format
            TDefault.Text = hm.DefaultValue
        End If
        _UpdatePlaceholders()
        _UpdateOnPChange()
    End Sub

    ''' <summary>
    ''' Adds one "{Pn}&lt;=name&lt;=value" row for each pair of a used value and an equal property
    ''' value, where n is the row's position. Unmatched values add no row, and a value matched twice
    ''' adds two rows. BAddP_Click and BRemoveP_Click treat the row index as the UsedValues index,
    ''' so the two agree only when each used value matches exactly one property value.
    ''' </summary>
    Private Sub _UpdatePlaceholders()
        Dim selectedPlaceHolder = ListP.SelectedIndex
        ListP.Items.Clear()
        If ListM.SelectedIndex >= 0 Then
            Dim hm As DynHTMLModifier = _CurrHM()
            For Each fi As DB.DBValues.DBValue In hm.FormattedItem.UsedValues
                For Each prop In _El.Properties
                    For i1 = 0 To prop.Values.Count - 1
                        If fi.Equals(prop.Values(i1)) Then
                            ListP.Items.Add("{P" + ListP.Items.Count.ToString + "}<=" + prop.Name(i1) + "<=" + CStr(prop.Values(i1).Print(False)))
                        End If
                    Next
                Next
            Next
        End If
        ' The add row is always last. With two matched values, the rows are 0 and 1 and the add
        ' row is 2.
        ListP.Items.Add("[+]Add placeholder")
        If selectedPlaceHolder >= 0 And selectedPlaceHolder < ListP.Items.Count Then
            ListP.SelectedIndex = selectedPlaceHolder
        Else
            ListP.SelectedIndex = 0
        End If
    End Sub

    Private Sub _UpdateOnPChange()
        ' The last row, or no selection, means adding a new placeholder. Any other row means
        ' relinking that placeholder.
        Dim iLast = ListP.SelectedIndex < 0 Or ListP.SelectedIndex >= ListP.Items.Count - 1
        If iLast Then
            BAddP.Text = "[+]Add"
        Else
            BAddP.Text = "Link"
        End If
    End Sub

    Private Sub _UpdateOnConditionChange()
        TBCondition.Clear()
        If ListC.SelectedIndex < 0 Then Exit Sub
        ' ListC was filled in DynConditions order, so the list index is the collection index.
        Dim c As DB.Actions.DBCondition = _El.Page.DB.DynConditions(ListC.SelectedIndex)
        TBCondition.Text = c.Print
    End Sub

    ''' <summary>
    ''' Builds one flat row per type field of each property. _CurrProperty walks Values instead, so
    ''' the flat index maps back correctly only while each property has as many values as type
    ''' fields.
    ''' </summary>
    Private Sub _UpdateDynProperties()
        Dim selectedProp As Integer = ListDP.SelectedIndex
        ListDP.Items.Clear()
        For Each prop In _El.Properties
            For i1 = 0 To prop.TypeFields.Count - 1
                ListDP.Items.Add(prop.Name(i1) + "<=" + CStr(prop.Values(i1).Print(False)))
            Next
        Next
        If ListDP.Items.Count > 0 Then
            If selectedProp >= 0 And selectedProp < ListDP.Items.Count Then
                ListDP.SelectedIndex = selectedProp
            Else
                ListDP.SelectedIndex = 0
            End If
        End If
        BRemoveDP.Enabled = ListDP.Items.Count > 0
        BLink.Enabled = True
        ' Linking needs both a property and a source, so BLink is hidden unless both lists have
        ' items.
        BLink.Visible = ListDP.Items.Count > 0 And ListSrc.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Rows come from _GetSrcList, so row i corresponds to containers(i) and ids(i).
    ''' _LinkValueWithSrcN depends on this by rebuilding the same lists.
    ''' </summary>
    Private Sub _UpdateSrc()
        Dim selectedSrc As Integer = ListSrc.SelectedIndex
        ListSrc.Items.Clear()
        Dim srcContainers As New List(Of DB.Exchange.DataContainerBase)
        Dim srcIDS As New List(Of String)
        Dim WEs = _El.Page.GetElementsCache(True)
        _GetSrcList(srcContainers, srcIDS)
        For i1 = 0 To srcContainers.Count - 1
            Dim srcID = srcIDS(i1)
            Dim print As String = ""
            If srcID.Contains(".WE") Then
                If WEs IsNot Nothing Then
                    ' For "X.WE12", li points at ".WE" and weI becomes "WE12". That ID is matched
                    ' against the cached elements, and the last match's name is shown in
                    ' parentheses.
                    Dim li = srcID.LastIndexOf(".WE")
                    Dim weI = srcID.Substring(li + 1)
                    For Each e In WEs
                        If e.ID = weI Then
                            print = "(" + e.Name + ") "
                        End If
                    Next
                End If
            End If
            ListSrc.Items.Add(print + srcContainers(i1).Name + "." + srcIDS(i1))
        Next
        If ListSrc.Items.Count > 0 Then
            If selectedSrc >= 0 And selectedSrc < ListSrc.Items.Count Then
                ListSrc.SelectedIndex = selectedSrc
            Else
                ListSrc.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists only actions of events whose Type is exactly "Event.OnLoad". Each name is passed
    ''' through AllExceptFirstInSplit with "_", and the action's condition name is added when it has
    ''' one.
    ''' </summary>
    Private Sub _UpdateActions()
        ListA.Items.Clear()
        For Each ev As DB.Actions.DBEvent In _El.Page.DB.DynEvents
            If ev.Type <> "Event.OnLoad" Then Continue For
            For Each ap In ev.ActionPacks
                For Each a In ap.Actions
                    Dim print = DB.DBTools.AllExceptFirstInSplit(a.Name, "_")
                    If a.Condition IsNot Nothing Then
                        print += " (" + a.Condition.Name + ")"
                    End If
                    ' Actions whose Type does not contain "DBAFC" are indented by two spaces.
                    If a.Type.IndexOf("DBAFC") < 0 Then
                        print = "  " + print
                    End If
                    ' Pads to 24 characters so the type column lines up. For example, "Save"
                    ' becomes "  Save" and is then padded to 24. Longer names are not cut.
                    Do Until print.Length >= 24
                        print += " "
                    Loop
                    print += "  [" + a.Type + "]"
                    ListA.Items.Add(print)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Appends to two parallel lists that must stay the same length: first one entry per column
    ''' item of each action whose SQL generator is a DBSQLBaseRead, then one entry per source ID of
    ''' the constant and HTML-input containers. Callers pass empty lists.
    ''' </summary>
    Private Sub _GetSrcList(ByRef containers As List(Of DB.Exchange.DataContainerBase), ByRef ids As List(Of String))

        'Database values
        For Each a As DB.Actions.DBActionBase In _El.Page.DB.DynActions
            Dim sq = a.SQLGen
            If sq IsNot Nothing Then
                If TypeOf (sq) Is DB.Exchange.DBSQLBaseRead Then
                    Dim sqlItems = CType(sq, DB.Exchange.DBSQLBaseRead).SQLItems
                    For Each si In sqlItems
                        If si.IsColumn Then
                            containers.Add(a.SQLGen.ResultContainer)
                            Dim tbl = si.ToStr(DB.DBValues.DBSQLColumnItem.EnuToStrType.ttID)
                            ids.Add(tbl)
                        End If
                    Next
                End If
            End If
        Next

        'Page containers (without DBelementContainer)
        Dim namedConts As New List(Of DB.Exchange.NamedDataContainer)
        namedConts.Add(_El.Page.DB.DynConstContainer)
        namedConts.Add(_El.Page.DB.DynHTMLInputContainer)
        For Each cont In namedConts
            Dim _ids As List(Of String) = cont.GetAllSrcIDs
            For i1 = 0 To _ids.Count - 1
                ' Adds the container once per ID so both lists stay aligned.
                containers.Add(cont)
            Next
            ids.AddRange(_ids)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the source list and takes entry srcI, relying on the same order that ListSrc was
    ''' filled in. A negative or too-large index, or lists of unequal length, leaves v unchanged.
    ''' </summary>
    Private Sub _LinkValueWithSrcN(ByVal v As DB.DBValues.DBValue, ByVal srcI As Integer)
        If srcI < 0 Then Exit Sub
        Dim cont As New List(Of DB.Exchange.DataContainerBase)
        Dim ids As New List(Of String)
        _GetSrcList(cont, ids)
        If cont.Count = ids.Count Then
            If srcI >= cont.Count Then Exit Sub
            v.SrcContainer = cont(srcI)
            v.SrcID = ids(srcI)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no modifier is selected. The TextChanged handlers check for this.
    ''' </summary>
    Private Function _CurrHM() As DynHTMLModifier
        If ListM.Items.Count < 1 Then Return Nothing
        If ListM.SelectedIndex < 0 Then Return Nothing
        Return _El.HtmlModifiers(ListM.SelectedIndex)
    End Function

    Private Function _CurrCondition() As DB.Actions.DBCondition
        If ListC.Items.Count < 1 Then Return Nothing
        If ListC.SelectedIndex < 0 Then Return Nothing
        Return _El.Page.DB.DynConditions(ListC.SelectedIndex)
    End Function

    ''' <summary>
    ''' Maps the flat ListDP index back to a property by counting each property's values. For
    ''' example, if A has two values and B has one, index 2 gives B. An index of -1 or one past the
    ''' end gives Nothing.
    ''' </summary>
    Private Function _CurrProperty() As DB.DBElem.DBElementProperty
        Dim i = 0
        For Each prop In _El.Properties
            For i1 = 0 To prop.Values.Count - 1
                If i = ListDP.SelectedIndex Then
                    Return prop
                End If
                i += 1
            Next
        Next
        Return Nothing
    End Function

#End Region

#Region "GUI"

    Private Sub DBFormEditElement_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        _UpdateUI()
    End Sub

    Private Sub ListM_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListM.SelectedIndexChanged
        ' Ignores deselection so that clearing the list does not reload empty text.
        If ListM.SelectedIndex >= 0 Then
            _UpdateOnHMChange()
        End If
    End Sub

    ''' <summary>
    ''' Hover highlights show which list the button acts on.
    ''' </summary>
    Private Sub BAddP_MouseEnter(sender As Object, e As System.EventArgs) Handles BAddP.MouseEnter
        ListDP.BackColor = Color.FromArgb(200, 255, 128)
    End Sub

    Private Sub BAddP_MouseLeave(sender As Object, e As System.EventArgs) Handles BAddP.MouseLeave
        ListDP.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Finds the name of the selected flat property row. If that name fails the S0 check,
    ''' BAddDP_Click creates, selects and links a new property, and its name is read back. Then the
    ''' handler either replaces the selected placeholder's used value with the property's first
    ''' value, or adds the property to the modifier by name.
    ''' </summary>
    Private Sub BAddP_Click(sender As System.Object, e As System.EventArgs) Handles BAddP.Click
        Dim iLast = ListP.SelectedIndex < 0 Or ListP.SelectedIndex >= ListP.Items.Count - 1
        Dim action = "Change"
        If iLast Then action = "Add"
        Dim valFirst As String = Nothing
        If _El.Properties.Count > 0 AndAlso ListDP.SelectedIndex >= 0 Then
            Dim i = 0
            For Each prop In _El.Properties
                For i1 = 0 To prop.Values.Count - 1
                    If i = ListDP.SelectedIndex Then
                        valFirst = prop.Name(i1)
                    End If
                    i += 1
                Next
            Next
        End If
        If DB.DBTools.S0(valFirst) Then
            BAddDP_Click(sender, e)
            If _CurrProperty() IsNot Nothing Then
                valFirst = _CurrProperty().Name(-1)
            End If
        End If
        Dim prop1 = _CurrProperty()
        If prop1 IsNot Nothing Then
            If Not iLast Then
                _CurrHM.FormattedItem.UsedValues(ListP.SelectedIndex) = prop1.Values(0)
            Else
                _CurrHM.AddProperty(valFirst)
            End If
            _UpdateOnHMChange()
        End If
    End Sub

    Private Sub BRemoveP_Click(sender As System.Object, e As System.EventArgs) Handles BRemoveP.Click
        ' Does nothing when the add row is selected or nothing is selected.
        Dim iLast = ListP.SelectedIndex < 0 Or ListP.SelectedIndex >= ListP.Items.Count - 1
        If iLast Then Exit Sub
        _CurrHM.FormattedItem.UsedValues.RemoveAt(ListP.SelectedIndex)
        _UpdateOnHMChange()
    End Sub

    ''' <summary>
    ''' Also runs on ListDP changes, which only re-show the current condition text.
    ''' </summary>
    Private Sub ListC_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListC.SelectedIndexChanged, ListDP.SelectedIndexChanged
        _UpdateOnConditionChange()
    End Sub

    Private Sub ListP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListP.SelectedIndexChanged
        _UpdateOnPChange()
    End Sub

    Private Sub BAddPlaceholderToFormat_Click(sender As System.Object, e As System.EventArgs) Handles BAddPToF.Click
        ' Only real placeholder rows qualify. The inserted "{Pn}" uses the row index, and the
        ' TextChanged handler then stores the new format in the modifier.
        If ListP.SelectedIndex >= 0 AndAlso ListP.SelectedIndex < ListP.Items.Count - 1 Then
            Dim s = "{P" + CStr(ListP.SelectedIndex) + "}"
            If TFormat.SelectionStart >= 0 Then
                TFormat.Text = TFormat.Text.Insert(TFormat.SelectionStart, s)
            Else
                TFormat.Text += s
            End If
        End If
    End Sub

    Private Sub BAddPToF_MouseEnter(sender As Object, e As System.EventArgs) Handles BAddPToF.MouseEnter
        ListP.BackColor = Color.FromArgb(200, 255, 128)
    End Sub

    Private Sub BAddPToF_MouseLeave(sender As Object, e As System.EventArgs) Handles BAddPToF.MouseLeave
        ListP.BackColor = Color.White
    End Sub

    Private Sub BAddIF_Click(sender As System.Object, e As System.EventArgs) Handles BAddIF.Click
        If _CurrCondition() IsNot Nothing Then
            ' Inserts an IF/ELSE/ENDIF skeleton for the selected condition at the caret.
            Dim s = "{IF " + _CurrCondition.Name + "}{ELSE}{ENDIF}"
            If TFormat.SelectionStart >= 0 Then
                TFormat.Text = TFormat.Text.Insert(TFormat.SelectionStart, s)
            Else
                TFormat.Text += s
            End If
        End If
    End Sub

    Private Sub BAddIF_MouseEnter(sender As Object, e As System.EventArgs) Handles BAddIF.MouseEnter
        ListC.BackColor = Color.FromArgb(200, 255, 128)
    End Sub

    Private Sub BAddIF_MouseLeave(sender As Object, e As System.EventArgs) Handles BAddIF.MouseLeave
        ListC.BackColor = Color.White
    End Sub

    Private Sub BAddDP_Click(sender As System.Object, e As System.EventArgs) Handles BAddDP.Click
        Dim name = "DynProp1"

        ' Tries "DynProp1" and passes it through IncName until no property with that name exists.
        Do While _El.GetPropertyValue(name) IsNot Nothing
            name = DB.DBTools.IncName(name)
        Loop
        If DB.DBTools.S0(name) Then Exit Sub

        _El.AddProperty(name, DB.DBSrc.EnuDBType.tText)

        _UpdateDynProperties()
        ' Selects the last row, then links it to the currently selected source through
        ' BLink_Click.
        ListDP.SelectedIndex = ListDP.Items.Count - 1
        BLink_Click(sender, e)

    End Sub

    Private Sub BRemoveDP_Click(sender As System.Object, e As System.EventArgs) Handles BRemoveDP.Click
        If ListDP.SelectedIndex >= 0 Then
            ' Removes the whole property object, so all of its flat rows disappear together.
            _El.Properties.Remove(_CurrProperty)
            _UpdateDynProperties()
        End If
    End Sub

    Private Sub BLink_Click(sender As System.Object, e As System.EventArgs) Handles BLink.Click
        If ListSrc.Items.Count > 0 AndAlso ListSrc.SelectedIndex >= 0 AndAlso _
            ListDP.Items.Count > 0 AndAlso ListDP.SelectedIndex >= 0 Then
            ' Only the property's first value is linked.
            Dim v As DB.DBValues.DBValue = _CurrProperty().Values(0)
            If v IsNot Nothing Then
                _LinkValueWithSrcN(v, ListSrc.SelectedIndex)
            End If
            ' Placeholder rows print linked values, so they are rebuilt along with the property
            ' list.
            _UpdateDynProperties()
            _UpdateOnHMChange()
            _UpdateOnPChange()
        End If
    End Sub

    Private Sub BLink_MouseEnter(sender As Object, e As System.EventArgs) Handles BLink.MouseEnter
        ListSrc.BackColor = Color.FromArgb(200, 255, 128)
    End Sub

    Private Sub BLink_MouseLeave(sender As Object, e As System.EventArgs) Handles BLink.MouseLeave
        ListSrc.BackColor = Color.White
    End Sub

    Private Sub DBFormEditElement_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and also when _UpdateOnHMChange loads the text, keeping the
    ''' modifier's Format in sync.
    ''' </summary>
    Private Sub TFormat_TextChanged(sender As System.Object, e As System.EventArgs) Handles TFormat.TextChanged
        If _CurrHM() IsNot Nothing Then
            _CurrHM().Format = TFormat.Text
        End If
    End Sub

    Private Sub TDefault_TextChanged(sender As System.Object, e As System.EventArgs) Handles TDefault.TextChanged
        If _CurrHM() IsNot Nothing Then
            _CurrHM().DefaultValue = TDefault.Text
        End If
    End Sub

    Private Sub BWriteDBStructure_Click(sender As System.Object, e As System.EventArgs) Handles BWriteDBStructure.Click
        ' Runs the structure generator, independent of the element being edited.
        Dim wdbs As New zenleTro.DB.Exchange.DBStructureGenerator
        wdbs.RunOE()
    End Sub

#End Region

End Class
