' Part of the pack-info editor dialog. It keeps a pool of all pack parameters (_AllParams) and a
' list of wizard pages (_ParamPages), and each page holds an ordered subset of that pool. Button
' handlers move parameters between the pool and the pages, then redraw through _UpdatePageInfoUI
' and _UpdateAllParamList. Two shared helpers convert between a parameter's localized name and
' description and a DB value's comment, using "(P)" and "(S)" prefixes and a newline before the
' description; the auto-add button relies on them to create parameters from marked values.
' Double-clicking a stored pack records its ID as incompatible, and OK checks the name before
' closing.
Imports zenleTro.DB.Packs
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports zenleTro.Modules
Imports DevExpress.XtraTreeList.Nodes
Imports System.Xml
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports zenleTro.DB.DBValues

Namespace DB.DBForm
Partial Public Class FrmDBEditPackInfo
    Inherits OEXtraForm

#Region "Private Members"

    Private _PackInfo As DBPackInfo
    Private _PackStored As DBPackStored
    Private _DynS As PageDynStructure

    Private _ModifyOnlyMode As Boolean
    Private _Culture As String

    ''' <summary>
    ''' _AllParams is the pool of every parameter, _ParamPages holds the pages that draw from it,
    ''' and _UnpackLineInd is a position in the page list that must be shifted when pages before it
    ''' are removed.
    ''' </summary>
    Private _AllParams As List(Of DBPackParamBase)
    Private _ParamPages As List(Of DBPackWizardPage)
    Private _UnpackLineInd As Integer

    ''' <summary>
    ''' While True, the page name, description and expert change handlers return without calling
    ''' ApplyPageUI, so programmatic updates are not written back into a page.
    ''' </summary>
    Private _LockUI As Boolean

    ''' <summary>
    ''' Shared, so the last accepted category and author survive closing the form and are available
    ''' to later instances in the same process.
    ''' </summary>
    Private Shared _LastCategory As String
    Private Shared _LastAuthor As String

#End Region

#Region "Controls"

#End Region

#Region "Page Handling"

    Private Sub BRemovePage_Click(sender As Object, e As EventArgs) Handles BRemovePage.Click

        Dim Page As DBPackWizardPage = _CurrentPage()
        If Page Is Nothing Then Exit Sub

        ' The lock keeps the page field handlers from writing into a page while the page list is
        ' being changed.
        _LockUI = True
        _ParamPages.Remove(Page)
        _LockUI = False

        ' Keeps the marker at the same page after the removal: with the marker at 3, removing the
        ' page at index 1 moves it to 2. Removing the page at the marker index itself does not
        ' shift it.
        If LBPages.SelectedIndex < _UnpackLineInd Then _UnpackLineInd -= 1

        _UpdatePageList()

    End Sub

#End Region

#Region "Parameter Handling"

    Private Sub BAssignParamToPage_Click(sender As Object, e As EventArgs) Handles BAssignParamToPage.Click

        Dim Param As DBPackParamBase = _CurrentParameter()
        If Param Is Nothing Then Exit Sub

        ' A parameter already placed on any page is not added a second time, so each parameter
        ' appears on at most one page through this handler.
        Dim ExistingPage As DBPackWizardPage = _ParamAssignedToPage(Param)
        If ExistingPage IsNot Nothing Then Exit Sub

        Dim Page As DBPackWizardPage = _CurrentPage()
        If Page Is Nothing Then Exit Sub

        Page.Params.Add(Param)
        _UpdatePageInfoUI()
        _UpdateAllParamList()

        ' Advances the selection by one so repeated clicks or double-clicks assign consecutive
        ' parameters. It stays put on the last item or when nothing is selected.
        If LBAllParams.SelectedIndex < _AllParams.Count - 1 AndAlso LBAllParams.SelectedIndex >= 0 Then LBAllParams.SelectedIndex += 1

    End Sub

    Private Sub BRemoveParam_Click(sender As Object, e As EventArgs) Handles BRemoveParam.Click

        Dim Param As DBPackParamBase = _CurrentParameter()
        If Param Is Nothing Then Exit Sub

        ' In modify-only mode, deleting a parameter needs an explicit Yes.
        If _ModifyOnlyMode Then
            If OEMsgBox(My.Resources.Text.Other._0225, ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
        End If

        ' The parameter is removed from every page that holds it before it leaves the pool, so no
        ' page keeps a reference to it. Only the current page's view needs redrawing.
        If _ParamPages IsNot Nothing Then
            Dim Page As DBPackWizardPage = _CurrentPage()
            For Each Page_ As DBPackWizardPage In _ParamPages
                If Page_ Is Nothing Then Continue For

                If Page_.Params.Contains(Param) Then
                    Page_.Params.Remove(Param)
                    If Page_.Equals(Page) Then _UpdatePageInfoUI()
                End If
            Next
        End If

        _AllParams.Remove(Param)
        _UpdateAllParamList()

    End Sub

    Private Sub BRemovePageParam_Click(sender As Object, e As EventArgs) Handles BRemovePageParam.Click

        Dim Page As DBPackWizardPage = _CurrentPage()
        If Page Is Nothing Then Exit Sub

        Dim Ind As Integer = LBPageParams.SelectedIndex
        If Ind < 0 Then Exit Sub

        ' Relies on LBPageParams listing Page.Params in the same order, index for index. The
        ' parameter stays in the pool, and the full list is redrawn because its page assignment
        ' changed.
        Page.Params.RemoveAt(Ind)
        _UpdatePageInfoUI()
        _UpdateAllParamList()

    End Sub

    Private Sub BPageParamUp_Click(sender As Object, e As EventArgs) Handles BPageParamUp.Click

        Dim Page As DBPackWizardPage = _CurrentPage()
        If Page Is Nothing Then Exit Sub

        Dim Ind As Integer = LBPageParams.SelectedIndex
        ' Index 0 (already first) and -1 (no selection) both stop here.
        If Ind < 1 Then Exit Sub

        Dim Param As DBPackParamBase = Page.Params(Ind)
        Page.Params.RemoveAt(Ind)
        Page.Params.Insert(Ind - 1, Param)

        _UpdatePageInfoUI()

        ' The selection is moved after the redraw so it follows the moved parameter: a parameter
        ' at 2 ends up at 1, and the selection goes to 1.
        LBPageParams.SelectedIndex -= 1

    End Sub

    Private Sub BPageParamDown_Click(sender As Object, e As EventArgs) Handles BPageParamDown.Click

        Dim Page As DBPackWizardPage = _CurrentPage()
        If Page Is Nothing Then Exit Sub

        Dim Ind As Integer = LBPageParams.SelectedIndex
        ' Stops when nothing is selected or the last item is selected. The item count is assumed
        ' to match Page.Params.Count.
        If Ind < 0 Or Ind >= LBPageParams.Items.Count - 1 Then Exit Sub

        Dim Param As DBPackParamBase = Page.Params(Ind)
        Page.Params.RemoveAt(Ind)
        Page.Params.Insert(Ind + 1, Param)

        _UpdatePageInfoUI()

        LBPageParams.SelectedIndex += 1

    End Sub

    Private Sub BNewParam_Click(sender As Object, e As EventArgs) Handles BNewParam.Click

        Dim Chosen As DBPackParamBase = Nothing
        ' Nothing is added unless the dialog returns True and Chosen is set afterwards.
        If Not FrmDBConfigPackParameter.OpenDialog(_PackStored, _AllParams, _ParamPages, Chosen, _DynS, Me) OrElse Chosen Is Nothing Then Exit Sub

        If _AllParams Is Nothing Then _AllParams = New List(Of DBPackParamBase)
        _AllParams.Add(Chosen)

        _UpdateAllParamList()

        ' The new parameter was appended, so the last list entry is selected, assuming the list
        ' mirrors _AllParams.
        LBAllParams.SelectedIndex = LBAllParams.Items.Count - 1

    End Sub

    Private Sub BEditParam_Click(sender As Object, e As EventArgs) Handles BEditParam.Click

        Dim Param As DBPackParamBase = _CurrentParameter()
        If Param Is Nothing Then Exit Sub

        ' The dialog's return value is ignored, and no list refresh follows here.
        FrmDBConfigPackParameter.OpenDialog(_PackStored, _AllParams, _ParamPages, Param, _DynS, Me)

    End Sub

    Private Sub TPageName_EditValueChanged(sender As Object, e As EventArgs) Handles TPageName.EditValueChanged
        If _LockUI = True Then Exit Sub
        ApplyPageUI()
    End Sub

    Private Sub TPageDescription_EditValueChanged(sender As Object, e As EventArgs) Handles TPageDescription.EditValueChanged
        If _LockUI = True Then Exit Sub
        ApplyPageUI()
    End Sub

    Private Sub CPageExpert_CheckedChanged(sender As Object, e As EventArgs) Handles CPageExpert.CheckedChanged
        If _LockUI = True Then Exit Sub
        ApplyPageUI()
    End Sub

#End Region

#Region "Incompatibility"

    Private Sub TLAllPacks_DoubleClick(sender As Object, e As EventArgs) Handles TLAllPacks.DoubleClick

        ' Only nodes whose Tag is a DBPackStored are used; other nodes, or nodes without a tag,
        ' are ignored.
        Dim Node As TreeListNode = TLAllPacks.FocusedNode
        If Node Is Nothing Then Exit Sub

        Dim Pack As Object = Node.Tag
        If Pack Is Nothing Then Exit Sub
        If Not (TypeOf Pack Is DBPackStored) Then Exit Sub

        Dim ID As String = CType(Pack, DBPackStored).Info.UniqueID
        _AddIncompatibleID(ID)

    End Sub

#End Region

#Region "Buttons"

    Private Sub BOk_Click(sender As Object, e As EventArgs) Handles BOk.Click

        ' An empty name blocks closing. With no parameters, closing is blocked only when the user
        ' answers No.
        If TName.Text = "" Then
            OEMsgBox(My.Resources.Text.Other._0199, ModMsgBox.MsgBoxType.Critique, "")
            Exit Sub
        End If
        If LBAllParams.Items.Count < 1 AndAlso OEMsgBox(My.Resources.Text.Other._0200, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
            Exit Sub
        End If

        DialogResult = DialogResult.OK

    End Sub

#End Region

    Private Sub TCategory_EditValueChanged(sender As Object, e As EventArgs) Handles TCategory.EditValueChanged
        ' _LastCategory changes only when S1 accepts the text, so other values leave the
        ' remembered category as it was.
        If S1(TCategory.Text) Then _LastCategory = TCategory.Text
    End Sub

    Private Sub TAuthor_EditValueChanged(sender As Object, e As EventArgs) Handles TAuthor.EditValueChanged
        If S1(TAuthor.Text) Then _LastAuthor = TAuthor.Text
    End Sub

    Private Sub LBAllParams_DoubleClick(sender As Object, e As EventArgs) Handles LBAllParams.DoubleClick
        ' The assignment is reused only while its button is enabled, so a double-click cannot
        ' bypass the button's enabled state.
        If BAssignParamToPage.Enabled Then BAssignParamToPage_Click(BAssignParamToPage, e)
    End Sub

#Region "AutoAddParams"

    ''' <summary>
    ''' With inverse True, the parameter's names are written into the value comment: shared name
    ''' "Speed" with description "km/h" becomes "(P)(S)Speed", a newline, then "km/h". With inverse
    ''' False, the comment is parsed back: "(P)" is stripped, "(S)" marks the parameter as shared,
    ''' and text after the first newline becomes the description. The shared flag is applied only
    ''' when autoShared is True, and it is set if any culture carries "(S)".
    ''' </summary>
    Friend Shared Sub SetParamNameAndDescritpionFromDBValueComment(ByVal param As DBPackParamDynValue, ByVal value As DBValue, ByVal autoShared As Boolean, Optional ByVal inverse As Boolean = False)

        Dim GivenShared As Boolean = False

        If inverse Then

            ' Inverse operation => Param name and description To value comment
            GivenShared = param.SharedInCategory
            ' The comment is cleared first, so cultures with no parameter name do not keep old
            ' text.
            value.OEDescription.Items.Clear()
            For Each LocItem As KeyValuePair(Of String, String) In param.Name.Items ' Names
                Dim ResultS As String = LocItem.Value
                ' A Nothing name gets no prefixes; only the description, if any, is appended.
                If ResultS IsNot Nothing Then
                    If GivenShared Then ResultS = "(S)" & ResultS
                    ResultS = "(P)" & ResultS
                End If

                Dim Description As String = LSVal(param.Description, LocItem.Key, False)
                If S1(Description) Then ResultS &= Environment.NewLine & Description

                value.OEDescription.SetValue(ResultS, LocItem.Key)
            Next

        Else

            ' Descriptions are only set here, never cleared, so a culture whose comment has no
            ' description text keeps whatever description it already had.
            param.Name.Items.Clear() ' We know that all available names were copied to the Value comment => We can reset everything
            For Each LocItem As KeyValuePair(Of String, String) In value.OEDescription.Items
                If S1(LocItem.Value) Then
                    Dim Name As String = LocItem.Value
                    Dim Description As String = ""

                    If Name.StartsWith("(P)") Then
                        Name = Name.Substring(3).Trim
                    End If
                    If Name.StartsWith("(S)") Then
                        GivenShared = True
                        Name = Name.Substring(3).Trim
                    End If

                    If Name.Contains(Environment.NewLine) Then
                        Description = AllExceptFirstInSplit(Name, Environment.NewLine).Trim
                        Name = FirstInSplit(Name, Environment.NewLine).Trim
                    End If

                    param.Name.SetValue(Name, LocItem.Key)
                    If S1(Description) Then param.Description.SetValue(Description, LocItem.Key)
                End If
            Next

            If autoShared Then param.SharedInCategory = GivenShared

        End If

    End Sub

    ''' <summary>
    ''' Checks whether the comment for one culture still matches the parameter. It returns True when
    ''' either localizable string is missing, when both culture strings are missing, or when the
    ''' comment lacks "(P)", since such a comment is not compared at all. Otherwise it strips "(P)"
    ''' and then "(S)", splits off the description, and compares name and description. Example: name
    ''' "Speed" with no description against the comment "(P)(S)Speed" gives True.
    ''' </summary>
    Friend Shared Function CompareParamNameWithValCommentEqual(ByVal param As DBPackParamDynValue, ByVal value As DBValue, ByVal culture As String) As Boolean
        Dim ParamName As LocalizableString = param.Name
        Dim ValueName As LocalizableString = value.OEDescription
        If ParamName Is Nothing OrElse ValueName Is Nothing Then Return True
        Dim ParamS1 As String = LSVal(ParamName, culture, False)
        Dim ParamS2 As String = LSVal(ValueName, culture, False) ' This string may contain a description, seperated by a new line => Remove the rest of the text
        If ParamS1 Is Nothing And ParamS2 Is Nothing Then Return True
        If ParamS1 Is Nothing Or ParamS2 Is Nothing Then Return False
        If Not ParamS2.StartsWith("(P)") Then Return True
        ParamS2 = ParamS2.Substring(3)
        If ParamS2.StartsWith("(S)") Then ParamS2 = ParamS2.Substring(3)
        Dim ParamDescS As String = LSVal(param.Description, culture, False)
        Dim ValueDescS As String = ""
        If ParamS2.Contains(Environment.NewLine) Then
            ValueDescS = AllExceptFirstInSplit(ParamS2, Environment.NewLine).Trim
            ParamS2 = FirstInSplit(ParamS2, Environment.NewLine).Trim
        End If
        ' Only the comment side is trimmed, so a parameter name with surrounding spaces compares
        ' as different.
        If ParamS1 <> ParamS2 Then Return False
        ' Both descriptions empty by S0 counts as equal, and exactly one empty as different;
        ' otherwise the texts are compared directly.
        If S0(ParamDescS) And S0(ValueDescS) Then
            Return True
        ElseIf S0(ParamDescS) Or S0(ValueDescS) Then
            Return False
        ElseIf ParamDescS <> ValueDescS Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub BAutoAddParams_Click(sender As Object, e As EventArgs) Handles BAutoAddParams.Click

        If _PackStored Is Nothing OrElse _PackStored.Pack Is Nothing Then Exit Sub

        ' Values already linked to dynamic-value parameters are collected so that pressing the
        ' button again does not duplicate them.
        Dim CurrentParams As New List(Of DBValue)
        If _AllParams IsNot Nothing Then
            For Each Param_ As DBPackParamBase In _AllParams
                If TypeOf Param_ Is DBPackParamDynValue Then CurrentParams.Add(DirectCast(Param_, DBPackParamDynValue).Value)
            Next
        End If

        Dim LocValues As List(Of DBValue) = _PackStored.Pack.GetAllDBValues
        If LocValues.Count < 1 Then Exit Sub
        For Each Value As DBValue In LocValues
            ' A value qualifies only when its default-culture comment starts with "(P)", the
            ' marker the inverse conversion writes.
            If Not CurrentParams.Contains(Value) AndAlso
                Not Value.OEDescription.IsEmpty AndAlso
                S1(Value.OEDescription.GetValue(Nothing)) AndAlso
                Value.OEDescription.GetValue(Nothing).StartsWith("(P)") Then

                Dim NewParam As New DBPackParamDynValue()
                NewParam.Pack = _PackStored.Pack

                ' Name, description and shared flag come from the comment (autoShared True) before
                ' the parameter is linked to the value.
                SetParamNameAndDescritpionFromDBValueComment(NewParam, Value, True, False)

                NewParam.LinkToDBValue(Value, True, False)

                ' Sorted insert
                If _AllParams Is Nothing Then _AllParams = New List(Of DBPackParamBase)
                Dim Ind As Integer = 0
                For Each LocParam As DBPackParamBase In _AllParams
                    ' Ind counts existing parameters whose default name sorts before the new one.
                    ' With "Alpha" and "Gamma" present, "Beta" gets Ind 1 and lands between them.
                    If LocParam.Name.GetValue(Nothing) < NewParam.Name.GetValue(Nothing) Then Ind += 1
                Next
                _AllParams.Insert(Ind, NewParam)
            End If
        Next

        _UpdateAllParamList()

    End Sub

#End Region

    Private Sub BRegenerateID_Click(sender As Object, e As EventArgs) Handles BRegenerateID.Click
        ' The unique ID is regenerated only after a Yes, and the new ID is shown in TID.
        If OEMsgBox(My.Resources.Text.Other._0237, ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
        _PackInfo.GenerateUniqueID(False)
        _SToTF(TID, _PackInfo.UniqueID)
    End Sub

#Region "CEEnableAutoInstall"

    Private Sub CEEnableAutoInstall_CheckedChanged(sender As Object, e As EventArgs) Handles CEEnableAutoInstall.CheckedChanged
        ' The four auto-install fields are enabled or disabled together with the checkbox.
        Dim LocBool As Boolean = CEEnableAutoInstall.Checked
        TPagePath.Enabled = LocBool
        TInstallIntroText.Enabled = LocBool
        TInstallFinalText.Enabled = LocBool
        TCategoryDescription.Enabled = LocBool
    End Sub

#End Region

End Class
End Namespace
