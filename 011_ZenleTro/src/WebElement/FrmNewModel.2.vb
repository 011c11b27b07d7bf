' Lets the user name, type and illustrate a StylesSkinModel before it is saved. The constructor
' fills the fields from the model passed in. A model with no UniqueName gets a generated
' identifier and the Site type; an existing model keeps its type, and its type combo is locked.
' Saving validates the name and asks before overwriting a model with the same full name. It then
' writes the names, type, zones and a 128-pixel image into the StylesSkinModel property and closes
' with OK, which the caller checks.
Imports ZenleTro.WebElement.StylesManager

Namespace WebElement
Friend NotInheritable Class FrmNewModel
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Pairs a display label with a model type; ToString returns the label, so the combo box shows
    ''' the text while the item carries the enum value.
    ''' </summary>
    Private Class ItemComboBoxType

        Public Sub New(ByVal Name As String, ByVal MType As ZenleTro.WebElement.StylesManager.StylesSkinModel.MType)

            _Name = Name
            _MType = MType

        End Sub

        Friend Property Name As String

        Friend Property MType As ZenleTro.WebElement.StylesManager.StylesSkinModel.MType

        Public Overrides Function ToString() As String
            Return _Name
        End Function

    End Class

    Public Sub New(ByVal StylesSkinModel As ZenleTro.WebElement.StylesManager.StylesSkinModel)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.StylesSkinModel = StylesSkinModel

        TextFullName.Text = StylesSkinModel.FullName

        ImageEditZoom.Image = StylesSkinModel.LargeImage

        'Identifiant unique
        If String.IsNullOrEmpty(StylesSkinModel.UniqueName) Then
            ' Keeps only the first group of the GUID, so "3f2a9c1e-…" gives an 8-character
            ' identifier "3f2a9c1e".
            TextName.Text = Guid.NewGuid.ToString.Split("-"c)(0)
            LoadComboBoxZone(ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Site)
        Else
            TextName.Text = StylesSkinModel.UniqueName

            LoadComboBoxZone(StylesSkinModel.ModelType)

            ' An existing model's type cannot be changed here.
            ComboBoxType.Enabled = False
        End If
    End Sub

    Private Sub LoadComboBoxZone(ByVal SelectedMType As ZenleTro.WebElement.StylesManager.StylesSkinModel.MType)

        With ComboBoxType.Properties.Items

            'Application
            .Add(New ItemComboBoxType(My.Resources.Text.Control._0246, ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Application))

            'Application client
            .Add(New ItemComboBoxType(My.Resources.Text.Control._0247, ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Site))

        End With

        ' The indexes must follow the order of the Add calls above: Application is 0 and Site is
        ' 1. Setting the index raises SelectedIndexChanged, which writes the type into the model
        ' at once.
        Select Case SelectedMType
            Case ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Application
                ComboBoxType.SelectedIndex = 0
            Case ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Site
                ComboBoxType.SelectedIndex = 1
        End Select
    End Sub

    Friend Property StylesSkinModel As ZenleTro.WebElement.StylesManager.StylesSkinModel
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        ' The full name is required; the form stays open after the message.
        If String.IsNullOrEmpty(TextFullName.Text) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0178, ZenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
            Exit Sub
        End If

        'Identifiant unique
        If String.IsNullOrEmpty(TextName.Text) Then
            TextName.Text = Guid.NewGuid.ToString.Split("-"c)(0)
        End If

        Dim IsDefaultModel As Boolean

        ' Any casing of "default" becomes "Default" for both the full name and the identifier; a
        ' new default model is then forced to the Application type.
        If String.Equals(TextFullName.Text.ToLower, "default") Then
            TextFullName.Text = "Default"
            TextName.Text = "Default"
            IsDefaultModel = True
        End If

        ' The lookup always passes the Site type, whatever is selected in the combo.
        Dim model As StylesSkinModel = Tools.Common.MemoryElements.StylesModels.FindModel(StylesSkinModel.ElementUniqueName, TextFullName.Text, StylesSkinModel.MType.Site)

        'Le modèle existe
        If Not model Is Nothing Then

            Dim reponse As ZenleTro.Modules.ModMsgBox.MsgBoxReturn
            If IsDefaultModel Then
                reponse = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0179, ZenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            Else
                reponse = Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0180, TextFullName.Text, vbNewLine), ZenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            End If

            ' Any answer but Yes returns before the model receives the new names.
            If reponse <> ZenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then
                Exit Sub
            End If

            ' When overwriting, the type of the model already stored wins over the combo
            ' selection.
            StylesSkinModel.ModelType = model.ModelType

        Else

            If IsDefaultModel Then
                StylesSkinModel.ModelType = ZenleTro.WebElement.StylesManager.StylesSkinModel.MType.Application
            Else
                StylesSkinModel.ModelType = CType(ComboBoxType.SelectedItem, ItemComboBoxType).MType
            End If
        End If

        StylesSkinModel.UniqueName = TextName.Text
        StylesSkinModel.FullName = TextFullName.Text

        'les zone seulement présentes
        If CheckOnlyCommon.Checked Then
            ' Rebuilds the zones with only the keys named in EnuBaseZoneName, so each of those
            ' names must already exist in StylesZones.
            Dim NewStylesZones As New Generic.Dictionary(Of String, ZenleTro.WebElement.StylesManager.StylesZone)

            Dim EnumKey As String

            For Each EnumKey In [Enum].GetNames(GetType(ZenleTro.WebElement.StylesManager.StylesSkinBase.EnuBaseZoneName))
                NewStylesZones.Add(EnumKey, StylesSkinModel.StylesZones(EnumKey))
            Next
            StylesSkinModel.StylesZones = NewStylesZones
            StylesSkinModel.ElementUniqueName = "All"
        End If


        If Not ImageEditZoom.Image Is Nothing Then
            ' Works on a clone, so resizing does not alter the image shown in the editor.
            Dim OAvatar As New OBitmap(CType(ImageEditZoom.Image.Clone, Bitmap))

            ' Any image that is not exactly 128×128 is reduced with ProportionalThumbnail to fit
            ' 128 by 128.
            If OAvatar.Bitmap.Width <> 128 Or OAvatar.Bitmap.Height <> 128 Then
                OAvatar.ProportionalThumbnail(128, 128, False)
            End If

            StylesSkinModel.LargeImage = OAvatar.Bitmap
        End If


        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' The model's type may already have been changed by the combo handler, even though the
        ' form closes with Abort.
        DialogResult = Windows.Forms.DialogResult.Abort
        Close()
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        ' Runs on every selection change, including the one made while the form is built, so
        ' ModelType follows the combo before Save is pressed.
        StylesSkinModel.ModelType = CType(ComboBoxType.SelectedItem, ItemComboBoxType).MType
    End Sub

    Private Sub OpenNewImage(ByVal ImgEdit As DevExpress.XtraEditors.ImageEdit)

        Dim OpenFileDialog As New OpenFileDialog

        With OpenFileDialog

            .InitialDirectory = Tools.Enu.RepertoryType.Image
            .Filter = WebSite.SiteMap.FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Image)
            .RestoreDirectory = True
            .Multiselect = False

            If .ShowDialog(My.Forms.FrmMain) = Windows.Forms.DialogResult.OK Then

                ' A Nothing result leaves the current image in place.
                Dim OBitmap As OBitmap = Tools.Picture.OpenBitmap2(.FileName, "FrmNewModel")

                If Not OBitmap Is Nothing Then
                    ImgEdit.Image = OBitmap.Bitmap
                End If
            End If
        End With
    End Sub

    Private Sub SBImageEditZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBImageEditZoom.Click
        OpenNewImage(ImageEditZoom)
    End Sub

    Private Sub FrmNewModel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The identifier cannot be typed; it comes from the model, from a generated GUID part, or
        ' is set to "Default" on save.
        TextName.Enabled = False
    End Sub
End Class
End Namespace
