' Builds and immediately shows a modal message box, then turns the user's answer into a
' MsgBoxRichReturn value. The constructor picks the icon, trims the message and sets the captions.
' AffectType then shows, hides or disables the buttons and the checkbox for the dialog type, and
' ShowDialog blocks until the form closes. The click handlers combine the pressed button with the
' checkbox state, store the result and close the form, so callers read ReponseReturn once the
' constructor has returned.
Imports zenleTro.Modules.ModMsgBoxRich

Namespace Forms
Friend NotInheritable Class FrmRichMsgBox


#Region "Déclarations"

    ''' <summary>
    ''' Chooses the icon in the constructor. A value outside this list matches no Case, so the image
    ''' set at design time stays in place.
    ''' </summary>
    Public Enum EnuRichMsgBoxImageType As Short

        'Liste des types d'images disponibles pour la boîte de message

        About = 0
        Erreur = 1
        Forbitten = 2
        Question = 3
        Warning = 4

    End Enum

    Private _Type As MsgBoxRichType
    ''' <summary>
    ''' Starts as Cancel, and only the button handlers change it, so closing the window any other
    ''' way reports Cancel.
    ''' </summary>
    Private _ReponseReturn As MsgBoxRichReturn

    Friend ReadOnly Property ReponseReturn As MsgBoxRichReturn
        Get
            Return _ReponseReturn
        End Get
    End Property

#End Region

#Region "Constructeurs"

    ''' <summary>
    ''' Empty or Nothing captions fall back to resource texts. ShowDialog must come last because it
    ''' blocks, and every setting before it has to be in place before the form appears.
    ''' </summary>
    Public Sub New(ByVal type As MsgBoxRichType, ByVal title As String, ByVal message As String, ByVal checkMessage As String, ByVal msgBoxImageType As EnuRichMsgBoxImageType,
                   Optional ByVal cancelBtnText As String = "", Optional ByVal okBtnText As String = "", Optional ByVal noBtnText As String = "")
        InitializeComponent()
        _Type = type
        Me.Text = title
        _ReponseReturn = MsgBoxRichReturn.Cancel         'Default

        ' The message is trimmed to at most 30 pieces before display.
        LabelMessage.Text = CutMessageLine(message)
        CheckBox.Text = checkMessage

        Select Case msgBoxImageType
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

        If String.IsNullOrEmpty(noBtnText) = True Then
            BTN_No.Text = My.Resources.Text.Control._0126
        Else
            BTN_No.Text = noBtnText
        End If

        If String.IsNullOrEmpty(cancelBtnText) = True Then
            BTN_cancel.Text = My.Resources.Text.Control._0127 'Annuler
        Else
            BTN_cancel.Text = cancelBtnText
        End If

        ' Runs after the No and Cancel captions are set, and sets the Ok/Yes caption itself after
        ' adjusting the layout.
        AffectType(okBtnText)

        ShowDialog()

    End Sub

#End Region

#Region "Evènements"

    ''' <summary>
    ''' In the AllConfirm types a ticked checkbox turns the answer into YesForAll, even for the
    ''' Ok/Cancel variant. Types not listed fall back to Ok.
    ''' </summary>
    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_Ok_Yes.Click

        Select Case _Type
            Case MsgBoxRichType.AllConfirmYesNo, MsgBoxRichType.AllConfirmYesNoCancel
                If CheckBox.Checked = True Then
                    _ReponseReturn = MsgBoxRichReturn.YesForAll
                Else
                    _ReponseReturn = MsgBoxRichReturn.Yes
                End If

            Case MsgBoxRichType.AllConfirmOkCancel
                If CheckBox.Checked = True Then
                    _ReponseReturn = MsgBoxRichReturn.YesForAll
                Else
                    _ReponseReturn = MsgBoxRichReturn.Ok
                End If

            Case MsgBoxRichType.ModalOk, MsgBoxRichType.ConfirmOkCancel, MsgBoxRichType.ConfirmPlusOkCancel
                _ReponseReturn = MsgBoxRichReturn.Ok

            Case MsgBoxRichType.CheckYesNo, MsgBoxRichType.ConfirmYesNo, MsgBoxRichType.ConfirmPlusYesNo, MsgBoxRichType.ConfirmPlusYesNoCancel, MsgBoxRichType.ConfirmYesNoCancel
                _ReponseReturn = MsgBoxRichReturn.Yes

            Case Else
                _ReponseReturn = MsgBoxRichReturn.Ok

        End Select

        Me.Close()

    End Sub

    Private Sub BTN_cancel_Click(sender As Object, e As EventArgs) Handles BTN_cancel.Click

        _ReponseReturn = MsgBoxRichReturn.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only the AllConfirmYesNo types read the checkbox, giving NoForAll when it is ticked. Every
    ''' other type returns plain No.
    ''' </summary>
    Private Sub BTN_No_Click(sender As Object, e As EventArgs) Handles BTN_No.Click

        Select Case _Type
            Case MsgBoxRichType.AllConfirmYesNo, MsgBoxRichType.AllConfirmYesNoCancel
                If CheckBox.Checked = True Then
                    _ReponseReturn = MsgBoxRichReturn.NoForAll
                Else
                    _ReponseReturn = MsgBoxRichReturn.No
                End If
            Case Else
                _ReponseReturn = MsgBoxRichReturn.No
        End Select

        Me.Close()

    End Sub

    ''' <summary>
    ''' In the ConfirmPlus types the checkbox acts as a gate. The confirm buttons that AffectType
    ''' disabled follow the tick state, so unticking disables them again.
    ''' </summary>
    Private Sub CheckConfirm_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox.CheckedChanged

        If (_Type = MsgBoxRichType.ConfirmPlusYesNo) OrElse (_Type = MsgBoxRichType.ConfirmPlusOkCancel) Then
            BTN_Ok_Yes.Enabled = CheckBox.Checked
        End If

        If (_Type = MsgBoxRichType.ConfirmPlusYesNoCancel) Then
            BTN_No.Enabled = CheckBox.Checked
            BTN_Ok_Yes.Enabled = CheckBox.Checked
        End If

    End Sub

#End Region

#Region "Méthodes"

    ''' <summary>
    ''' Splits on vbCr only, so a vbCrLf leaves its Lf at the start of the next piece. Joining the
    ''' pieces without a separator still keeps line breaks. Once 30 pieces are taken, a formatted
    ''' note is added and the loop stops.
    ''' </summary>
    Private Function CutMessageLine(ByVal message As String) As String

        Dim coupureMessage As String = String.Empty
        Dim limiteLigne As Integer = 30       'Limite du nombre de lignes avant coupure
        Dim tabMessage() As String = message.Split(vbCr)

        For Each Itm As String In tabMessage

            ' At this point limiteLigne is 0, so the format argument is the piece count plus one.
            ' For example, 40 pieces give 41.
            If limiteLigne <= 0 Then
                coupureMessage &= vbCrLf & String.Format(My.Resources.Text.Control._0335, tabMessage.Length + 1 - limiteLigne)
                Exit For
            End If

            coupureMessage &= Itm
            limiteLigne -= 1

        Next

        Return coupureMessage

    End Function

    ''' <summary>
    ''' A height under 100 is first reset to 159, so each later subtraction starts from a usable
    ''' size. Types that hide the checkbox shrink the form by its height. Types not listed keep
    ''' every control visible and enabled.
    ''' </summary>
    Private Sub AffectType(ByVal okBtnText As String)

        Try
            If Me.Height < 100 Then Me.Height = 159
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try

        Select Case _Type

            ' Only this type also fixes the form width at 402 and the label width at 306.
            Case MsgBoxRichType.ModalOk
                Me.CheckBox.Visible = False
                Me.BTN_No.Visible = False
                Me.BTN_cancel.Visible = False
                Me.Height = Me.Height - CheckBox.Height
                Me.Width = 402
                Me.LabelMessage.Width = 306

            Case MsgBoxRichType.AllConfirmOkCancel
                Me.BTN_No.Visible = False

            Case MsgBoxRichType.AllConfirmYesNo
                Me.BTN_cancel.Visible = False

            Case MsgBoxRichType.ConfirmOkCancel
                Me.CheckBox.Visible = False
                Me.BTN_No.Visible = False
                Me.Height = Me.Height - CheckBox.Height

            Case MsgBoxRichType.ConfirmYesNo
                Me.CheckBox.Visible = False
                Me.BTN_cancel.Visible = False
                Me.Height = Me.Height - CheckBox.Height

            Case MsgBoxRichType.ConfirmYesNoCancel
                Me.CheckBox.Visible = False
                Me.Height = Me.Height - CheckBox.Height

            ' The Ok button starts disabled, and CheckConfirm_CheckedChanged enables it when the
            ' box is ticked.
            Case MsgBoxRichType.ConfirmPlusOkCancel
                Me.BTN_Ok_Yes.Enabled = False
                Me.BTN_No.Visible = False

            Case MsgBoxRichType.ConfirmPlusYesNo
                Me.BTN_Ok_Yes.Enabled = False
                Me.BTN_cancel.Visible = False

            Case MsgBoxRichType.ConfirmPlusYesNoCancel
                Me.BTN_No.Enabled = False
                Me.BTN_Ok_Yes.Enabled = False

            ' Shows the checkbox without tying any button to it, and the Yes and No handlers
            ' ignore its state.
            Case MsgBoxRichType.CheckYesNo
                Me.CheckBox.Visible = True
                Me.BTN_cancel.Visible = False

        End Select

        ' The Ok/Yes caption falls back to a resource text when none is given, just as the other
        ' buttons do.
        If String.IsNullOrEmpty(okBtnText) = True Then
            BTN_Ok_Yes.Text = My.Resources.Text.Control._0128
        Else
            BTN_Ok_Yes.Text = okBtnText
        End If

    End Sub


#End Region

End Class
End Namespace
