' Shows a list of language configurations in an editable grid and lets the user change each
' entry's visibility, flag link and image. The constructor keeps the caller's list and page. On
' load, every entry that has a page language becomes one row of a DataTable, keyed by its
' TrueCode. The grid handlers read the focused row's TrueCode and find the entry again through
' FindConfigLanguage. The checkbox handler writes Visible straight onto that entry, while the link
' handlers only change the value shown in the cell. OK and Cancel only set the dialog result.
Namespace WebElement.ElementWECommon.Navigate.Forms
Public Class FrmListConfigLanguage

#Region "-----------------------      Declaration       ----------------------"
    ''' <summary>
    ''' Built again on each load; its rows are copies of the list values, so editing a cell does not
    ''' change the list by itself.
    ''' </summary>
    Private Property DataTable As DataTable

    Private _myPage As Page

    ''' <summary>
    ''' Holds the same list object the caller passed in, so a Visible change made here is seen by
    ''' the caller's entries.
    ''' </summary>
    Private _ListofConfigLanguage As List(Of zenleTro.WebElement.DataType.WEConfigLanguage)
    Public ReadOnly Property ListofConfigLanguage As List(Of zenleTro.WebElement.DataType.WEConfigLanguage)
        Get
            ' If the constructor got Nothing, an empty list is created here, so the load loop and
            ' the lookup simply find no entries.
            If _ListofConfigLanguage Is Nothing Then
                _ListofConfigLanguage = New List(Of zenleTro.WebElement.DataType.WEConfigLanguage)
            End If
            Return _ListofConfigLanguage
        End Get
    End Property

#End Region

#Region "-----------------------      Constructor       ----------------------"
    Public Sub New(ByRef ListConfigLanguage As List(Of zenleTro.WebElement.DataType.WEConfigLanguage), Page As Page)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _myPage = Page
        _ListofConfigLanguage = ListConfigLanguage
    End Sub
#End Region

    Private Sub FrmListConfigLanguage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DataTable = New DataTable("ListConfigLanguage")
        ' These column names must match the FieldName values set below and the "TrueCode" key that
        ' the handlers read back from the focused row.
        DataTable.Columns.Add(New DataColumn("Visible", System.Type.GetType("System.Boolean", False, True)))
        DataTable.Columns.Add(New DataColumn("Flag", System.Type.GetType("System.Byte[]", False, True)))
        DataTable.Columns.Add(New DataColumn("TrueCode", System.Type.GetType("System.String", False, True)))
        DataTable.Columns.Add(New DataColumn("Name", System.Type.GetType("System.String", False, True)))
        DataTable.Columns.Add(New DataColumn("FlagLink", System.Type.GetType("System.String", False, True)))
        DataTable.Columns.Add(New DataColumn("ImageLink", System.Type.GetType("System.String", False, True)))

        Dim DataRow As DataRow
        For Each ConfigLanguage In ListofConfigLanguage

            ' Entries without a PageLanguage are left out here and are also skipped by
            ' FindConfigLanguage, so they can never be shown or edited.
            If ConfigLanguage.PageLanguage IsNot Nothing Then

                DataRow = DataTable.NewRow
                Dim FlagByte() As Byte = Tools.Picture.ImageToByteArray(ConfigLanguage.PageLanguage.FlagImageSrc)
                DataRow("Flag") = FlagByte
                DataRow("TrueCode") = ConfigLanguage.PageLanguage.TrueCode
                DataRow("Name") = ConfigLanguage.PageLanguage.Name
                DataRow("Visible") = ConfigLanguage.Visible
                ' Both links are turned into text using the page culture, so the grid shows the
                ' form that belongs to that page.
                DataRow("FlagLink") = ConfigLanguage.FlagLink.GetLink(_myPage.Culture, True)
                DataRow("ImageLink") = ConfigLanguage.Image.GetLink(_myPage.Culture, True)
                DataTable.Rows.Add(DataRow)
            End If
        Next

        GridColVisible.FieldName = "Visible"
        GridColFlag.FieldName = "Flag"
        GridColCode.FieldName = "TrueCode"
        GridColLanguage.FieldName = "Name"
        GridColFlagLink.FieldName = "FlagLink"
        GridColImageLink.FieldName = "ImageLink"

        GridControlLanguage.DataSource = DataTable

    End Sub

    Private Sub RepositoryEditLink_Click(sender As Object, e As EventArgs) Handles RepositoryEditLink.Click

        ' The focused row's TrueCode is the only link between a grid row and its list entry.
        Dim Link As zenleTro.WebElement.LinksManager.Link = FindConfigLanguage(GridView1.GetFocusedRowCellValue("TrueCode")).FlagLink
        If Link Is Nothing Then
            Link = New zenleTro.WebElement.LinksManager.Link()
        End If
        Dim FrmSelectLink As New zenleTro.WebElement.Editors.Form.FrmSelectLink("DEFAULT", Link)

        ' Only a Yes result is taken as a choice; a chosen link whose GetLink is empty clears the
        ' cell instead of keeping the old link.
        If FrmSelectLink.ShowDialog = Windows.Forms.DialogResult.Yes Then
            If Not String.IsNullOrEmpty(FrmSelectLink.SelectedLink.GetLink) Then
                Link = FrmSelectLink.SelectedLink
            Else
                Link = Nothing
            End If
        End If

        ' The sender is the cell's in-place ButtonEdit, so setting its EditValue changes the text
        ' shown in the focused cell.
        Dim MyObj As DevExpress.XtraEditors.ButtonEdit = DirectCast(sender, DevExpress.XtraEditors.ButtonEdit)
        If Link IsNot Nothing Then
            MyObj.EditValue = (Link.GetRelativeLink(_myPage, "DEFAULT", False))
        Else
            MyObj.EditValue = Nothing
        End If

    End Sub

    Private Sub RepositoryEditImage_Click(sender As Object, e As EventArgs) Handles RepositoryEditImage.Click

        Dim Link As zenleTro.WebElement.LinksManager.Link = FindConfigLanguage(GridView1.GetFocusedRowCellValue("TrueCode")).Image

        If Link Is Nothing Then
            Link = New zenleTro.WebElement.LinksManager.Link()
        End If
        ' If the library returns Nothing, the check below leaves the cell as it was.
        Link = Tools.Frm.GetLibrary(New zenleTro.WebElement.Common.Attributes.ConfigBiblio(True, False, False, False, False), "DEFAULT", Link)

        If Link IsNot Nothing Then
            Dim MyObj As DevExpress.XtraEditors.ButtonEdit = DirectCast(sender, DevExpress.XtraEditors.ButtonEdit)
            MyObj.EditValue = Link.GetRelativeLink(_myPage, "DEFAULT", False)
        End If
    End Sub

    Private Sub RepositoryItemCheckVisible_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemCheckVisible.EditValueChanged

        Dim ConfigLanguage As zenleTro.WebElement.DataType.WEConfigLanguage = FindConfigLanguage(GridView1.GetFocusedRowCellValue("TrueCode"))
        ' The change is written at once on every toggle, and BtnCancel_Click does nothing to undo
        ' it.
        ConfigLanguage.Visible = CBool(DirectCast(sender, DevExpress.XtraEditors.CheckEdit).EditValue)
    End Sub

    ''' <summary>
    ''' Linear search with the case-sensitive String.Equals; the first entry whose TrueCode matches
    ''' wins, and Nothing is returned when none match.
    ''' </summary>
    Private Function FindConfigLanguage(TrueCode As String) As zenleTro.WebElement.DataType.WEConfigLanguage
        For Each ConfigLanguage As zenleTro.WebElement.DataType.WEConfigLanguage In ListofConfigLanguage
            If ConfigLanguage.PageLanguage IsNot Nothing Then
                If ConfigLanguage.PageLanguage.TrueCode.Equals(TrueCode) Then
                    Return ConfigLanguage
                End If
            End If
        Next
        Return Nothing
    End Function

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' Setting DialogResult closes the form when it was opened with ShowDialog.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
