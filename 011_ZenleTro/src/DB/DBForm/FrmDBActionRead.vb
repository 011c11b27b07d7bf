' Dialog for choosing and ordering the sort columns of a read action whose SQL generator is a
' DBSQLBaseRead, and for setting an aggregate formula and a group-by flag on each column's SQL
' item. OpenDialog puts the columns used by the generator's SQL items into the left list and the
' action's current sort columns into the right list. It also records which SQL item each column
' name came from. Right-list entries carry a direction marker after the name, which each handler
' strips off before use. Every edit writes the order back to the action and reprints its SQL into
' MInfo, and the _ItemChanging flag stops the formula and group-by controls from writing back
' while they are being filled.
Imports zenleTro.DB

Namespace DB.DBForm
Public Class FrmDBActionRead
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' Action being edited; _UpdateSQL and the formula and group-by handlers write into it while
    ''' the dialog is still open, not only after OK.
    ''' </summary>
    Private _Action As DB.Actions.DBAGet

    ''' <summary>
    ''' Zeigt den Dialog zur Konfiguration einer Lesen-Aktion an
    ''' </summary>
    ''' <param name="parentForm">Übergeordnetes Formular</param>
    ''' <param name="action">Zu konfigurierende Aktion</param>
    ''' <returns>Angabe, ob der Anwender OK gedrückt hat</returns>
    Public Shared Function OpenDialog(parentForm As Object, action As DB.Actions.DBAGet) As Boolean
        ' Only actions whose generator is a DBSQLBaseRead open the dialog; for any other action,
        ' or Nothing, the function ends without a Return and so yields False.
        If action IsNot Nothing AndAlso action.SQLGen IsNot Nothing AndAlso TypeOf action.SQLGen Is zenleTro.DB.Exchange.DBSQLBaseRead Then
            Dim o As zenleTro.DB.Exchange.DBSQLBaseRead
            o = CType(action.SQLGen, zenleTro.DB.Exchange.DBSQLBaseRead)
            Dim d As DB.DBSrc.DBDatabase
            d = DBSrc.DBDatabase.MainDB

            Dim frm As New FrmDBActionRead
            frm._Action = action
            Dim l As New List(Of DBSrc.DBColumn)
            Dim l1 As New List(Of String)
            For Each ic As zenleTro.DB.DBValues.DBSQLColumnItem In o.SQLItems
                Dim lc As New List(Of DB.DBSrc.DBColumn)
                ic.GetParticipatingColumns(lc)
                For Each lci As DBSrc.DBColumn In lc
                    ' The Contains check keeps each column once even when several SQL items use
                    ' it, so _ColumnToSQLItem maps a name to the first item that uses it.
                    If Not l.Contains(lci) Then

                        l.Add(lci)
                        l1.Add(lci.DBName)
                        frm._ColumnToSQLItem.Item(lci.DBName) = ic
                    End If
                Next
            Next

            Dim il1 As List(Of DBSrc.DBColumn)
            il1 = l

            Dim il3 As List(Of DB.Actions.IDAUnit)
            Dim b As Boolean

            il3 = Nothing
            b = True


            Dim ls As List(Of String)
            ls = action.GetSortColumnNames
            Dim lst As List(Of Boolean)
            lst = action.GetSortTypes
            ' Sort types are matched to names by position, True meaning descending; a name with no
            ' matching type gets no entry here and later defaults to ASC in GetColumnSortType.
            If ls IsNot Nothing Then
                Dim ii2 As Integer
                ii2 = 0
                For Each isort As String In ls
                    If lst.Count > ii2 Then
                        If lst(ii2) Then
                            frm._ColumnSortType(isort) = "DESC"
                        End If
                    End If
                    ii2 += 1
                Next
            End If

            frm.NoRepetitionToTheRight = b
            ' il1 holds only DBColumn objects here, so the DBName branch supplies the left-list
            ' names; the other branches handle other item kinds.
            If il1 IsNot Nothing AndAlso il1.Count > 0 Then

                frm._ItemsFrom = New List(Of String)
                For Each i As Object In il1
                    If TypeOf i Is DB.Actions.DBABase Then
                        frm._ItemsFrom.Add(CType(i, DB.Actions.DBABase).Name(True))
                    ElseIf TypeOf i Is DBSrc.DBColumn Then
                        frm._ItemsFrom.Add(CType(i, DBSrc.DBColumn).DBName)
                    Else
                        frm._ItemsFrom.Add(i.ToString)
                    End If
                Next
            End If

            If ls IsNot Nothing Then
                frm._ItemsTo = New List(Of String)
                ' ls holds strings, so each sort column name is added by the ToString branch.
                For Each i As Object In ls
                    If TypeOf i Is DB.Actions.DBABase Then
                        frm._ItemsTo.Add(CType(i, DB.Actions.DBABase).Name(True))
                    ElseIf TypeOf i Is DBSrc.DBColumn Then
                        frm._ItemsTo.Add(CType(i, DBSrc.DBColumn).DBName)
                    Else
                        frm._ItemsTo.Add(i.ToString)
                    End If
                Next
            End If

            ' With b set to True, names already chosen as sort columns are removed from the left
            ' list, so no column appears on both sides at the start.
            If b AndAlso frm._ItemsTo IsNot Nothing AndAlso frm._ItemsFrom IsNot Nothing Then
                Dim js1 As String
                For Each js1 In frm._ItemsTo
                    If frm._ItemsFrom.Contains(js1) Then
                        frm._ItemsFrom.Remove(js1)
                    End If
                Next
            End If

            frm._ListDBA = il3

            ' The action is updated again from the final right list and directions only when OK is
            ' pressed; BOk_Click has rebuilt _ItemsTo just before.
            If frm.ShowDialog(parentForm) = DialogResult.OK Then
                action.SetSortColumnNames(frm._ItemsTo, frm._ColumnSortType)
                Return True
            Else
                Return False
            End If
        End If
    End Function
    Public Property ItemsFrom As List(Of String)
    Public Property ItemsTo As List(Of String)
    Public Property ListDBA As List(Of DB.Actions.IDAUnit)
    Public Property DynS As zenleTro.WebElement.PageDynStructure
    Public Property NoRepetitionToTheRight As Boolean
    Private _ItemsAsc As New List(Of String)
    Private _ItemsDesc As New List(Of String)
    ''' <summary>
    ''' Maps a column name to the SQL item whose formula and group-by flag the lower controls edit
    ''' for that column.
    ''' </summary>
    Private _ColumnToSQLItem As New Dictionary(Of String, zenleTro.DB.DBValues.DBSQLColumnItem)
    ''' <summary>
    ''' Sort direction per column name, "ASC" or "DESC"; names without an entry count as ASC, and
    ''' the entry is added the first time they are read.
    ''' </summary>
    Private _ColumnSortType As New Dictionary(Of String, String)
    ''' <summary>
    ''' Move direction is kept in the move button's image: index 0 means left to right, any other
    ''' index means right to left.
    ''' </summary>
    Private Property DirectionRight As Boolean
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
    ''' <summary>
    ''' Returns the stored direction, or "ASC" for a new name. With versionPrint an arrow marker is
    ''' prefixed, so a descending column gives "|v| DESC". The right list shows this as "Name |v|
    ''' DESC".
    ''' </summary>
    Private Function GetColumnSortType(column As String, versionPrint As Boolean) As String
        If DBTools.S0(column) Then Return ""

        If Not _ColumnSortType.ContainsKey(column) Then
            _ColumnSortType(column) = "ASC"
        End If

        Dim st As String
        st = _ColumnSortType(column)

        If versionPrint Then
            'Pfeil auf
            If st = "ASC" Then
                st = "|^| " + st
            Else
                'Pfeil ab
                st = "|v| " + st
            End If
        End If

        Return st
    End Function
    ''' <summary>
    ''' Switches the stored direction between ASC and DESC, treating a name with no entry as ASC, so
    ''' the first inversion makes it DESC.
    ''' </summary>
    Private Function InvertColumnSortType(column As String) As String
        If DBTools.S0(column) Then Return ""

        If Not _ColumnSortType.ContainsKey(column) Then
            _ColumnSortType(column) = "ASC"
        End If

        Dim st As String
        st = _ColumnSortType(column)

        If st = "ASC" Then
            st = "DESC"
        Else
            st = "ASC"
        End If

        _ColumnSortType(column) = st
        Return st
    End Function
    ''' <summary>
    ''' Up needs a selection below the first row and down a selection above the last row, so neither
    ''' button can move an item past the list ends.
    ''' </summary>
    Private Sub _UpdateButtonsUI()
        BMoveUp.Enabled = LBSelectRight.ItemCount > 0 AndAlso LBSelectRight.SelectedIndex > 0
        BMoveDown.Enabled = LBSelectRight.ItemCount > 0 AndAlso LBSelectRight.SelectedIndex >= 0 AndAlso LBSelectRight.SelectedIndex < LBSelectRight.ItemCount - 1
    End Sub
    ''' <summary>
    ''' Set while the formula and group-by controls are being filled or are writing back, so their
    ''' change events do not feed the values straight back into the SQL item.
    ''' </summary>
    Dim _ItemChanging As Boolean
    Private Sub _UpdateSQLItemUI()
        Dim c0 As Boolean
        ' The earlier flag value is restored in Finally instead of cleared, so a call made while a
        ' handler already holds the flag leaves it held.
        c0 = _ItemChanging
        _ItemChanging = True
        Try
            Dim sqlI As zenleTro.DB.DBValues.DBSQLColumnItem
            sqlI = _CurrentSQLItem()
            TFormula.Text = ""
            CGroupBy.Checked = False
            If sqlI IsNot Nothing AndAlso DBTools.S1(sqlI.SQLOperation) Then
                TFormula.Text = sqlI.SQLOperation
                CGroupBy.Checked = _Action.SQLGet.GroupByItem(sqlI)
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            _ItemChanging = c0
        End Try
    End Sub
    Private Sub _UpdateSQL()
        ApplyRightList()
        ' The action is updated live on each edit, so the SQL shown in MInfo always reflects the
        ' current right-list order and directions.
        _Action.SetSortColumnNames(_ItemsTo, _ColumnSortType)
        Dim sq As String
        sq = _Action.SQLGet.Print
        MInfo.Text = sq
    End Sub

    ''' <summary>
    ''' FirstInSplit on a space recovers the bare name from each entry, and the current marker is
    ''' appended again. This keeps labels correct after a direction change or after a bare name is
    ''' inserted.
    ''' </summary>
    Private Sub _UpdateRightList()

        For ci As Integer = 0 To LBSelectRight.Items.Count - 1
            Dim sc As String
            sc = DBTools.FirstInSplit(CStr(LBSelectRight.Items(ci)), " ")
            sc = sc + " " + GetColumnSortType(sc, True)
            LBSelectRight.Items(ci) = sc
        Next

    End Sub
    ''' <summary>
    ''' The list the move button takes from is the source. Everything below runs only when that list
    ''' has a selection, including redrawing labels and updating buttons, formula and SQL.
    ''' </summary>
    Private Sub _UpdateUI()
        Dim lb1 As DevExpress.XtraEditors.ListBoxControl
        Dim lb2 As DevExpress.XtraEditors.ListBoxControl
        If DirectionRight Then
            lb1 = LBSelectLeft
            lb2 = LBSelectRight
        Else
            lb1 = LBSelectRight
            lb2 = LBSelectLeft
        End If

        Dim i1 As Integer
        i1 = lb1.SelectedIndex

        Dim i2 As Integer
        i2 = lb2.SelectedIndex

        If i1 >= 0 Then

            If i2 < 0 Then
                i2 = lb2.ItemCount
            Else
                i2 += 1
            End If

            Dim fn As String
            fn = DBTools.FirstInSplit(lb1.Items(i1).ToString, " ")

            MInfo.Text = ""

            If _ListDBA IsNot Nothing AndAlso DBTools.S1(fn) Then
                Dim dba1 As DB.Actions.DBABase
                dba1 = WebElement.PageDynStructure.DynFindByName(fn, ListDBA)
                If dba1 IsNot Nothing Then
                    MInfo.Text = dba1.Print
                End If
            End If

            ' The source list gets a white background and the target a grey one, so the user can
            ' see which way the move button will act.
            If DirectionRight Then
                LBSelectLeft.BackColor = Color.White
                LBSelectRight.BackColor = Color.WhiteSmoke
            Else
                LBSelectLeft.BackColor = Color.WhiteSmoke
                LBSelectRight.BackColor = Color.White
            End If
            ' _UpdateSQL runs last, after the right-list labels are refreshed, and it replaces
            ' MInfo with the printed SQL.
            _UpdateRightList()
            _UpdateButtonsUI()
            _UpdateSQLItemUI()
            _UpdateSQL()
        End If
    End Sub
    ''' <summary>
    ''' Left entries are plain names, while right entries carry the direction marker and must be cut
    ''' back to the name before the lookup in _ColumnToSQLItem.
    ''' </summary>
    Private Function _CurrentSQLItem() As zenleTro.DB.DBValues.DBSQLColumnItem
        Dim cn As String
        If DirectionRight Then
            cn = LBSelectLeft.SelectedItem.ToString
        Else
            cn = DBTools.FirstInSplit(LBSelectRight.SelectedItem.ToString, " ")
        End If
        If DBTools.S1(cn) AndAlso _ColumnToSQLItem.ContainsKey(cn) Then
            Return _ColumnToSQLItem(cn)
        Else
            Return Nothing
        End If
    End Function
    Private Sub DBPopup_Load(sender As Object, e As EventArgs) Handles Me.Load

        LBSelectLeft.Items.Clear()
        If _ItemsFrom IsNot Nothing Then
            For Each lbi As String In _ItemsFrom
                LBSelectLeft.Items.Add(lbi)
            Next
        End If

        LBSelectRight.Items.Clear()
        If _ItemsTo IsNot Nothing Then
            For Each lbi As String In _ItemsTo
                LBSelectRight.Items.Add(lbi)
            Next
        End If

        ' The dialog opens in left-to-right mode, so the first refresh uses the left list as the
        ' source.
        DirectionRight = True
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' Entering a list makes it the source for the move button, so the direction follows the list
    ''' the user last focused.
    ''' </summary>
    Private Sub ListBoxControl1_Enter(sender As Object, e As EventArgs) Handles LBSelectRight.Enter
        DirectionRight = False
        _UpdateUI()
    End Sub

    Private Sub LBSelectLeft_Enter(sender As Object, e As EventArgs) Handles LBSelectLeft.Enter
        DirectionRight = True
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' Moves the selected source entry to the target, inserting it just after the target's
    ''' selection or at the end if nothing is selected there. Only the bare name is inserted, and
    ''' _UpdateUI later adds the marker.
    ''' </summary>
    Private Sub BMoveItem_Click(sender As Object, e As EventArgs) Handles BMoveItem.Click
        Dim lb1 As DevExpress.XtraEditors.ListBoxControl
        Dim lb2 As DevExpress.XtraEditors.ListBoxControl
        If DirectionRight Then
            lb1 = LBSelectLeft
            lb2 = LBSelectRight
        Else
            lb1 = LBSelectRight
            lb2 = LBSelectLeft
        End If

        Dim i1 As Integer
        i1 = lb1.SelectedIndex

        Dim i2 As Integer
        i2 = lb2.SelectedIndex

        If i1 >= 0 Then

            If i2 < 0 Then
                i2 = lb2.ItemCount
            Else
                i2 += 1
            End If

            Dim fn As String
            fn = DBTools.FirstInSplit(lb1.Items(i1).ToString, " ")

            'Eintrag links entfernen
            If NoRepetitionToTheRight OrElse (Not DirectionRight) Then
                ' Moving back to the left always removes the entry from the right; moving right
                ' removes it from the left only when NoRepetitionToTheRight is set.
                lb1.Items.RemoveAt(i1)
            End If

            'Eintrag rechts bei Bedarf einsetzen
            Dim bValid As Boolean
            bValid = True

            ' Under the same condition a name already in the target is not inserted again.
            ' Otherwise the left entry stays, and the right list may hold the same name more than
            ' once.
            If NoRepetitionToTheRight OrElse (Not DirectionRight) Then
                For Each fni As Object In lb2.Items
                    If DBTools.FirstInSplit(fni.ToString, " ") = fn Then
                        bValid = False
                        Exit For
                    End If
                Next
            End If

            If bValid Then
                lb2.Items.Insert(i2, fn)
            End If

            _UpdateUI()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds _ItemsTo from the right list in display order as bare names and sorts them into the
    ''' ascending and descending lists. This also seeds ASC for names not seen before.
    ''' </summary>
    Private Sub ApplyRightList()
        Me._ItemsTo = New List(Of String)
        _ItemsAsc.Clear()
        _ItemsDesc.Clear()
        For Each fni As Object In LBSelectRight.Items
            Dim cname As String
            cname = DBTools.FirstInSplit(fni.ToString, " ")

            _ItemsTo.Add(cname)
            If Not GetColumnSortType(cname, False) = "DESC" Then
                _ItemsAsc.Add(cname)
            Else
                _ItemsDesc.Add(cname)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the final right-list order into _ItemsTo before OpenDialog reads it after the dialog
    ''' closes.
    ''' </summary>
    Private Sub BOk_Click(sender As Object, e As EventArgs) Handles BOk.Click
        ApplyRightList()
    End Sub

    Private Sub LBSelectLeft_Click(sender As Object, e As EventArgs) Handles LBSelectLeft.Click
        _UpdateUI()
    End Sub

    Private Sub LBSelectRight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBSelectRight.SelectedIndexChanged
        _UpdateUI()
    End Sub

    Private Sub BMoveUp_Click(sender As Object, e As EventArgs) Handles BMoveUp.Click

        ' Reordering only works while the right list is the source and has at least two entries.
        ' The moved entry stays selected, so repeated clicks keep moving the same entry.
        If Not DirectionRight AndAlso LBSelectRight.Items.Count >= 2 Then
            Dim i As Integer
            i = LBSelectRight.SelectedIndex
            If i > 0 Then
                Dim o As Object
                o = LBSelectRight.SelectedItem
                LBSelectRight.Items.Remove(o)
                LBSelectRight.Items.Insert(i - 1, o)
                LBSelectRight.SelectedIndex = i - 1
            End If
            _UpdateButtonsUI()
            _UpdateSQL()
        End If


    End Sub

    Private Sub BMoveDown_Click(sender As Object, e As EventArgs) Handles BMoveDown.Click

        If Not DirectionRight AndAlso LBSelectRight.Items.Count >= 2 Then
            Dim i As Integer
            i = LBSelectRight.SelectedIndex
            If i >= 0 AndAlso i < LBSelectRight.Items.Count - 1 Then
                Dim o As Object
                o = LBSelectRight.SelectedItem
                LBSelectRight.Items.Remove(o)
                LBSelectRight.Items.Insert(i + 1, o)
                LBSelectRight.SelectedIndex = i + 1
            End If
            _UpdateButtonsUI()
            _UpdateSQL()
        End If


    End Sub

    Private Sub LBSelectLeft_DoubleClick(sender As Object, e As EventArgs) Handles LBSelectLeft.DoubleClick
        BMoveItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A double click on a right entry flips its sort direction, and _UpdateUI redraws the label
    ''' and reprints the SQL.
    ''' </summary>
    Private Sub LBSelectRight_DoubleClick(sender As Object, e As EventArgs) Handles LBSelectRight.DoubleClick
        Dim colname As String
        colname = DBTools.FirstInSplit(CStr(LBSelectRight.SelectedItem), " ")
        Me.InvertColumnSortType(colname)
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' The typed text becomes the current column's SQL operation as an aggregate, and the SQL
    ''' preview is rebuilt after each change.
    ''' </summary>
    Private Sub TFormula_EditValueChanged(sender As Object, e As EventArgs) Handles TFormula.EditValueChanged
        If Not _ItemChanging Then
            _ItemChanging = True
            Try
                Dim sqlI As zenleTro.DB.DBValues.DBSQLColumnItem
                sqlI = _CurrentSQLItem()
                ' Exit Sub inside Try still runs Finally, so the flag is cleared even when no SQL
                ' item matches the selection.
                If sqlI Is Nothing Then Exit Sub
                sqlI.SetSQLOperation(TFormula.Text, DB.DBValues.DBSQLColumnItem.EnuSQLOperationType.aoAggregate)
                _UpdateSQL()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                _ItemChanging = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets or clears the current column's SQL item in the generator's group-by list, then reprints
    ''' the SQL; the guard skips changes made by _UpdateSQLItemUI.
    ''' </summary>
    Private Sub CGroupBy_CheckedChanged(sender As Object, e As EventArgs) Handles CGroupBy.CheckedChanged
        If Not _ItemChanging Then
            _ItemChanging = True
            Try
                Dim sqlI As zenleTro.DB.DBValues.DBSQLColumnItem
                sqlI = _CurrentSQLItem()
                If sqlI Is Nothing Then Exit Sub
                _Action.SQLGet.GroupByItem(sqlI) = CGroupBy.Checked
                _UpdateSQL()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                _ItemChanging = False
            End Try
        End If
    End Sub
End Class
End Namespace
