' Dialog that edits video embed HTML held in a LocalizableString for one culture. The constructor
' loads the stored text into MemoScript. OK, or a confirmed close, rewrites the embed's width and
' height to 100% and writes the text back under Culture. The Modified flag decides whether closing
' the window asks to save first.
Imports zenleTro.Modules
Namespace Elements.Media.Editors.Form
Public Class FrmDailymotion

#Region "Properties"

    ''' <summary>
    ''' Get , set the Video Code
    ''' </summary>
    Public Property DailymotionURL As zenleTro.WebElement.DataType.LocalizableString
        Get
            ' Callers never receive Nothing; an unset value yields a fresh empty instance.
            If _DailymotionURL Is Nothing Then Return New zenleTro.WebElement.DataType.LocalizableString
            Return _DailymotionURL
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
            _DailymotionURL = value
        End Set
    End Property
    Private _DailymotionURL As zenleTro.WebElement.DataType.LocalizableString

    Public Property Culture As String
    Private Property Modified As Boolean

#End Region

    Public Sub New(ByVal pDailymotionUrl As zenleTro.WebElement.DataType.LocalizableString, ByVal pCulture As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        DailymotionURL = pDailymotionUrl
        Culture = pCulture

        FillData()

        ' Reset after FillData so the initial load does not count as a user edit.
        Modified = False

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub FillData()
        Dim vHtmlCode As String

        If String.Compare(Culture, "DEFAULT") <> 0 Then
            vHtmlCode = DailymotionURL.GetValue(Nothing)
        Else
            vHtmlCode = DailymotionURL.GetValue(Culture)
        End If

        If vHtmlCode.StartsWith("http://") Then
            ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0146, ModMsgBox.MsgBoxType.Info, "")

            vHtmlCode = String.Empty
        End If

        ' Seulement si on a du texte
        If String.IsNullOrEmpty(vHtmlCode) Then Exit Sub

        Me.MemoScript.Text = vHtmlCode

    End Sub

    Private Sub Save()
        Dim vWidth As Integer
        Dim vWidthEnd As Integer
        Dim vHeight As Integer
        Dim vHeightEnd As Integer

        Dim vHtmlCode As String

        vHtmlCode = Me.MemoScript.Text

        ' Seulement si on a du texte
        If String.IsNullOrEmpty(vHtmlCode) Then
            Exit Sub
        End If

        ' Only the first width attribute is rewritten; the 7 skips the quote-inclusive prefix.
        ' Example: at index 10, 'width="480"' has its value starting at 17, the next quote is at
        ' 20, and the result is 'width="100%"'.
        vWidth = vHtmlCode.IndexOf("width=""")
        If vWidth >= 0 Then
            vWidthEnd = vHtmlCode.IndexOf("""", vWidth + 7)
            If vWidthEnd >= 0 Then vHtmlCode = vHtmlCode.Substring(0, vWidth + 7) + "100%" + vHtmlCode.Substring(vWidthEnd, vHtmlCode.Length - vWidthEnd)
        End If

        vHeight = vHtmlCode.IndexOf("height=""")
        If vHeight >= 0 Then
            ' Same as width, with 8 for the longer prefix; no closing quote means no change.
            vHeightEnd = vHtmlCode.IndexOf("""", vHeight + 8)
            If vHeightEnd >= 0 Then vHtmlCode = vHtmlCode.Substring(0, vHeight + 8) + "100%" + vHtmlCode.Substring(vHeightEnd, vHtmlCode.Length - vHeightEnd)
        End If

        ' Sauvegarder le code html
        Me.DailymotionURL.SetValue(vHtmlCode, Culture)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TxtUrl_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Modified = True
    End Sub

    Private Sub FrmDailymotion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only for unsaved edits on a user close. Answering Yes saves and returns OK; any
        ' other answer keeps the form open.
        If Modified = False Then Exit Sub
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub

        If ModMsgBox.OEMsgBox(My.Resources.text.LocalizableOpen._0123, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
            Save()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            e.Cancel = True
        End If

    End Sub

End Class
End Namespace
