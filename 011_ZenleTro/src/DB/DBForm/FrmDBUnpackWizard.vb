Imports ZenleTro.DB.DBSrc
Imports ZenleTro.DB.Packs
Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Asks for the values of a pack's wizard parameters, page by page in one scrolling list. The
    ''' pages before the pack's IndexOfFirstWizardPageAfterUnpack are asked before the elements are
    ''' unpacked, the others afterwards. Values are only stored in the parameters: the pack applies
    ''' them (DBPackStored.ApplyParametersDuringUnpack / ApplyAllParametersAfterUnpack).
    ''' </summary>
    Public Class FrmDBUnpackWizard
        Inherits FrmDBDialogBase

        Private ReadOnly _Culture As String
        Private ReadOnly _Inputs As New List(Of KeyValuePair(Of DBPackParamBase, Control))

        ''' <summary>
        ''' Before the pack is unpacked (packStored.Pack not set yet) the pages before the unpack
        ''' line are shown, afterwards the rest; showAllPages shows every page. Pages to create are
        ''' reported in autoCreatedPages (path, parameter name). Without wizard (noWizard) nothing
        ''' is shown. Returns False when the user cancels.
        ''' </summary>
        Public Shared Function OpenDialogDuringUnpack(ds As PageDynStructure, packStored As DBPackStored, parentForm As Object, showAllPages As Boolean,
                                                      ByRef autoCreatedPages As Dictionary(Of String, String), noWizard As Boolean) As Boolean
            If packStored Is Nothing OrElse packStored.Info Is Nothing Then Return False
            Dim allPages As List(Of DBPackWizardPage) = packStored.Info.PackWizardPages
            Dim lineInd As Integer = Math.Max(0, Math.Min(packStored.Info.IndexOfFirstWizardPageAfterUnpack, allPages.Count))
            Dim pages As List(Of DBPackWizardPage)
            If showAllPages Then
                pages = allPages
            ElseIf packStored.Pack Is Nothing Then
                pages = allPages.GetRange(0, lineInd)
            Else
                pages = allPages.GetRange(lineInd, allPages.Count - lineInd)
            End If
            For Each pg In pages
                For Each p In pg.Params
                    If p.DynS Is Nothing Then p.DynS = ds
                    If packStored.Pack IsNot Nothing Then p.Pack = packStored.Pack
                Next
            Next
            If noWizard Then
                _ReportPages(pages, autoCreatedPages)
                Return True
            End If
            Return _Show(pages, parentForm, autoCreatedPages)
        End Function

        ''' <summary>
        ''' Reconfiguration of a pack already on the page: every wizard page of its contents.
        ''' </summary>
        Public Shared Function OpenDialogByUser(ds As PageDynStructure, packContents As WEPackContents, parentForm As Object,
                                                ByRef autoCreatedPages As Dictionary(Of String, String)) As Boolean
            If packContents Is Nothing OrElse packContents.WizardPages Is Nothing Then Return False
            For Each pg In packContents.WizardPages
                For Each p In pg.Params
                    p.Pack = Nothing
                    p.DynS = ds
                Next
            Next
            Return _Show(packContents.WizardPages, parentForm, autoCreatedPages)
        End Function

        ''' <summary>
        ''' One line per page to create ("path (parameter)"), or "" when there is none.
        ''' </summary>
        Public Shared Function MessageAutoCreatedPages(autoCreatedPages As Dictionary(Of String, String)) As String
            If autoCreatedPages Is Nothing OrElse autoCreatedPages.Count < 1 Then Return ""
            Dim s As String = "Pages:"
            For Each kv In autoCreatedPages
                s &= Environment.NewLine & "  " & kv.Key & If(S1(kv.Value), " (" & kv.Value & ")", "")
            Next
            Return s
        End Function

        ''' <summary>
        ''' Gives the shared parameters of every pack on the open pages the category's sample
        ''' values, applies them and marks the changed pages.
        ''' </summary>
        Public Shared Sub SetAndApplyAllSharedParamsOnOpenPages()
            If DBDatabase.MainDB Is Nothing OrElse DBDatabase.MainDB.GlobalInfo Is Nothing Then Exit Sub
            For Each frm In Tools.Frm.GetAllOpenPageEdit()
                Dim page As Page = frm.PageConnection.Page
                If page Is Nothing OrElse page.DB Is Nothing Then Continue For
                For Each el In page.GetElementsCache(True)
                    Dim wp = TryCast(el, WebElement.Elements.Packs.WEPack)
                    If wp Is Nothing OrElse wp.PackContents.WizardPages Is Nothing Then Continue For
                    For Each pg In wp.PackContents.WizardPages
                        For Each p In pg.Params
                            If Not p.SharedInCategory Then Continue For
                            If Not DBDatabase.MainDB.GlobalInfo.SetSharedParamFromSample(wp.PackContents.PackCategory, p, False) Then Continue For
                            p.Pack = Nothing
                            p.DynS = page.DB
                            p.ApplyToPackOrPage()
                            frm.PageUpdated = True
                        Next
                    Next
                Next
            Next
        End Sub

        Private Shared Sub _ReportPages(pages As List(Of DBPackWizardPage), ByRef autoCreatedPages As Dictionary(Of String, String))
            For Each pg In pages
                For Each p In pg.Params
                    If Not TypeOf p Is DBPackParamCreatePage Then Continue For
                    Dim path As String = DirectCast(p, DBPackParamCreatePage).PagePath
                    If S0(path) Then Continue For
                    If autoCreatedPages Is Nothing Then autoCreatedPages = New Dictionary(Of String, String)
                    autoCreatedPages(path) = p.Name.GetValue(Nothing)
                Next
            Next
        End Sub

        Private Shared Function _Show(pages As List(Of DBPackWizardPage), parentForm As Object, ByRef autoCreatedPages As Dictionary(Of String, String)) As Boolean
            If pages Is Nothing Then Return True
            Using f As New FrmDBUnpackWizard(pages)
                If f._Inputs.Count < 1 Then Return True
                If Not f.ShowModal(parentForm) Then Return False
            End Using
            _ReportPages(pages, autoCreatedPages)
            Return True
        End Function

        Private Sub New(pages As List(Of DBPackWizardPage))
            MyBase.New("Pack parameters", 600, 480)
            _Culture = AppCulture(Nothing)
            For Each pg In pages
                If pg.Params.Count < 1 Then Continue For
                AddRow(pg.Name.GetValue(_Culture), New Label With {.Text = pg.Description.GetValue(_Culture), .AutoSize = True})
                For Each p In pg.Params
                    Dim c As Control
                    If (TypeOf p Is DBPackParamDynValue AndAlso DirectCast(p, DBPackParamDynValue).Type = EnuDBType.tBoolean) OrElse
                       (TypeOf p Is DBPackParamActionParam AndAlso TypeOf DirectCast(p, DBPackParamActionParam).ParamValue Is Boolean) Then
                        Dim ce As New DevExpress.XtraEditors.CheckEdit
                        ce.Checked = String.Equals(p.PrintValue(False, _Culture), "True", StringComparison.OrdinalIgnoreCase)
                        c = ce
                    Else
                        c = New TextBox With {.Text = p.PrintValue(False, _Culture)}
                    End If
                    Dim caption As String = p.Name.GetValue(_Culture)
                    If p.MustBeSet_CantProceed() = 2 Then caption &= " *"
                    AddRow(caption, c)
                    Dim tip As String = p.DescriptionWithNotices(_Culture)
                    If S1(tip) Then AddRow("", New Label With {.Text = tip, .AutoSize = True})
                    _Inputs.Add(New KeyValuePair(Of DBPackParamBase, Control)(p, c))
                Next
            Next
        End Sub

        ''' <summary>
        ''' On OK the values are stored; a parameter that must be set and is still empty keeps the
        ''' dialog open.
        ''' </summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If DialogResult <> DialogResult.OK Then Exit Sub
            For Each kv In _Inputs
                kv.Key.SetValueFromControl(kv.Value, _Culture)
            Next
            For Each kv In _Inputs
                If kv.Key.MustBeSet_CantProceed() = 2 Then
                    Modules.ModMsgBox.OEMsgBox(kv.Key.Name.GetValue(_Culture), Modules.ModMsgBox.MsgBoxType.Err)
                    kv.Value.Focus()
                    e.Cancel = True
                    Exit Sub
                End If
            Next
        End Sub

    End Class
End Namespace
