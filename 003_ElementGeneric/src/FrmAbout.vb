''' <summary>
''' Shows an about dialog whose caption, picture, text, author, version, links and license all come
''' from the Info section of the element's GData.
''' </summary>
Public Class FrmAbout

 Private _GElement As GElement

 Public Sub New(gElement As GElement)

  ' Cet appel est requis par le concepteur.
  InitializeComponent()

  ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
  _GElement = gElement
 End Sub

 ''' <summary>
 ''' Caption, author and version are inserted into resource format strings; the two link labels show
 ''' the raw URLs that the click handlers open.
 ''' </summary>
 Private Sub FrmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
  Me.Text = String.Format(My.Resources.Other.desc_E_F_a_propos_1, _GElement.GData.Info.UserInfos.CurrentCaption)
  PictureBox.Image = _GElement.GData.Info.MediumPicture
  TextBoxAbout.Text = _GElement.GData.Info.UserInfos.CurrentAbout
  LabelAuthor.Text = String.Format(My.Resources.Other.desc_E_F_a_propos_4, _GElement.GData.Info.UserInfos.CurrentAuthor)
  LabelVersion.Text = String.Format(My.Resources.Other.desc_E_F_a_propos_3, _GElement.GData.Info.Version.ToString)
  LinkLabelAuthor.Text = _GElement.GData.Info.UserInfos.CurrentAuthorUrl
  LinkLabelHelp.Text = _GElement.GData.Info.UserInfos.CurrentHelpUrl
  LabelLisence.Text = _GElement.GData.Info.Lisence
 End Sub

 Private Sub LinkLabelAuthor_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelAuthor.LinkClicked
  ' Process.Start opens the label text with the shell, normally the default browser for a URL.
  Process.Start(LinkLabelAuthor.Text)
 End Sub

 Private Sub LinkLabelHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelHelp.LinkClicked
  Process.Start(LinkLabelHelp.Text)
 End Sub
End Class
