' A dialog that lets the user choose one of eight layouts, indexed 0 to 7, from an image combo
' box, starting from the index passed to the constructor. The field behind SelectedLayout follows
' each change in the combo. OK and Cancel only set DialogResult, so callers should check the
' result before reading the layout.
Namespace WebElement.ElementWECommon.Form.Forms
Public Class FrmRadioDisposition
    Private _SelectedLayout As Integer
    Public ReadOnly Property SelectedLayout() As Integer
        Get
            Return _SelectedLayout
        End Get
    End Property


    ''' <summary>
    ''' The starting index is kept in the field until Load adds the combo items and can select it.
    ''' </summary>
    Public Sub New(SelectedLayout As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me._SelectedLayout = SelectedLayout

    End Sub
    Private Sub FrmRadioDisposition_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Items are added in order 0 to 7, so a stored layout of 3 selects the fourth item.
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(0))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(1))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(2))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(3))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(4))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(5))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(6))
        Me.ImageComboLayout.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(7))
        Me.ImageComboLayout.SelectedIndex = Me._SelectedLayout
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ImageComboLayout_EditValueChanged(sender As Object, e As EventArgs) Handles ImageComboLayout.EditValueChanged
        ' This runs on every edit, even if the user later cancels, so the property may then hold
        ' the abandoned choice.
        _SelectedLayout = Me.ImageComboLayout.SelectedIndex
    End Sub
End Class
End Namespace
