' Edits a styles skin model's display name, unique name, type, sharing flag and thumbnail, and can
' build the thumbnail by writing the captured element into a temporary page and running an
' external screenshot executable on a background worker. On load, both inputs are checked, the
' fields are filled from the model, default capture options are set, and a capture starts if the
' model has no image yet. The worker reports progress once so the UI thread can clear the picture
' and disable Save, then hands the bitmap to the completion handler. Save copies the fields back
' into the model, while closing waits for the worker and deletes the temporary page.
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager

Namespace WebElement
Friend NotInheritable Class FrmNewModel

    ''' <summary>
    ''' Pairs a combo label with a model type; ToString supplies the text the combo box displays.
    ''' </summary>
    Private Class ItemComboBoxType
        Friend Property Name As String

        Friend Property MType As StylesSkinModel.MType

        Public Sub New(ByVal name As String, ByVal mType As StylesSkinModel.MType)
            Me.Name = name
            Me.MType = mType
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class

    ''' <summary>
    ''' The model is edited in place: SaveChange writes into it, and the type combo writes ModelType
    ''' as soon as the selection changes, even if the dialog is then cancelled.
    ''' </summary>
    Friend Property StylesSkinModel As StylesSkinModel
    Private _CaptureElement As ElementBase
    ''' <summary>
    ''' Holds the most recently written temporary page; FormClosed deletes it.
    ''' </summary>
    Private _PagePathTemp As String

    Sub New(ByVal stylesSkinModel As StylesSkinModel, ByVal captureElement As ElementBase)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _StylesSkinModel = stylesSkinModel
        _CaptureElement = captureElement
    End Sub

    Private Sub LoadStylesSkinModel()

        ' In production mode the unique name box is editable; otherwise it keeps its designer
        ' state.
        If Tools.Common.ModeProd Then
            TextName.Enabled = True
        End If

        ' An unnamed model gets the element caption plus a counter; for example, if "Menu (1)"
        ' exists, one loop turn yields "Menu (2)".
        If String.IsNullOrEmpty(Me._StylesSkinModel.FullName) And _CaptureElement IsNot Nothing Then
            Dim i = 1
            Dim newPossibleName = _CaptureElement.ElementInfo.UserInfos.CurrentCaption & " (" & i & ")"
            While Tools.Common.MemoryElements.CurrentStylesModels.FindModelFullNameExist(newPossibleName)
                i += 1
                newPossibleName = _CaptureElement.ElementInfo.UserInfos.CurrentCaption & " (" & i & ")"
            End While
            Me.TextFullName.Text = newPossibleName
        Else
            Me.TextFullName.Text = Me._StylesSkinModel.FullName
        End If

        Me.PictureEdit.Image = _StylesSkinModel.LargeImage

        Me.CheckOnlyCommon.Checked = _StylesSkinModel.SharedCommon

        ' A model without a unique name counts as new and gets the first GUID group (8 hex
        ' characters) with Site preselected; an existing model keeps its type and the combo is
        ' locked.
        If String.IsNullOrEmpty(Me._StylesSkinModel.UniqueName) Then
            Me.TextName.Text = Guid.NewGuid.ToString.Split("-"c)(0)
            LoadComboBoxZone(StylesSkinModel.MType.Site)
        Else
            Me.TextName.Text = Me._StylesSkinModel.UniqueName
            LoadComboBoxZone(_StylesSkinModel.ModelType)
            Me.ComboBoxType.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Items are added Application then Site, so indexes 0 and 1 match the cases below; any other
    ''' type leaves nothing selected. Setting SelectedIndex raises SelectedIndexChanged, which
    ''' writes the type back to the model.
    ''' </summary>
    Private Sub LoadComboBoxZone(ByVal selectedMType As StylesSkinModel.MType)
        Me.ComboBoxType.Properties.Items.Add(New ItemComboBoxType(My.Resources.Text.Control._0246, StylesSkinModel.MType.Application))
        Me.ComboBoxType.Properties.Items.Add(New ItemComboBoxType(My.Resources.Text.Control._0247, StylesSkinModel.MType.Site))

        Select Case selectedMType
            Case StylesSkinModel.MType.Application
                Me.ComboBoxType.SelectedIndex = 0
            Case StylesSkinModel.MType.Site
                Me.ComboBoxType.SelectedIndex = 1
        End Select
    End Sub

    ''' <summary>
    ''' Runs off the UI thread; ReportProgress(0) lets the UI clear the picture before the slow
    ''' capture. Without an element, Result stays Nothing.
    ''' </summary>
    Private Sub BWAutoCaptureImage_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWAutoCaptureImage.DoWork
        If _CaptureElement IsNot Nothing Then
            DirectCast(sender, System.ComponentModel.BackgroundWorker).ReportProgress(0)
            e.Result = CreateModelThumbnail(_CaptureElement)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: shows the waiting text and blocks Save while a capture is under way.
    ''' </summary>
    Private Sub BWAutoCaptureImage_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BWAutoCaptureImage.ProgressChanged
        Me.PictureEdit.Image = Nothing
        Me.PictureEdit.SuperTip = Nothing
        Me.PictureEdit.Properties.NullText = My.Resources.Text.Control._0318
        Me.ButtonSave.Enabled = False
    End Sub

    ''' <summary>
    ''' e.Result is Nothing when the capture produced no file, in which case the picture shows the
    ''' NullText; the tooltip shows the same bitmap and Save is enabled again.
    ''' </summary>
    Private Sub BWAutoCaptureImage_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWAutoCaptureImage.RunWorkerCompleted
        Me.PictureEdit.Properties.NullText = My.Resources.Text.Control._0319
        Me.PictureEdit.Image = e.Result
        Me.PictureEdit.SuperTip = New DevExpress.Utils.SuperToolTip
        Dim image As New DevExpress.Utils.ToolTipItem
        image.Image = e.Result
        image.LeftIndent = 13
        Me.PictureEdit.SuperTip.Items.Add(image)
        Me.ButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Default size is 1024 for a body element, whose position and colour options are disabled;
    ''' otherwise it is the larger positive DEFAULT graphic dimension of a resizable element, else
    ''' 128, plus 4. For example, 300x200 gives 304 and a non-resizable element gives 132.
    ''' </summary>
    Private Sub LoadDefaultCaptureOptions()
        Dim defaultSize As Integer = 128
        If _CaptureElement IsNot Nothing Then
            If _CaptureElement.IsXBody Then
                Me.BEICaptureOptionsElemTop.Enabled = False
                Me.BEICaptureOptionsElemLeft.Enabled = False
                Me.BEICaptureOptionsColor.Enabled = False
                defaultSize = 1024
            Else
                If _CaptureElement.TypeResize <> ElementBase.EnuTypeResize.None Then
                    Dim baseWidth As Integer = _CaptureElement.StylesSkin.BaseDiv("DEFAULT").GraphicWidth(_CaptureElement, True)
                    Dim baseHeight As Integer = _CaptureElement.StylesSkin.BaseDiv("DEFAULT").GraphicHeight(_CaptureElement, True)
                    If baseWidth > 0 And baseHeight > 0 Then
                        If baseWidth > baseHeight Then
                            defaultSize = baseWidth
                        Else
                            defaultSize = baseHeight
                        End If
                    End If
                End If
                defaultSize += 4
            End If
        End If

        BEICaptureOptionsSize.EditValue = defaultSize
        Me.BEICaptureOptionsColor.EditValue = Color.White
    End Sub

    ''' <summary>
    ''' Writes the element into a temporary page on the chosen background colour, screenshots it to
    ''' a JPEG and loads it as a bitmap. The old JPEG is deleted first, so a stale file is not read
    ''' as new output.
    ''' </summary>
    Private Function CreateModelThumbnail(ByVal element As ElementBase) As Bitmap
        Dim tempPathThumbail = Tools.Path.GetProjectTempPath("ModelThumbnail_" & element.ID & ".jpg", Tools.Path.EnuTempFolder.Image)
        Me._PagePathTemp = StylesManager.StylesUtils.WriteTempPageWithElement(element, CType(Me.BEICaptureOptionsColor.EditValue, Color), True, "DEFAULT")
        OEIO.File.Delete(tempPathThumbail, False, False)
        Using webScreenshot As New Process()
            Try
                With webScreenshot.StartInfo
                    .WindowStyle = ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\WebScreenshot.exe"
                    ' With size 132 the arguments are the quoted page path, the quoted output path
                    ' and "132,132,128,128".
                    .Arguments = """" & Me._PagePathTemp & """" & " " & """" & tempPathThumbail & """" & " " & Me.BEICaptureOptionsSize.EditValue & "," & Me.BEICaptureOptionsSize.EditValue & ",128,128"
                    webScreenshot.Start()
                    ' Waits at most 5 seconds; Close releases the process handle without stopping
                    ' the process. A launch exception is swallowed, and the result then depends
                    ' only on whether the file exists.
                    webScreenshot.WaitForExit(5000)
                    webScreenshot.Close()
                End With
            Catch ex As Exception
            End Try
        End Using

        ' The temporary JPEG is removed once the bitmap is loaded.
        If OEIO.File.Exists(tempPathThumbail, True, True) Then
            Dim bmpModel As Bitmap = Tools.Picture.OpenBitmap2(tempPathThumbail, "DEFAULT").Bitmap
            OEIO.File.Delete(tempPathThumbail, False, False)
            Return bmpModel
        End If

        Return Nothing
    End Function

    Private Function SaveChange() As Boolean
        ' An empty full name shows a message and returns False, which keeps the dialog open.
        If String.IsNullOrEmpty(TextFullName.Text) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0178, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return False
        End If

        ' An empty unique name is regenerated the same way as for a new model.
        If String.IsNullOrEmpty(TextName.Text) Then
            TextName.Text = Guid.NewGuid.ToString.Split("-"c)(0)
        End If

        ' In production, "default" in either field, ignoring case, forces both names to "Default"
        ' and the type to Application.
        If Tools.Common.ModeProd Then
            If String.Equals(TextName.Text.ToLower, "default") Or String.Equals(TextFullName.Text.ToLower, "default") Then
                TextFullName.Text = "Default"
                TextName.Text = "Default"
                StylesSkinModel.ModelType = StylesSkinModel.MType.Application
            End If
        End If

        StylesSkinModel.UniqueName = TextName.Text
        StylesSkinModel.FullName = TextFullName.Text
        StylesSkinModel.SharedCommon = CheckOnlyCommon.Checked
        ' _CaptureElement is not Nothing here because Load closes the form when it is missing.
        StylesSkinModel.ElementUniqueName = _CaptureElement.UniqueName

        ' The image is cloned so the model does not share the picture box's instance.
        If Me.PictureEdit.Image IsNot Nothing Then
            StylesSkinModel.LargeImage = PictureEdit.Image.Clone
        End If

        Return True
    End Function

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        If SaveChange() Then
            ' OK is set only after a successful save.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel reports Abort, so callers testing for OK treat it as not saved.
        DialogResult = Windows.Forms.DialogResult.Abort
        Close()
    End Sub

#Region "DisposeForm"

    ''' <summary>
    ''' Polls up to 50 times at 100 ms, about 5 seconds, pumping messages so RunWorkerCompleted can
    ''' run; it then returns even if the worker is still busy.
    ''' </summary>
    Private Sub WaitBWAutoCaptureImage()
        Dim maxWait As Integer = 50
        While Me.BWAutoCaptureImage.IsBusy And maxWait > 0
            Threading.Thread.Sleep(100)
            maxWait -= 1
            Application.DoEvents()
        End While
    End Sub
#End Region

    ''' <summary>
    ''' Only the last temporary page written is deleted.
    ''' </summary>
    Private Sub FrmNewModel_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not String.IsNullOrEmpty(_PagePathTemp) Then
            If OEIO.File.Exists(_PagePathTemp, True, True) Then OEIO.File.Delete(_PagePathTemp, True, True)
        End If
    End Sub

    Private Sub FrmNewModel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Gives a running capture time to finish before the form's controls go away.
        WaitBWAutoCaptureImage()
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        ' Also fires for the initial selection made by LoadComboBoxZone.
        StylesSkinModel.ModelType = DirectCast(ComboBoxType.SelectedItem, ItemComboBoxType).MType
    End Sub

    Private Sub FrmNewModel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Missing either input closes the form before any field is loaded.
        If _StylesSkinModel Is Nothing Or _CaptureElement Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        LoadStylesSkinModel()
        LoadDefaultCaptureOptions()

        ' An existing image is kept; a capture starts only when the model has none.
        If StylesSkinModel.LargeImage Is Nothing Then
            Me.BWAutoCaptureImage.RunWorkerAsync()
        End If
    End Sub

    Private Sub PictureEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureEdit.EditValueChanged
        If Me.PictureEdit.Image IsNot Nothing Then
            ' Shrinks proportionally to fit 128x128 only when neither side is already 128; for
            ' example, a 300x128 image is kept as is.
            If Not Me.PictureEdit.Image.Width = 128 And Not Me.PictureEdit.Image.Height = 128 Then
                Dim bmpModel As New OBitmap(Me.PictureEdit.Image)
                bmpModel.ProportionalThumbnail(128, 128, False)
                Me.PictureEdit.Image = bmpModel.Bitmap
            End If
        End If

    End Sub

    Private Sub LabelCaptureOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelCaptureOptions.Click
        ' Opens the capture options popup at the cursor.
        Me.PMCaptureOptions.ShowPopup(Control.MousePosition)
    End Sub

    Private Sub LabelCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelCapture.Click
        ' Clicks are ignored while a capture runs, because RunWorkerAsync throws on a busy worker.
        If Not Me.BWAutoCaptureImage.IsBusy Then
            Me.BWAutoCaptureImage.RunWorkerAsync()
        End If
    End Sub

    Private Sub LabelLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelLoadFile.Click
        Me.PictureEdit.LoadImage()
    End Sub

    Private Sub BBICaptureOptionsRestaure_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICaptureOptionsRestaure.ItemClick
        ' Restores the default size and colour, then closes the options menu.
        LoadDefaultCaptureOptions()
        Me.BarManager1.CloseMenus()
    End Sub
End Class
End Namespace
