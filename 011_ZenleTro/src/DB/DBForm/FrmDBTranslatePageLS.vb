Imports ZenleTro.DB.DBValues
Imports ZenleTro.DB.Exchange
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.DataType

Namespace DB.DBForm
    ''' <summary>
    ''' Translates the page's dynamic texts in one grid: the format and default of every formatted
    ''' item and every text constant, one column per active language of the site.
    ''' </summary>
    Public Class FrmDBTranslatePageLS
        Inherits FrmDBDialogBase

        Private ReadOnly _Grid As New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                         .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Private ReadOnly _Texts As New List(Of LocalizableString)
        Private ReadOnly _Cultures As List(Of String)

        ''' <summary>
        ''' Returns True when a text was changed.
        ''' </summary>
        Public Shared Function OpenDialog(page As Page, Optional parentForm As Object = Nothing) As Boolean
            If page Is Nothing OrElse page.DB Is Nothing Then Return False
            Using f As New FrmDBTranslatePageLS(page.DB)
                If f._Texts.Count < 1 Then Return False
                If Not f.ShowModal(parentForm) Then Return False
                Return f.Apply()
            End Using
        End Function

        Private Sub New(ds As PageDynStructure)
            MyBase.New("Translate dynamic texts", 760, 460)
            Grid.Visible = False
            Controls.Add(_Grid)
            _Grid.Dock = DockStyle.Fill
            _Grid.BringToFront()
            _Cultures = DBTools.LangActiveList(DBTools.EnuLangListMode.lmCODE)
            If _Cultures Is Nothing Then _Cultures = New List(Of String)
            _Cultures.Insert(0, "DEFAULT")
            _Grid.Columns.Add("Item", "Item")
            _Grid.Columns(0).ReadOnly = True
            For Each c In _Cultures
                _Grid.Columns.Add(c, c)
            Next
            Dim fItems As FormattedItemContainer = ds.DynFormattedItemContainer
            For Each id In fItems.GetAllSrcIDs(False)
                Dim fi As DBFormattedItem = fItems.GetItem(id)
                If fi Is Nothing Then Continue For
                ' Reading the texts once creates their localizable stores.
                If fi.Format("DEFAULT") Is Nothing OrElse fi.DefaultValue("DEFAULT") Is Nothing Then Continue For
                _AddText(id & " (format)", fi.FormatAsLS)
                _AddText(id & " (default)", fi.DefaultAsLS)
            Next
            Dim consts As ConstSrcContainer = ds.DynConstContainer
            For Each id In consts.GetAllSrcIDs(False)
                _AddText(id, TryCast(consts.GetValue(id, 0), LocalizableString))
            Next
        End Sub

        Private Sub _AddText(caption As String, ls As LocalizableString)
            If ls Is Nothing Then Exit Sub
            _Texts.Add(ls)
            Dim row As New List(Of Object) From {caption}
            For Each c In _Cultures
                row.Add(ls.GetTranslation(c))
            Next
            _Grid.Rows.Add(row.ToArray())
        End Sub

        Private Function Apply() As Boolean
            Dim changed As Boolean = False
            For r = 0 To _Texts.Count - 1
                For c = 0 To _Cultures.Count - 1
                    Dim v As String = CStr(_Grid.Rows(r).Cells(c + 1).Value)
                    If S0(v) OrElse StringEqual(v, _Texts(r).GetTranslation(_Cultures(c))) Then Continue For
                    _Texts(r).SetValue(v, _Cultures(c))
                    changed = True
                Next
            Next
            Return changed
        End Function

    End Class
End Namespace
