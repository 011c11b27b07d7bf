' Edits a YouTube embed URL that is stored per culture in a LocalizableString. The constructor
' copies the stored value into the text box and the two check boxes through FillData, then clears
' Modified. Any later edit sets Modified again. Clicking OK, or confirming the save prompt while
' closing, runs CreateYouTubeURL, which rebuilds the embed URL from the controls and writes it
' back into the same object. The culture "DEFAULT" is read and written under the Nothing key.
Imports zenleTro.WebElement.DataType
Imports zenleTro.Modules
Imports zenleTro.WebElement

Namespace Elements.Media.Editors.Form
Public Class FrmYouTube
    ''' <summary>
    ''' When the field is Nothing, the getter returns a new LocalizableString without storing it in
    ''' the field.
    ''' </summary>
    Public Property YouTubeObject() As LocalizableString
        Get
            If _YouTubeUrl Is Nothing Then
                Return New LocalizableString
            End If
            Return _YouTubeUrl
        End Get
        Set(ByVal value As LocalizableString)
            _YouTubeUrl = value
        End Set
    End Property
    Private _YouTubeUrl As LocalizableString
    Public Property Culture
        Get
            Return _Culture
        End Get
        Set(ByVal value)
            _Culture = value
        End Set
    End Property
    Private _Culture As String
    Private Property Modified As Boolean
        Get
            Return _Modified
        End Get
        Set(ByVal value As Boolean)
            _Modified = value
        End Set
    End Property
    Private _Modified As Boolean

    Public Sub New(ByVal pYouTubeObject As LocalizableString, ByVal pCulture As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        YouTubeObject = pYouTubeObject
        Culture = pCulture
        FillData()
        ' Reset after FillData, because filling the controls raises the change handlers that set
        ' Modified to True.
        Modified = False
    End Sub

    Private Function CreateYouTubeURL() As Boolean
        'Local variables
        Dim YouTubeCurrentVideo As String
        Dim YouTubePreviousName As String = TxtUrl.Text
        Dim YouTubeFullName As String = String.Empty
        'Check the length of the name
        If (String.IsNullOrEmpty(YouTubePreviousName)) Then
            ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0062, ModMsgBox.MsgBoxType.Info, "")
            Return False
        End If
        'Check last format in short version
        If YouTubePreviousName.Contains("v=") Then
            YouTubeCurrentVideo = YouTubePreviousName.Substring(YouTubePreviousName.IndexOf("v=") + 2)
        Else
            'Get name from last slash
            YouTubeCurrentVideo = YouTubePreviousName.Substring(YouTubePreviousName.LastIndexOf("/") + 1)
        End If
        If CheckAdvancedSecurity.Checked Then
            YouTubeFullName = "http://www.youtube-nocookie.com/v/"
        Else
            YouTubeFullName = "http://www.youtube.com/v/"
        End If
        YouTubeFullName = YouTubeFullName & YouTubeCurrentVideo & "&fs=1"
        If Not CheckIncludeVideo.Checked Then
            YouTubeFullName = YouTubeFullName & "&rel=0"
        End If
        If Culture.Equals("DEFAULT") Then
            YouTubeObject.SetValue(YouTubeFullName, Nothing)
        Else
            YouTubeObject.SetValue(YouTubeFullName, Culture)
        End If
        Return True
    End Function

    Private Sub FillData()
        Dim YouTubeCurrentName As String
        Dim YouTubeCurrentVideo As String
        Dim Pos As Integer
        ' Uses the same "DEFAULT" to Nothing key mapping as CreateYouTubeURL.
        If String.Compare(Culture, "DEFAULT") = 0 Then
            YouTubeCurrentName = YouTubeObject.GetValue(Nothing)
        Else
            YouTubeCurrentName = YouTubeObject.GetValue(Culture)
        End If
        ' With no stored value, the controls keep their designer defaults and the text box stays
        ' empty.
        If String.IsNullOrEmpty(YouTubeCurrentName) Then
            Return
        End If
        If YouTubeCurrentName.Contains("http://www.youtube-nocookie.com") Then
            CheckAdvancedSecurity.Checked = True
        Else
            CheckAdvancedSecurity.Checked = False
        End If
        ' Only an exact "rel" value of "0" unchecks the related-videos box. A missing or different
        ' value checks it.
        Dim rel As String = (zenleTro.WebElement.Utils.GetUrlParamValue(YouTubeCurrentName, "rel"))
        If String.Equals(rel, "0") Then
            CheckIncludeVideo.Checked = False
        Else
            CheckIncludeVideo.Checked = True
        End If
        'Extract video
        Pos = YouTubeCurrentName.IndexOf("/v/") + 3
        YouTubeCurrentVideo = YouTubeCurrentName.Substring(Pos, YouTubeCurrentName.IndexOf("&") - Pos)
        ' Shows the watch form, which CreateYouTubeURL parses back through its "v=" branch.
        TxtUrl.Text = "http://www.youtube.com/watch?v=" & YouTubeCurrentVideo
    End Sub
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' The dialog closes only if the URL was built. With an empty text box, a message appears
        ' and the form stays open.
        If (CreateYouTubeURL()) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TxtUrl_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUrl.EditValueChanged
        Modified = True
    End Sub

    Private Sub CheckIncludeVideo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckIncludeVideo.CheckedChanged
        Modified = True
    End Sub

    Private Sub CheckAdvancedSecurity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAdvancedSecurity.CheckedChanged
        Modified = True
    End Sub

    Private Sub FrmYouTube_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Modified Then
            Return
        End If
        ' Prompts only when a user closes a modified form.
        If Not e.CloseReason = CloseReason.UserClosing Then
            Return
        End If

        ' Answering No lets the form close without writing anything back.
        If (ModMsgBox.OEMsgBox(My.Resources.text.LocalizableOpen._0123, ModMsgBox.MsgBoxType.Question_YesNo, "")) = ModMsgBox.MsgBoxReturn.Yes Then
            If (CreateYouTubeURL()) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' If the URL cannot be built, closing is cancelled so the input is not lost.
                e.Cancel = True
            End If
        End If
    End Sub
End Class
End Namespace
