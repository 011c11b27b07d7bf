' A modal two-list picker: the caller's source and destination objects become display names in a
' left and a right list box, where the user moves, reorders and inspects entries before the
' ordered right-hand names are returned. DBAEditDialog fills the backing lists and shows the form,
' DBPopup_Load copies them into the boxes, and BOk_Click copies the right box back into _ItemsTo
' for the shared function to return. LeftListActive, kept in the move button's image index,
' decides which box a move takes from and which box is highlighted. Right-hand entries are
' indented by the nesting of DBAFC_IF/ELSE/ENDIF actions found in the action list, and the Add and
' Edit buttons close with OK after putting marker entries at the front of the result.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.DB.Actions

Namespace DB.DBForm
Public Class FrmDBDoubleList
    Inherits OEXtraForm
    ''' <summary>
    ''' When True, moving left to right takes the item out of the left box and skips names already
    ''' on the right; at construction it also drops right-hand names from the left list.
    ''' </summary>
    Private _NoRepetitionToTheRight As Boolean
    ''' <summary>
    ''' Display names for the left box; stays Nothing when the source is Nothing or empty, and Load
    ''' then shows an empty box.
    ''' </summary>
    Private _ItemsFrom As List(Of String) ' List of DBA's
    ''' <summary>
    ''' Display names for the right box; rebuilt from the trimmed box contents by BOk_Click and
    ''' returned by DBAEditDialog.
    ''' </summary>
    Private _ItemsTo As List(Of String) ' List of DBA's
    ''' <summary>
    ''' Action units that are looked up by display name for indentation and the info text; when
    ''' Nothing, neither is done.
    ''' </summary>
    Private _ListDBA As List(Of IDAUnit)
    Private _DynS As WebElement.PageDynStructure
    ''' <summary>
    ''' Background of the active list's layout group; assigned in Load before the first _UpdateUI.
    ''' </summary>
    Private _FrameColor As Color
    ''' <summary>
    ''' Each element is turned into a string: DBABase gives Name(True), DBColumn gives DBName, and
    ''' anything else gives ToString. The source and destination are plain Objects used late-bound.
    ''' The result is Nothing unless the dialog closes with OK.
    ''' </summary>
    Public Shared Function DBAEditDialog(parentForm As Object, srcList As Object, destList As Object, srcListDBA As List(Of IDAUnit),
                                         Optional noRepetitionToRight As Boolean = False,
                                         Optional addButton As Boolean = False,
                                         Optional sort As Boolean = False,
                                         Optional selectInd As Integer = -1,
                                         Optional insertName As String = "") As List(Of String) 'destList
        Dim dlg As New FrmDBDoubleList
        dlg.NoRepetitionToTheRight = noRepetitionToRight
        ' An empty source leaves _ItemsFrom Nothing instead of an empty list, so sorting and
        ' de-duplication are skipped.
        If Not srcList Is Nothing AndAlso srcList.Count > 0 Then
            dlg._ItemsFrom = New List(Of String)
            For Each it As Object In srcList
                If TypeOf it Is DBABase Then
                    dlg._ItemsFrom.Add(CType(it, DBABase).Name(True))
                ElseIf TypeOf it Is DBSrc.DBColumn Then
                    dlg._ItemsFrom.Add(CType(it, DBSrc.DBColumn).DBName)
                Else
                    dlg._ItemsFrom.Add(it.ToString)
                End If
            Next
            If sort Then
                dlg._ItemsFrom.Sort()
            End If
        End If
        ' The destination list is created even when destList is empty, so later inserts can use
        ' it.
        If Not destList Is Nothing Then
            dlg._ItemsTo = New List(Of String)
            For Each it As Object In destList
                If TypeOf it Is DBABase Then
                    dlg._ItemsTo.Add(CType(it, DBABase).Name(True))
                ElseIf TypeOf it Is DBSrc.DBColumn Then
                    dlg._ItemsTo.Add(CType(it, DBSrc.DBColumn).DBName)
                Else
                    dlg._ItemsTo.Add(it.ToString)
                End If
            Next
        End If
        ' Each Remove drops only the first matching left entry, so a name listed twice in the
        ' source keeps one copy.
        If noRepetitionToRight AndAlso Not dlg._ItemsTo Is Nothing AndAlso Not dlg._ItemsFrom Is Nothing Then
            For Each sN As String In dlg._ItemsTo
                If dlg._ItemsFrom.Contains(sN) Then
                    dlg._ItemsFrom.Remove(sN)
                End If
            Next
        End If
        dlg._ListDBA = srcListDBA
        dlg._InitRightSelectInd = selectInd
        dlg._InitInsertName = insertName
        ' The new name goes just after the given row and becomes the initial selection; for
        ' example, selectInd 2 puts it at index 3 and selects index 3.
        If selectInd >= 0 AndAlso DBTools.S1(insertName) Then
            dlg._ItemsTo.Insert(selectInd + 1, insertName)
            dlg._InitRightSelectInd += 1
        End If
        dlg._UpdateIndents()
        ' Hiding Add and Edit means the result can only come from the plain OK path, without
        ' marker entries.
        If Not addButton Then
            dlg.LCAdd.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            dlg.LCEdit.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        ' On OK the list comes from BOk_Click, or from BAdd_Click or BEdit_Click with their
        ' markers at the front.
        If dlg.ShowDialog(parentForm) <> System.Windows.Forms.DialogResult.OK Then
            Return Nothing
        End If
        Return dlg._ItemsTo
    End Function

#Region "Properties"
    Public Property ItemsFrom As List(Of String)
        Get
            Return _ItemsFrom
        End Get
        Set(value As List(Of String))
            _ItemsFrom = value
        End Set
    End Property
    Public Property ItemsTo As List(Of String)
        Get
            Return _ItemsTo
        End Get
        Set(value As List(Of String))
            _ItemsTo = value
        End Set
    End Property
    Public Property ListDBA As List(Of IDAUnit)
        Get
            Return _ListDBA
        End Get
        Set(value As List(Of IDAUnit))
            _ListDBA = value
        End Set
    End Property
    Public Property DynS As WebElement.PageDynStructure
        Get
            Return _DynS
        End Get
        Set(value As WebElement.PageDynStructure)
            _DynS = value
        End Set
    End Property
    Public Property NoRepetitionToTheRight As Boolean
        Get
            Return _NoRepetitionToTheRight
        End Get
        Set(value As Boolean)
            _NoRepetitionToTheRight = value
        End Set
    End Property
    ''' <summary>
    ''' Image index 0 means the left box is active; any other index means the right box is.
    ''' </summary>
    Private Property LeftListActive As Boolean
        Get
            If BMoveItem.ImageIndex = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                BMoveItem.ImageIndex = 0
            Else
                BMoveItem.ImageIndex = 1
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' For example, with 3 items and index 2 selected, Up is enabled and Down is disabled; with no
    ''' selection both are disabled.
    ''' </summary>
    Private Sub _UpdateButtonsUI()
        BMoveUp.Enabled = LBSelectRight.ItemCount > 0 AndAlso LBSelectRight.SelectedIndex > 0
        BMoveDown.Enabled = LBSelectRight.ItemCount > 0 AndAlso LBSelectRight.SelectedIndex >= 0 AndAlso LBSelectRight.SelectedIndex < LBSelectRight.ItemCount - 1
    End Sub
    ''' <summary>
    ''' indN counts the open IFs. IF and ELSE rows get indA = -1 so they sit at their block's outer
    ''' level, and ENDIF lowers indN before the indent is computed. For IF, A, ELSE, B, ENDIF this
    ''' gives 0, 8, 0, 8 and 0 spaces. Rows that are not found, or are not DBActionBase, keep their
    ''' text as it is.
    ''' </summary>
    Private Sub _UpdateIndents()
        ' Zero or one item needs no indentation.
        If LBSelectRight.Items.Count <= 1 Then
            Return
        End If
        Dim indN As Integer = 0
        For i = 0 To LBSelectRight.Items.Count - 1
            ' The name is trimmed first so repeated calls replace the old indent instead of adding
            ' to it.
            Dim sName As String = LBSelectRight.Items(i).ToString.Trim
            If Not _ListDBA Is Nothing AndAlso DBTools.S1(sName) Then
                Dim dba As DBABase = WebElement.PageDynStructure.DynFindByName(sName, ListDBA)
                If Not dba Is Nothing AndAlso TypeOf dba Is DBActionBase Then
                    Dim indA As Integer = 0
                    If CType(dba, DBActionBase).Type = "DBAFC_IF" Then
                        indN += 1
                        indA = -1
                    End If
                    If CType(dba, DBActionBase).Type = "DBAFC_ELSE" Then
                        indA = -1
                    End If
                    If CType(dba, DBActionBase).Type = "DBAFC_ENDIF" Then
                        indN -= 1
                    End If
                    Dim sIndent As String = DBTools.StrRepeat(" ", (indN + indA) * 8)
                    LBSelectRight.Items(i) = sIndent & sName
                End If
            End If
        Next
    End Sub
    Private Sub _UpdateUI()
        Dim lbSL As ListBoxControl
        Dim lbSR As ListBoxControl
        If LeftListActive Then
            lbSL = LBSelectLeft
            lbSR = LBSelectRight
        Else
            lbSL = LBSelectRight
            lbSR = LBSelectLeft
        End If
        Dim selInLeft As Integer = lbSL.SelectedIndex
        Dim selInRight As Integer = lbSR.SelectedIndex
        ' Without a selection in the active box nothing changes, including the colors and the
        ' Up/Down button state.
        If selInLeft >= 0 Then
            If selInRight < 0 Then
                selInRight = lbSR.ItemCount
            Else
                selInRight += 1
            End If
            Dim sSelectName As String = lbSL.Items(selInLeft).ToString.Trim
            MInfo.Text = ""
            If Not _ListDBA Is Nothing AndAlso DBTools.S1(sSelectName) Then
                Dim dba As DBABase = WebElement.PageDynStructure.DynFindByName(sSelectName, ListDBA)
                If Not dba Is Nothing Then
                    Dim sDesc As String = ""
                    Dim currCultStr As String = DBTools.CurrCulture(dba.DynS)
                    ' The description in the current culture is shown first, followed by a dashed
                    ' separator line and then the Print output.
                    If Not dba.OEDescription.IsEmpty AndAlso DBTools.S1(dba.OEDescription.GetValue(currCultStr)) Then
                        sDesc = sDesc & dba.OEDescription.GetValue(currCultStr) & Environment.NewLine & " - - - - - - - -" & Environment.NewLine
                    End If
                    sDesc = sDesc & dba.Print
                    MInfo.Text = sDesc
                End If
            End If
            If LeftListActive Then
                LBSelectLeft.BackColor = Color.White
                LBSelectRight.BackColor = Color.WhiteSmoke
                LCGLeft.AppearanceGroup.BackColor = _FrameColor
                LCGRight.AppearanceGroup.BackColor = Nothing
            Else
                LBSelectLeft.BackColor = Color.WhiteSmoke
                LBSelectRight.BackColor = Color.White
                LCGLeft.AppearanceGroup.BackColor = Nothing
                LCGRight.AppearanceGroup.BackColor = _FrameColor
            End If
            _UpdateButtonsUI()
        End If
    End Sub
    ''' <summary>
    ''' Runs after DBAEditDialog has set the fields, and fills both boxes from the backing lists.
    ''' </summary>
    Private Sub DBPopup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LBSelectLeft.Items.Clear()
        If Not _ItemsFrom Is Nothing Then
            For Each sItem As String In _ItemsFrom
                LBSelectLeft.Items.Add(sItem)
            Next
        End If
        LBSelectRight.Items.Clear()
        If Not _ItemsTo Is Nothing Then
            For Each sItem As String In _ItemsTo
                LBSelectRight.Items.Add(sItem)
            Next
        End If
        ' An initial right-hand index makes the right box active with that row selected; otherwise
        ' the left box starts active.
        If _InitRightSelectInd >= 0 Then
            LBSelectRight.SelectedIndex = _InitRightSelectInd
            LeftListActive = False
            LBSelectRight.Focus()
        Else
            LeftListActive = True
        End If
        _FrameColor = Color.FromArgb(255, 224, 192)
        BSavePage.Enabled = False
        _UpdateUI()
        _UpdateIndents()
    End Sub

    Private Sub ListBoxControl1_Enter(sender As Object, e As EventArgs) Handles LBSelectRight.Enter
        LeftListActive = False
        _UpdateUI()
    End Sub

    Private Sub LBSelectLeft_Enter(sender As Object, e As EventArgs) Handles LBSelectLeft.Enter
        LeftListActive = True
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' Moves the selected item of the active box into the other box, just after that box's
    ''' selection or at its end when nothing is selected. For example, a target selection at index 1
    ''' inserts at index 2, and the new item is then selected, so repeated moves keep their order.
    ''' </summary>
    Private Sub BMoveItem_Click(sender As Object, e As EventArgs) Handles BMoveItem.Click
        Dim lbL As ListBoxControl
        Dim lbR As ListBoxControl
        If LeftListActive Then
            lbL = LBSelectLeft
            lbR = LBSelectRight
        Else
            lbL = LBSelectRight
            lbR = LBSelectLeft
        End If
        Dim selInLeft As Integer = lbL.SelectedIndex
        Dim selInRight As Integer = lbR.SelectedIndex
        If selInLeft < 0 Then
            Return
        End If

        If selInRight < 0 Then
            selInRight = lbR.ItemCount
        Else
            selInRight += 1
        End If
        Dim sSelectName As String = lbL.Items(selInLeft).ToString.Trim
        ' A move from right to left always removes the item from the right. A move from left to
        ' right removes it only in no-repetition mode; otherwise it copies.
        If NoRepetitionToTheRight OrElse Not LeftListActive Then
            lbL.Items.RemoveAt(selInLeft)
        End If
        Dim noRepetitionToRight As Boolean = NoRepetitionToTheRight OrElse Not LeftListActive
        Dim canAdd As Boolean = True
        ' The removal above happens first, so in these modes a name the target already holds
        ' leaves the source and is not added again.
        If noRepetitionToRight Then
            For Each it As Object In lbR.Items
                If it.ToString = sSelectName Then
                    canAdd = False
                    Exit For
                End If
            Next
        End If
        If canAdd Then
            lbR.Items.Insert(selInRight, sSelectName)
            lbR.SelectedIndex = selInRight
        End If

        _UpdateUI()
        _UpdateIndents()
    End Sub

    ''' <summary>
    ''' Trimming strips the indentation added by _UpdateIndents, so the returned names match the
    ''' plain names.
    ''' </summary>
    Private Sub BOk_Click(sender As Object, e As EventArgs) Handles BOk.Click
        _ItemsTo = New List(Of String)
        For Each it As Object In LBSelectRight.Items
            _ItemsTo.Add(it.ToString.Trim)
        Next
    End Sub

    Private Sub LBSelectLeft_Click(sender As Object, e As EventArgs) Handles LBSelectLeft.Click
        _UpdateUI()
    End Sub

    Private Sub LBSelectRight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBSelectRight.SelectedIndexChanged
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' Focusing the right box keeps it active through its Enter handler; the indents are recomputed
    ''' because moving a row can change the nesting.
    ''' </summary>
    Private Sub BMoveUp_Click(sender As Object, e As EventArgs) Handles BMoveUp.Click
        If LBSelectRight.Items.Count < 2 Then
            Return
        End If
        Dim selInd As Integer = LBSelectRight.SelectedIndex
        If selInd > 0 Then
            Dim savedObj As Object = LBSelectRight.SelectedItem
            LBSelectRight.Items.RemoveAt(selInd)
            LBSelectRight.Items.Insert(selInd - 1, savedObj)
            LBSelectRight.SelectedIndex = selInd - 1
        End If
        LBSelectRight.Focus()
        _UpdateButtonsUI()
        _UpdateIndents()
    End Sub
    Private Sub BMoveDown_Click(sender As Object, e As EventArgs) Handles BMoveDown.Click
        If LBSelectRight.Items.Count < 2 Then
            Return
        End If
        Dim selInd As Integer = LBSelectRight.SelectedIndex
        If selInd >= 0 AndAlso selInd < LBSelectRight.Items.Count - 1 Then
            Dim savedObj As Object = LBSelectRight.SelectedItem
            LBSelectRight.Items.RemoveAt(selInd)
            LBSelectRight.Items.Insert(selInd + 1, savedObj)
            LBSelectRight.SelectedIndex = selInd + 1
        End If
        LBSelectRight.Focus()
        _UpdateButtonsUI()
        _UpdateIndents()
    End Sub

    ''' <summary>
    ''' A double-click in either box acts like the move button, in the direction set by the Enter
    ''' handler of the clicked box.
    ''' </summary>
    Private Sub LBSelectLeft_DoubleClick(sender As Object, e As EventArgs) Handles LBSelectLeft.DoubleClick, LBSelectRight.DoubleClick
        BMoveItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Row of the right box selected at load; -1 makes the left box active instead.
    ''' </summary>
    Dim _InitRightSelectInd As Integer = -1
    Dim _InitInsertName As String = ""
    ''' <summary>
    ''' Marks the result with "__AddNew::" at the front and, when the right box is active, the
    ''' right-hand selected index (possibly -1) as a second entry.
    ''' </summary>
    Private Sub BAdd_Click(sender As Object, e As EventArgs) Handles BAdd.Click
        BOk_Click(sender, e)
        _ItemsTo.Insert(0, "__AddNew::")
        If Not LeftListActive Then
            _ItemsTo.Insert(1, "__SelectedInd::" & CStr(LBSelectRight.SelectedIndex))
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Takes the trimmed name selected in the active box and returns early if there is none. The
    ''' result gets "__Edit::" plus that name at the front, then the right-hand selected index when
    ''' one exists.
    ''' </summary>
    Private Sub BEdit_Click(sender As Object, e As EventArgs) Handles BEdit.Click
        Dim lb As ListBoxControl = LBSelectLeft
        If Not LeftListActive Then
            lb = LBSelectRight
        End If
        If lb.SelectedItem Is Nothing Then
            Return
        End If
        Dim sEd As String = lb.SelectedItem.ToString.Trim
        If DBTools.S0(sEd) Then
            Return
        End If

        BOk_Click(sender, e)
        _ItemsTo.Insert(0, "__Edit::" & sEd)
        If LBSelectRight.SelectedIndex >= 0 Then
            _ItemsTo.Insert(1, "__SelectedInd::" & CStr(LBSelectRight.SelectedIndex))
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BSavePage_Click(sender As Object, e As EventArgs) Handles BSavePage.Click
        WebSite.UIAction.PageEdit.SaveActive()
    End Sub
End Class
End Namespace
