' A wizard dialog that fills an ImgLightBox for a given element from user input. The first page
' selects a target element ID through Ctl_IDE1, which is set up with the type string passed to the
' constructor. Other controls choose an image, a link, a title and an overview text. Choosing an
' image sets ImageChanged and ZoomLink, and Finish refuses to complete until that has happened.
' Finish then stores the title and overview under the page culture and appends the selected ID.
' DialogResult is the state shared by Load, Cancel, Finish and FormClosing to tell a normal close
' from one by [X] or ALT+F4.
Imports WebElement.Elements.Interactivity
Imports zenleTro.Modules
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Elements
Imports ConfigSelectIDElement = zenleTro.WebElement.ElementWECommon.Interactivity.Controls.CtlSelectIDElement.ConfigSelectIDElement

Namespace Elements.Interactivity.Editors.Form
    Public Class FrmLightBox1
    Private _Element As zenleTro.WebElement.Elements.ElementBase
    ''' <summary>
    ''' The caller reads the result from this object after the dialog closes, and the property
    ''' setter can replace it beforehand.
    ''' </summary>
    Private _ImgLightBox As New ImgLightBox 'FORMULARIO YA CONFIGURADO
    Private _TypeElements As String
    Private _ImageChanged As Boolean

    ReadOnly Property TypeElements() As String
        Get
            ' A Nothing type string from the constructor is reported as an empty string to the
            ' element selector.
            If IsNothing(_TypeElements) Then
                Return ""
            Else
                Return _TypeElements
            End If

        End Get
    End Property

    Property ImageChanged() As Boolean
        Get
            Return _ImageChanged
        End Get
        Set(ByVal value As Boolean)
            _ImageChanged = value
        End Set
    End Property

    ReadOnly Property Element() As zenleTro.WebElement.Elements.ElementBase
        Get
            Return _Element
        End Get
    End Property

    Property ImgLightBox() As ImgLightBox
        Get
            Return _ImgLightBox
        End Get
        Set(ByVal value As ImgLightBox)
            _ImgLightBox = value
        End Set
    End Property

    Sub New(ByVal elem As zenleTro.WebElement.Elements.ElementBase, ByVal typeElements As String)

        _Element = elem
        _TypeElements = typeElements
        ' Starting at False blocks Finish until SB_Image_Click loads an image.
        ImageChanged = False

        InitializeComponent()

    End Sub

    Private Sub FrmLightBox1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' FormClosing treats None as a close that did not come from Cancel or Finish.
        Me.DialogResult = DialogResult.None
        'Configuración de la interfaz de selección de elementos
        Dim configIDE As New ConfigSelectIDElement(TypeElements, ConfigSelectIDElement.TypeFilterAuthorized.allowed, True)

        Ctl_IDE1.Initialize(configIDE)
    End Sub


    Private Sub WizardControl1_CancelClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub FrmConfigPopupMenu_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel and Finish set DialogResult before closing, so only a close with DialogResult
        ' still None reaches the question.
        If e.CloseReason = CloseReason.UserClosing Then

            'Quiere decir que selecciono [X] (Cerra) o ALT+F4
            If Me.DialogResult = DialogResult.None Then

                ' Answering Yes closes with OK without running the Finish steps, so the title,
                ' overview and ID are not written.
                If ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0115, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then

                    'Esto quiere decir que selecciono si
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.None
                    ' Answering No keeps the form open.
                    e.Cancel = True
                End If

            End If
        End If
    End Sub

    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            ' Only forward moves out of FirstPage are checked, and setting e.Page back to
            ' FirstPage holds the wizard there.
            If e.PrevPage.Name.Equals("FirstPage") Then
                If Not ValidPage(TypePage.FirstPage) Then
                    e.Page = Me.FirstPage
                End If
            End If
        End If
    End Sub

    Private Sub WizardControl1_FinishClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        ' Finish is cancelled and the wizard stays open until an image has been chosen.
        If Me.ImageChanged = False Then
            MsgBox(My.Resources.text.LocalizableFormAndConverter._0117)
            e.Cancel = True
            Exit Sub
        End If

        _ImgLightBox.Title.SetValue(TE_title.Text, Element.Page.Culture)
        ' Line breaks become HTML breaks, so the text "a", CRLF, "b" is stored as "a<br />b".
        _ImgLightBox.Overview.SetValue(MemoEdit1.Text.Replace(vbCrLf, "<br />"), Element.Page.Culture)
        Dim IDElement As String = Ctl_IDE1.getSelectedElement()
        ' Each successful Finish appends one more ID to the list.
        _ImgLightBox.IDElement.List.Add(IDElement) 'Solo agrega uno porque esta puede ser modificado.

        Me.DialogResult = DialogResult.OK 'Agregar esoecificacion para que no de uso al boton

    End Sub

#Region "Metodos para Validacion"

    Private Enum TypePage
        FirstPage = 0
        SecondPage = 1
    End Enum

    Private Function ValidPage(ByVal pageType As TypePage) As Boolean
        Dim Msg As String = ""

        If pageType = TypePage.FirstPage Then
            ' The first page is valid only when the selected ID starts with "WE", so "WE12" passes
            ' and an empty selection fails.
            If Ctl_IDE1.getSelectedElement.StartsWith("WE") Then
                Return True
            End If
            Msg = My.Resources.text.LocalizableFormAndConverter._0116
        End If

        ' For SecondPage, Msg stays empty and the function still returns False.
        ModMsgBox.OEMsgBox(Msg, ModMsgBox.MsgBoxType.Info, "")
        Return False
    End Function

#End Region

    Private Sub SB_Image_Click(sender As System.Object, e As System.EventArgs) Handles SB_Image.Click
        ' A Nothing result means no image was picked, so the preview, ZoomLink and ImageChanged
        ' keep their values.
        Dim IOpath As LinksManager.Link = zenleTro.Tools.Frm.GetLibrary(New ConfigBiblio(True, False, False, False, False, Nothing), Element.Page.Culture, Nothing)
        If Not IsNothing(IOpath) Then
            ImageChanged = True
            Dim Size As Size
            Size.Height = PictureBox1.Height
            Size.Width = PictureBox1.Width
            ' The preview is resized to the current PictureBox dimensions, with horizontal
            ' priority.
            Dim confPhoto As New zenleTro.Tools.Picture.PictureResizeConfig(Size, zenleTro.Tools.Enu.EnuPriorityImageResize.Horizontal, False, False)
            Dim Img As zenleTro.OBitmap = Element.OpenBitmap(Element.GetLinkIOPath(IOpath, "Current"), confPhoto, "DEFAULT")
            PictureBox1.Image = Img.Bitmap
            Me.ImgLightBox.ZoomLink = IOpath
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton1.Click
        Dim frmLink As New zenleTro.WebElement.Editors.Form.FrmSelectLink(Element.Page.Culture)
        ' Only a Yes result from the link dialog replaces the URL and the shown link text.
        If frmLink.ShowDialog = Windows.Forms.DialogResult.Yes Then

            Dim link As LinksManager.Link = frmLink.SelectedLink
            _ImgLightBox.URL = link

            TE_Link.Text = Element.GetLink(link, "Current")
        End If


    End Sub

    Private Sub Element_DoubleClick() Handles Ctl_IDE1.ElementDoubleClick
        ' A double-click in the selector jumps straight to the second page as a shortcut for Next.
        WizardControl1.SelectedPage = SecondPage

    End Sub
End Class
End Namespace
