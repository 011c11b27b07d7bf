' A title bar user control for a page editing form: it shows the page's title for the page's
' culture in a bar edit item, writes edits back to the page, and shows or hides the items that
' switch whether the page inherits a title from its page template. The owning form comes in
' through the constructor, and every handler reads and writes its PageConnection.Page. Each change
' sets the form's PageUpdated flag. Load sizes the control to the bar height, picks the null text
' by whether the page is a template, then calls UpdateBarTitle, which the add and remove handlers
' also call to refresh the items.
Imports DevExpress.XtraBars

Namespace Controls
Public Class CtlPageTitleBar
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' The owning edit form, kept so the handlers can reach the edited page and mark it as updated.
    ''' </summary>
    Dim _FrmPageEdit As zenleTro.Forms.FrmPageEdit

    Friend Sub New(ByVal frmPageEdit As zenleTro.Forms.FrmPageEdit)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _FrmPageEdit = frmPageEdit

    End Sub

    Private Sub BBIOpenAllMeta_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIOpenAllMeta.ItemClick
        BaseForm.CurrentFrmMain.BBIPageManagementReferencement.PerformClick()
    End Sub

    Private Sub RITETitle_EditValueChanged(sender As Object, e As EventArgs) Handles RITETitle.EditValueChanged
        Dim Value As String = CStr(CType(sender, DevExpress.XtraEditors.TextEdit).EditValue)

        ' The value is stored even when it is blank or Nothing, under the page's current culture.
        _FrmPageEdit.PageConnection.Page.Title.SetValue(Value, _FrmPageEdit.PageConnection.Page.Culture)

        ' A whitespace-only title such as "  " is cleared from the bar item so the null text shows
        ' instead; a Nothing value skips this check.
        If Not (Value Is Nothing) AndAlso Value.Trim.Equals(String.Empty) Then
            Me.BEITitle.EditValue = Nothing
        End If


        _FrmPageEdit.PageUpdated = True

    End Sub

    Private Sub BBIRemoveTitlePagesTemplates_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRemoveTitlePagesTemplates.ItemClick
        _FrmPageEdit.PageConnection.Page.TitlePagesTemplatesInherits = False
        Me.UpdateBarTitle()

        _FrmPageEdit.PageUpdated = True

    End Sub

    Private Sub BBIAddTitlePagesTemplates_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAddTitlePagesTemplates.ItemClick
        _FrmPageEdit.PageConnection.Page.TitlePagesTemplatesInherits = True
        Me.UpdateBarTitle()

        _FrmPageEdit.PageUpdated = True

    End Sub

    Friend Function BarHeight() As Integer
        Me.BarManager1.ForceInitialize()
        ' Reads the bar's private barControl field by reflection; ForceInitialize runs first so
        ' that this control exists and has its size.
        Dim Ctl = BarTitle.GetType().GetField("barControl", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(BarTitle)
        Return CType(Ctl, DevExpress.XtraBars.Controls.CustomBarControl).Size.Height
    End Function

    Friend Sub ActivateCaption()
        Me.BEITitle.PerformClick()
    End Sub

    Friend Sub UpdateBarTitle()
        Dim Title As String = _FrmPageEdit.PageConnection.Page.Title.GetValue(_FrmPageEdit.PageConnection.Page.Culture)
        ' With no title, the mask is turned off and the item is cleared so the null text set in
        ' Load is shown.
        If String.IsNullOrEmpty(Title) Then
            Me.RITETitle.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
            Me.BEITitle.EditValue = Nothing
        Else
            Me.BEITitle.EditValue = Title
        End If

        ' Without a page template there is nothing to inherit, so all three template items are
        ' hidden and the rest of the method is skipped.
        If _FrmPageEdit.PageConnection.Page.PageTemplate Is Nothing Then
            BBIAddTitlePagesTemplates.Visibility = BarItemVisibility.Never
            BBIRemoveTitlePagesTemplates.Visibility = BarItemVisibility.Never
            BSITitlePagesTemplates.Visibility = BarItemVisibility.Never
            Exit Sub
        End If

        ' Only one of the add and remove buttons is visible, matching the inherit flag; while
        ' inheriting, the template title is shown, or a resource text when that title is empty.
        If _FrmPageEdit.PageConnection.Page.TitlePagesTemplatesInherits Then
            Dim Inherit As String = _FrmPageEdit.PageConnection.Page.GetPagesTemplatesTitle
            If Not (String.IsNullOrEmpty(Inherit)) Then
                BSITitlePagesTemplates.Caption = Inherit
            Else
                BSITitlePagesTemplates.Caption = My.Resources.Text.Control._0299
            End If


            BBIRemoveTitlePagesTemplates.Visibility = BarItemVisibility.Always
            BBIAddTitlePagesTemplates.Visibility = BarItemVisibility.Never
            BSITitlePagesTemplates.Visibility = BarItemVisibility.Always
        Else
            BBIRemoveTitlePagesTemplates.Visibility = BarItemVisibility.Never
            BBIAddTitlePagesTemplates.Visibility = BarItemVisibility.Always
            BSITitlePagesTemplates.Visibility = BarItemVisibility.Never
        End If

    End Sub

    Private Sub CtlPageTitleBar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The height is set from the measured bar before the title is filled in.
        Me.Height = BarHeight()

        If _FrmPageEdit.PageConnection.Page.IsTemplate Then
            Me.RITETitle.NullText = My.Resources.Text.Control._0300
        Else
            Me.RITETitle.NullText = My.Resources.Text.Control._0301
        End If

        Me.UpdateBarTitle()

    End Sub


End Class
End Namespace
