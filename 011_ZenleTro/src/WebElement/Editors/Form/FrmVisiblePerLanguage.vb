' Dialog that lets the user mark each active language as visible or hidden, working on a
' dictionary keyed by language code. The caller's dictionary is kept by reference. On load it is
' copied into a DataTable that the grid binds to, one row per active language. Checkbox edits
' change only that table. The dictionary is rewritten only when OK is pressed. An edit is refused
' if it would leave no other language visible.
Imports DevExpress.XtraEditors.Controls

Namespace WebElement.Editors.Form
Public Class FrmVisiblePerLanguage
    Inherits OEXtraForm

    Public Property VisiblePerLanguage As Dictionary(Of String, Boolean)

    Private Property DataTable As DataTable

    Public Sub New(VisiblePerLanguage As Dictionary(Of String, Boolean))
        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me._VisiblePerLanguage = VisiblePerLanguage


    End Sub


    Private Sub FrmVisiblePerLanguage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.DataTable = New DataTable("VisiblePerLanguage")
        Me.DataTable.Columns.Add(New DataColumn("Flag", Type.GetType("System.Byte[]", False, True)))
        Me.DataTable.Columns.Add(New DataColumn("TrueCode", Type.GetType("System.String", False, True)))
        Me.DataTable.Columns.Add(New DataColumn("Name", Type.GetType("System.String", False, True)))
        Me.DataTable.Columns.Add(New DataColumn("Visible", Type.GetType("System.Boolean", False, True)))

        Dim data As DataRow
        For Each language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            data = Me.DataTable.NewRow

            Dim img As Byte() = Tools.Picture.ImageToByteArray(language.FlagImageSrc)
            data("Flag") = img

            data("TrueCode") = language.TrueCode
            data("Name") = language.Name
            ' A language with no entry in the dictionary starts out visible.
            If VisiblePerLanguage.ContainsKey(language.TrueCode) Then
                data("Visible") = VisiblePerLanguage(language.TrueCode)
            Else
                data("Visible") = True
            End If

            Me.DataTable.Rows.Add(data)
        Next
        Me.GridColFlag.FieldName = "Flag"
        Me.GridColCode.FieldName = "TrueCode"
        Me.GridColLanguage.FieldName = "Name"
        Me.GridColVisible.FieldName = "Visible"

        Me.GridControlLanguage.DataSource = Me.DataTable
    End Sub

    ''' <summary>
    ''' Runs before the new value is committed. The loop looks for any row other than the focused
    ''' one that is still visible. For example, with only one language checked, unchecking it finds
    ''' none, so a message is shown and the change is cancelled.
    ''' </summary>
    Private Sub RepositoryItemCheckEdit1_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles RepositoryItemCheckEdit1.EditValueChanging
        Dim find As Boolean = False
        For Each row As DataRow In Me.DataTable.Rows
            If Me.GridView1.GetFocusedRowCellValue("TrueCode") <> row("TrueCode") AndAlso row("Visible") = True Then
                find = True
            End If
        Next
        If Not find Then
            Modules.OEMsgBox(My.Resources.Text.MsgBox._0277, Modules.MsgBoxType.Info, "")
            e.Cancel = True
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' Clearing before refilling drops entries for languages that are no longer active. Cancel
        ' never reaches this, so the dictionary stays as it was.
        Me.VisiblePerLanguage.Clear()
        For Each row As DataRow In Me.DataTable.Rows
            Me.VisiblePerLanguage.Add(row("TrueCode"), row("Visible"))
        Next
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
