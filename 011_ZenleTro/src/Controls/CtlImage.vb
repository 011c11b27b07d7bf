Namespace Controls

    ''' <summary>
    ''' The background image picker shown in the ribbon's image popup (RPStyles.PCCImage): a preview
    ''' of ImagePath (a path of the site's library), a button choosing another image in the library
    ''' and one removing the image. Each choice is raised as NewValue (Nothing: no image) and closes
    ''' the popup.
    ''' </summary>
    Friend NotInheritable Class CtlImage
        Inherits UserControl

        Public Event NewValue(ByVal imagePath As String)

        Private ReadOnly _Popup As DevExpress.XtraBars.PopupControlContainer
        Private ReadOnly _Preview As New PictureBox
        Private ReadOnly _BtnChoose As New Button
        Private ReadOnly _BtnRemove As New Button
        Private _ImagePath As String

        Public Sub New(ByVal popup As DevExpress.XtraBars.PopupControlContainer)
            _Popup = popup

            _Preview.Dock = DockStyle.Fill
            _Preview.SizeMode = PictureBoxSizeMode.Zoom

            _BtnChoose.Text = "..."
            _BtnChoose.AutoSize = True
            _BtnRemove.Text = "X"
            _BtnRemove.AutoSize = True
            Dim buttons As New FlowLayoutPanel
            buttons.Dock = DockStyle.Bottom
            buttons.AutoSize = True
            buttons.Controls.Add(_BtnChoose)
            buttons.Controls.Add(_BtnRemove)

            Me.Controls.Add(_Preview)
            Me.Controls.Add(buttons)

            AddHandler _BtnChoose.Click, AddressOf BtnChoose_Click
            AddHandler _BtnRemove.Click, AddressOf BtnRemove_Click
        End Sub

        ''' <summary>
        ''' The image shown; empty or Nothing shows none.
        ''' </summary>
        Friend Property ImagePath As String
            Get
                Return _ImagePath
            End Get
            Set(value As String)
                _ImagePath = value
                _Preview.Image = Nothing
                If Not String.IsNullOrEmpty(value) AndAlso Tools.Common.GlobalConfiguration IsNot Nothing Then
                    Dim bmp As OBitmap = Tools.Picture.OpenBitmap2(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, value, "/"c), "CtlImage")
                    If bmp IsNot Nothing Then _Preview.Image = bmp.Bitmap
                End If
            End Set
        End Property

        Private Sub BtnChoose_Click(sender As Object, e As EventArgs)
            BaseForm.CurrentFrmLibrary.Config = New WebElement.Common.Attributes.ConfigBiblio(True, False, False, False, False)
            If BaseForm.CurrentFrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.SelectLink) = DialogResult.Yes Then
                ImagePath = BaseForm.CurrentFrmLibrary.LinkValue
                Choose(ImagePath)
            End If
        End Sub

        Private Sub BtnRemove_Click(sender As Object, e As EventArgs)
            ImagePath = Nothing
            Choose(Nothing)
        End Sub

        Private Sub Choose(ByVal imagePath As String)
            RaiseEvent NewValue(imagePath)
            If _Popup IsNot Nothing Then _Popup.HidePopup()
        End Sub

    End Class

End Namespace
