' A login dialog that checks the typed login and password against an admin account and a list of
' users held in a UserConfig, and reports the outcome to the caller through DialogResult. The
' constructor prefills the fields from stored user data and chooses which control gets focus. The
' Access button and Enter in either text box all run the same check in access. On success the
' matched user is exposed through CurrentUser, and the remember checkbox decides whether the
' credentials are saved to, or deleted from, the system config path.
Imports zenleTro.WebSite.Config
Imports zenleTro.Tools.Common

Namespace Forms
Friend NotInheritable Class FrmUserIdentification
    Inherits OEXtraForm

    Dim _User_Config As UserConfig
    Dim _CurrentUser As zenleTro.WebSite.Users.User
    ''' <summary>
    ''' Counts failed attempts for the life of the form. The admin, wrong-password and unknown-login
    ''' branches all add to it, so mixed failures add up together.
    ''' </summary>
    Dim _NbTry As Integer = 0
    Dim _systemConfigPath As String
    Dim _StoredUserData As AppConfig.UserData

    Friend WriteOnly Property User_Config As UserConfig
        Set(value As UserConfig)
            _User_Config = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the matched user only after a successful check; Cancel, closing of the MDI parent and
    ''' disposal reset it to Nothing.
    ''' </summary>
    Friend ReadOnly Property CurrentUser As zenleTro.WebSite.Users.User
        Get
            Return _CurrentUser
        End Get
    End Property

    Public Sub New(ConfigUser As UserConfig, UserData As AppConfig.UserData, UserEnabled As Boolean, SystemConfigPath As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _StoredUserData = UserData
        _systemConfigPath = SystemConfigPath
        _User_Config = ConfigUser
        ' With stored data, focus goes to the password box when the stored password is empty,
        ' otherwise to the Access button so that Enter submits at once.
        If UserData IsNot Nothing Then
            Txt_login.Text = UserData.Login
            Txt_PW.Text = UserData.PassWord
            CheckMemorise.Checked = True
            If String.Equals(UserData.PassWord, String.Empty) Then
                Txt_PW.Select()
            Else
                Btn_Access.Select()
            End If
        Else
            Txt_login.Select()
            CheckMemorise.Checked = False
        End If

        ' When UserEnabled is False the login is fixed to the prefilled value and only the
        ' password can be typed.
        Txt_login.Enabled = UserEnabled
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        _CurrentUser = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub FrmUserIdentification_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only shutdown of the MDI parent is turned into a cancel; other close reasons keep
        ' whatever DialogResult was already set.
        If e.CloseReason = CloseReason.MdiFormClosing Then
            _CurrentUser = Nothing
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub Btn_Access_Click(sender As Object, e As EventArgs) Handles Btn_Access.Click
        access()
    End Sub

    Private Sub StoredLogin(Login As String, password As String)
        ' Saves only when the box is ticked and the pair differs from what was loaded, so the same
        ' login with a changed password is saved again; an unticked box deletes any stored login.
        If CheckMemorise.Checked Then
            If _StoredUserData IsNot Nothing Then
                If String.Equals(Login, _StoredUserData.Login) AndAlso String.Equals(password, _StoredUserData.PassWord) Then
                    Return
                End If
            End If
            ApplicationConfig.AddStoredLogin(_systemConfigPath, New AppConfig.UserData(Login, password))
        Else
            ForgetLogin()
        End If
    End Sub
    Private Sub ForgetLogin()
        ApplicationConfig.DeleteStoredLogin(_systemConfigPath)
    End Sub

    Private Sub access()
        ' The admin login is compared with the text as typed, while user logins are trimmed first;
        ' passwords are compared exactly in both cases.
        If Txt_login.Text = _User_Config.AdminUser.Login Then
            If Txt_PW.Text = _User_Config.AdminUser.Password Then
                _CurrentUser = _User_Config.AdminUser
                StoredLogin(_User_Config.AdminUser.Login, Txt_PW.Text)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' TopMost is lowered while the message is shown and restored afterwards, so the
                ' message is not hidden behind this dialog.
                Me.TopMost = False
                _NbTry += 1
                ' The test is greater than three, so failures one to three only show a message and
                ' the fourth ends the dialog with Abort.
                If _NbTry > 3 Then
                    OError.ShowUserError("01 5 0 72", "", "", "")
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
                OError.ShowUserError("01 5 0 70", "", "", "")
                Me.TopMost = True
            End If
        Else
            Dim Login As String
            Login = Txt_login.Text.Trim
            ' Linear search in which the first user whose login matches decides the outcome; the
            ' Return stops the loop, so any later duplicate login is never checked.
            For i = 0 To _User_Config.ListUser.Count - 1
                Dim user As WebSite.Users.User
                user = _User_Config.ListUser.Item(i)
                If user.Login = Login Then
                    If Txt_PW.Text = user.Password Then
                        _CurrentUser = user
                        StoredLogin(Login, Txt_PW.Text)
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        Me.TopMost = False
                        _NbTry += 1
                        If _NbTry > 3 Then
                            OError.ShowUserError("01 5 0 72", "", "", "")
                            Me.DialogResult = Windows.Forms.DialogResult.Abort
                            Me.Close()
                        End If
                        OError.ShowUserError("01 5 0 70", "", "", "")
                        Me.TopMost = True
                    End If
                    Return
                End If
            Next
            ' An unknown login also counts as a failed attempt.
            _NbTry += 1
            If _NbTry > 3 Then
                OError.ShowUserError("01 5 0 72", "", "", "")
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
            ' No marks an unknown login, kept apart from Cancel and Abort.
            Me.DialogResult = Windows.Forms.DialogResult.No
            OError.ShowUserError("01 5 0 71", "", "", "")
        End If
    End Sub

    Private Sub Txt_login_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_login.KeyDown
        If e.KeyCode = Keys.Enter Then
            access()
        End If
    End Sub

    Private Sub Txt_PW_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PW.KeyDown
        If e.KeyCode = Keys.Enter Then
            access()
        End If
    End Sub

    Private Sub FrmUserIdentification_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        _CurrentUser = Nothing
        _StoredUserData = Nothing
        _systemConfigPath = Nothing
        _User_Config = Nothing
    End Sub

End Class
End Namespace
