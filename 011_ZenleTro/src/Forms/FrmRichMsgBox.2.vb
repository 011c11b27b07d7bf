' A modal message box whose layout and answer depend on a MsgBoxRichType mode. The constructor
' fills the title, message, checkbox caption and icon, and sets the No and Cancel captions,
' falling back to resource texts. It then calls AffectType to hide or disable controls and pick
' the OK/Yes caption, and finally shows itself with ShowDialog, so creating the form blocks until
' it closes. The button handlers turn the mode and the checkbox state into ReponseReturn and close
' the form. The checkbox handler keeps _CheckConfirm in sync and, in ConfirmPlus modes, unlocks
' the confirming buttons.
Imports ZenleTro.Modules.ModMsgBoxRich

Namespace Forms
Friend NotInheritable Class FrmRichMsgBox

    ''' <summary>
    ''' Mirrors ConfirmCheck.Checked; the OK and No handlers read it to choose the "for all" answers
    ''' in the AllConfirm modes.
    ''' </summary>
    Private _CheckConfirm As Boolean = False
#Region "Initialisation MsgBoxRich"
    Private _Type As MsgBoxRichType
    ''' <summary>
    ''' Only the button handlers assign this, so it keeps its default value if the dialog is closed
    ''' any other way.
    ''' </summary>
    Private _reponseReturn As MsgBoxRichReturn
    Friend ReadOnly Property ReponseReturn() As MsgBoxRichReturn
        Get
            Return _reponseReturn
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Chooses which common resource image the constructor puts in ImagePrincipal.
    ''' </summary>
    Public Enum EnuRichMsgBoxImageType As Short
        About
        Erreur
        Forbitten
        Question
        Warning
    End Enum

    ''' <summary>
    ''' An empty or Nothing button text means the resource default caption is used, because each
    ''' text is tested with String.IsNullOrEmpty.
    ''' </summary>
    Public Sub New(ByVal Type As MsgBoxRichType, ByVal Title As String, ByVal Message As String, ByVal CheckMessage As String, ByVal MsgBoxImageType As EnuRichMsgBoxImageType, _
                   Optional ByVal CancelBtnText As String = "", Optional ByVal OkBtnText As String = "", Optional ByVal NoBtnText As String = "")
        InitializeComponent()

        _Type = Type

        With Me
            .Text = Title
            LabelMessage.Text = Message
            ConfirmCheck.Text = CheckMessage

            ' A value outside the five members matches no case and leaves the image set by the
            ' designer.
            Select Case MsgBoxImageType
                Case EnuRichMsgBoxImageType.About
                    ImagePrincipal.Image = My.Resources.Image.Common.RichMsgBoxAbout
                Case EnuRichMsgBoxImageType.Erreur
                    ImagePrincipal.Image = My.Resources.Image.Common.RichMsgBoxError
                Case EnuRichMsgBoxImageType.Forbitten
                    ImagePrincipal.Image = My.Resources.Image.Common.RichMsgBoxForbidden
                Case EnuRichMsgBoxImageType.Question
                    ImagePrincipal.Image = My.Resources.Image.Common.RichMsgBoxHelp
                Case EnuRichMsgBoxImageType.Warning
                    ImagePrincipal.Image = My.Resources.Image.Common.RichMsgBoxWarning
            End Select

            If String.IsNullOrEmpty(NoBtnText) Then
                BTN_No.Text = My.Resources.Text.Control._0126
            Else
                BTN_No.Text = NoBtnText
            End If

            If String.IsNullOrEmpty(CancelBtnText) Then
                BTN_cancel.Text = My.Resources.Text.Control._0127
            Else
                BTN_cancel.Text = CancelBtnText
            End If

            ' Runs after the No and Cancel captions are set; it handles the OK/Yes caption and the
            ' mode-specific visibility and enabling.
            AffectType(OkBtnText)
        End With

        ' ShowDialog blocks here, so by the time New returns the dialog has closed and
        ' ReponseReturn holds the clicked answer.
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Ok-style modes default the main button to _0129 and Yes-style modes to _0128. Confirm and
    ''' Modal modes hide the checkbox, AllConfirm modes keep it, and ConfirmPlus modes keep it but
    ''' start with the confirming buttons disabled.
    ''' </summary>
    Private Sub AffectType(ByVal OkBtnText As String)
        Select Case _Type
            Case MsgBoxRichType.Modal_Ok
                ConfirmCheck.Visible = False
                BTN_No.Visible = False
                BTN_cancel.Visible = False

                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0129
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If

                ' The hidden checkbox's height is removed from the form; this mode also fixes the
                ' form width at 402 and the message label width at 306.
                Me.Height = Me.Height - ConfirmCheck.Height
                Me.Width = 402
                LabelMessage.Width = 306
            Case MsgBoxRichType.AllConfirm_OkCancel
                BTN_No.Visible = False

                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0129
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
            Case MsgBoxRichType.AllConfirm_YesNo
                BTN_cancel.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
            Case MsgBoxRichType.AllConfirm_YesNoCancel
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If

            Case MsgBoxRichType.Confirm_OkCancel
                ConfirmCheck.Visible = False
                BTN_No.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0129
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
                ' Same height reduction as the other modes that hide the checkbox; the width is
                ' left unchanged.
                Me.Height = Me.Height - ConfirmCheck.Height
            Case MsgBoxRichType.Confirm_YesNo
                ConfirmCheck.Visible = False
                BTN_cancel.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
                Me.Height = Me.Height - ConfirmCheck.Height
            Case MsgBoxRichType.Confirm_YesNoCancel
                ConfirmCheck.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
                Me.Height = Me.Height - ConfirmCheck.Height

            ' OK stays disabled until the checkbox is ticked, which CheckConfirm_CheckedChanged
            ' handles.
            Case MsgBoxRichType.ConfirmPlus_OkCancel
                BTN_Ok_Yes.Enabled = False
                BTN_No.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0129
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
            Case MsgBoxRichType.ConfirmPlus_YesNo
                BTN_Ok_Yes.Enabled = False
                BTN_cancel.Visible = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
            Case MsgBoxRichType.ConfirmPlus_YesNoCancel
                ' Both Yes and No start disabled; Cancel is the only answer available until the
                ' checkbox is ticked.
                BTN_No.Enabled = False
                BTN_Ok_Yes.Enabled = False
                If String.IsNullOrEmpty(OkBtnText) Then
                    BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
                Else
                    BTN_Ok_Yes.Text = OkBtnText
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Example: in AllConfirm_YesNo with the box ticked the answer is YesForAll, and unticked it is
    ''' Yes. In Confirm_YesNo the answer is Yes whatever the checkbox holds.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Ok_Yes.Click
        Select Case _Type
            Case MsgBoxRichType.AllConfirm_YesNo, MsgBoxRichType.AllConfirm_YesNoCancel
                If _CheckConfirm Then
                    _reponseReturn = MsgBoxRichReturn.YesForAll
                Else
                    _reponseReturn = MsgBoxRichReturn.Yes
                End If
            ' A ticked box here also yields YesForAll, since there is no separate Ok-for-all
            ' value.
            Case MsgBoxRichType.AllConfirm_OkCancel
                If _CheckConfirm Then
                    _reponseReturn = MsgBoxRichReturn.YesForAll
                Else
                    _reponseReturn = MsgBoxRichReturn.Ok
                End If
            Case MsgBoxRichType.Confirm_OkCancel, MsgBoxRichType.ConfirmPlus_OkCancel, MsgBoxRichType.Modal_Ok
                _reponseReturn = MsgBoxRichReturn.Ok
            Case MsgBoxRichType.Confirm_YesNo, MsgBoxRichType.Confirm_YesNoCancel, MsgBoxRichType.ConfirmPlus_YesNo, MsgBoxRichType.ConfirmPlus_YesNoCancel
                _reponseReturn = MsgBoxRichReturn.Yes
            ' Any mode not listed above falls back to Ok.
            Case Else
                _reponseReturn = MsgBoxRichReturn.Ok
        End Select
        Me.Close()
    End Sub

    Private Sub BTN_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_cancel.Click
        ' Cancel gives the same answer in every mode and ignores the checkbox.
        _reponseReturn = MsgBoxRichReturn.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only the two AllConfirm Yes/No modes can give NoForAll; every other mode answers No.
    ''' </summary>
    Private Sub BTN_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_No.Click
        Select Case _Type
            Case MsgBoxRichType.AllConfirm_YesNo, MsgBoxRichType.AllConfirm_YesNoCancel
                If _CheckConfirm Then
                    _reponseReturn = MsgBoxRichReturn.NoForAll
                Else
                    _reponseReturn = MsgBoxRichReturn.No
                End If
            Case Else
                _reponseReturn = MsgBoxRichReturn.No
        End Select
        Me.Close()
    End Sub

    Private Sub CheckConfirm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmCheck.CheckedChanged
        ' Example: in ConfirmPlus_YesNo, ticking the box enables Yes and unticking it disables Yes
        ' again, so Yes can only be clicked while the box is ticked.
        If _Type = MsgBoxRichType.ConfirmPlus_YesNo OrElse _Type = MsgBoxRichType.ConfirmPlus_OkCancel Then
            BTN_Ok_Yes.Enabled = ConfirmCheck.Checked
        End If

        If _Type = MsgBoxRichType.ConfirmPlus_YesNoCancel Then
            BTN_No.Enabled = ConfirmCheck.Checked
            BTN_Ok_Yes.Enabled = ConfirmCheck.Checked
        End If

        ' Stored in every mode. In the modes that hide the checkbox it cannot change, so it stays
        ' False.
        _CheckConfirm = ConfirmCheck.Checked
    End Sub

End Class
End Namespace
