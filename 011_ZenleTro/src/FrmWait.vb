''' <summary>
''' Wait window shown over a parent form while work runs, with two message lines, an error memo, a
''' file name, two progress bars, a loading circle and a close button. Each Friend method returns at
''' once after CloseWait, then runs its private double-underscore twin on the UI thread: StartWait,
''' EndWait and CloseWait block through Invoke, and the others queue through BeginInvoke. Hiding
''' moves the window to X = -16384 and sets _IsHidden instead of calling Hide. While a wait runs,
''' TimerOnTop re-centres the window over _ParentForm every 500 ms. StartWait sets
''' Tools.Common.UILock from lockUser, and EndWait and HideForm reset it to False.
''' </summary>
Friend NotInheritable Class FrmWait

    Friend ReadOnly Property IsWaitRunning() As Boolean
        Get
            Return _IsWaitRunning
        End Get
    End Property
    ''' <summary>
    ''' True from __StartWait until __EndWait, so StartWait does nothing while a wait is already
    ''' running.
    ''' </summary>
    Private _IsWaitRunning As Boolean
    Private _ParentForm As Form
    Friend ReadOnly Property ParentForm2() As Form
        Get
            Return _ParentForm
        End Get
    End Property
    Private _ParentWait As Wait
    ''' <summary>
    ''' Set only by __CloseWait. Every public entry point and the timer test it first, so nothing
    ''' touches the form after it has been disposed.
    ''' </summary>
    Private _IsTreadClosing As Boolean
    Private _IsDraggingForm As Boolean = False
    ''' <summary>
    ''' Pointer position at the left-button press, in the coordinates of the control that raised
    ''' MouseDown. MouseMove measures drag distance from it.
    ''' </summary>
    Private _MousePos As New Point(0, 0)
    ''' <summary>
    ''' True while the window sits off-screen. UpdatePosition, HideForm, ActivateTop, DeactivateTop
    ''' and the timer skip their work while it is set.
    ''' </summary>
    Private _IsHidden As Boolean
    ''' <summary>
    ''' Remembered so that ShowForm can restore the same UILock value that StartWait applied.
    ''' </summary>
    Private _LockUser As Boolean

    Public Sub New(ByVal parentWait As Wait)
        ' Appel requis par le concepteur.
        InitializeComponent()
        Initialize()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _ParentWait = parentWait
        ' Clears any stop request left by the close button of an earlier run.
        _ParentWait.UserStop = False

    End Sub

    Private Sub Initialize()

        Me.Text = ""

        LblText1.Text = String.Empty
        ' A single space rather than an empty string, matching what __SetText1 writes, so the
        ' lower line keeps its layout while it shows no message.
        LblText2.Text = " "
        LblFileName.Tag = String.Empty
        MemoError.Text = String.Empty

        ' valeur par default a 0
        ProgressBarControl1.EditValue = 0
        ProgressBarControl2.EditValue = 0

        ' The file name and progress bars stay hidden until their first setter call makes them
        ' visible.
        LblFileName.Visible = False
        ProgressBarControl1.Visible = False
        ProgressBarControl2.Visible = False

        ' Configure le timer pour etre sur que le form est devant
        TimerOnTop.Enabled = False
        TimerOnTop.Interval = 500

        ' Configure le LoadingCircle
        LoadingCircle.Active = False
        LoadingCircle.SetCircleAppearance(10, 5, 11, 15)
    End Sub

    Private Sub CatchError(ByVal ex As Exception)
        Try
            ' Wrapped in its own Try so that a failure while capturing cannot escape from the
            ' Catch blocks that call this method.
            Call OEBug.Capture(ex, True, True, "")
        Catch

        End Try
    End Sub

    ' Demarre le Wait
    Friend Sub StartWait(ByVal parentForm As Form, ByVal lockUser As Boolean)
        ' _IsWaitRunning is read on the calling thread before marshalling, so a second StartWait
        ' made during a running wait is ignored.
        If (_IsTreadClosing = True) Then Exit Sub
        If (_IsWaitRunning = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                ' Invoke rather than BeginInvoke: the caller does not continue until the window is
                ' shown and the UI lock is applied.
                Me.Invoke(New Action(Of Form, Boolean)(AddressOf __StartWait), parentForm, lockUser)
            Else
                __StartWait(parentForm, lockUser)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __StartWait(ByVal parentForm As Form, ByVal lockUser As Boolean)

        _ParentForm = parentForm
        _IsWaitRunning = True
        _LockUser = lockUser

        ' Active le LoadingCircle
        LoadingCircle.Active = True

        ' Lock le UI
        Tools.Common.UILock = lockUser

        ' Active le TimerOnTop pour etre sur que la form sera toujours en haut du parent enfant
        TimerOnTop.Enabled = True

        ' Affiche la form
        __ShowForm()

    End Sub

    ' Termine le Wait
    Friend Sub EndWait()
        If (_IsTreadClosing = True) Then Exit Sub
        Try

            If Me.InvokeRequired = True Then
                ' Blocking, so _IsWaitRunning is False again when EndWait returns and a StartWait
                ' can follow straight away.
                Me.Invoke(New Action(AddressOf __EndWait))
            Else
                __EndWait()
            End If
        Catch ex As Exception
            CatchError(ex)
        Finally
            ' Unlock le UI 
            Tools.Common.UILock = False
        End Try
    End Sub
    Private Sub __EndWait()

        ' Cache la form
        HideForm()

        ' Desactive le LoadingCircle
        LoadingCircle.Active = False

        ' Desactive le TimerOnTop
        TimerOnTop.Enabled = False

        _IsWaitRunning = False

    End Sub

    ' Update la position de la form par rapport au parent
    Friend Sub UpdatePosition()
        If (_IsTreadClosing = True) Then Exit Sub
        ' A hidden window must stay off-screen, so re-centring is skipped, otherwise the timer or
        ' a caller would pull it back into view.
        If (_IsHidden = True) Then Exit Sub
        If (_ParentForm Is Nothing) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(AddressOf __UpdatePosition))
            Else
                __UpdatePosition()
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __UpdatePosition()

        If _ParentForm Is Nothing Then Exit Sub
        Dim centerPoint As Point = _ParentForm.Location
        Dim sizeVar As Size = _ParentForm.Size

        ' Integer division centres the window on the parent's bounds. Example: parent at (100,50)
        ' sized 800x600 with a 300x120 window gives X = 100+400-150 = 350 and Y = 50+300-60 = 290.
        Me.Location = New Point(centerPoint.X + sizeVar.Width \ 2 - Me.Width \ 2, _
                                centerPoint.Y + sizeVar.Height \ 2 - Me.Height \ 2)
    End Sub

    ' Affiche la form
    Friend Sub ShowForm()
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(AddressOf __ShowForm))
            Else
                __ShowForm()
            End If
        Catch ex As Exception
            CatchError(ex)
        Finally
            ' Lock le UI s'il y a lieu
            Tools.Common.UILock = _LockUser
        End Try
    End Sub
    Private Sub __ShowForm()
        ' Cleared first so the guards in UpdatePosition and ActivateTop no longer block, then the
        ' window is centred back on screen.
        _IsHidden = False
        __UpdatePosition()
        __ActivateTop()
    End Sub

    ' Cache la form
    Friend Sub HideForm()
        If (_IsTreadClosing = True) Then Exit Sub
        If (_IsHidden = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(AddressOf __HideForm))
            Else
                __HideForm()
            End If
        Catch ex As Exception
            CatchError(ex)
        Finally
            ' Unlock le UI 
            Tools.Common.UILock = False
        End Try
    End Sub
    Private Sub __HideForm()
        _IsHidden = True
        ' Far outside any screen, so the form stays open, keeps its handle and can be brought back
        ' by __ShowForm without being shown again.
        Me.Left = -16384
    End Sub

    ' Active le topmost de la form
    Friend Sub ActivateTop()
        If (_IsTreadClosing = True) Then Exit Sub
        If (_IsHidden = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(AddressOf __ActivateTop))
            Else
                __ActivateTop()
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __ActivateTop()
        Me.TopMost = True
    End Sub

    ' Désactive le topmost de la form
    Friend Sub DeactivateTop()
        If (_IsTreadClosing = True) Then Exit Sub
        If (_IsHidden = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(AddressOf __DeactivateTop))
            Else
                __DeactivateTop()
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __DeactivateTop()
        Me.TopMost = False
    End Sub

    ' Ferme le Form FrmWait
    Friend Sub CloseWait()
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            ' Without a created handle, InvokeRequired is False and Invoke cannot marshal, so in
            ' that case the close runs directly on the calling thread.
            If Me.IsHandleCreated = True AndAlso Me.InvokeRequired = True Then
                Me.Invoke(New Action(AddressOf __CloseWait))
            Else
                __CloseWait()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub __CloseWait()
        ' Set before Close so any call or timer tick queued behind this one finds the flag and
        ' returns.
        _IsTreadClosing = True
        TimerOnTop.Enabled = False
        Me.Close()
        Me.Dispose()
    End Sub

    ' Affiche le message d'information en haut
    Friend Sub SetText1(ByVal text As String)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of String)(AddressOf __SetText1), text)
            Else
                __SetText1(text)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetText1(ByVal text As String)
        LblText1.Text = text
        ' A new top message also clears the lower line and the error memo, so old details never
        ' sit under a new step.
        LblText2.Text = " "
        MemoError.Text = String.Empty
    End Sub

    ' Affiche le message d'information en bas SANS effacer le message du haut
    Friend Sub SetText2(ByVal text As String)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of String)(AddressOf __SetText2), text)
            Else
                __SetText2(text)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetText2(ByVal text As String)
        LblText2.Text = text
        MemoError.Text = String.Empty
    End Sub
    Friend Sub SetErrorText(ByVal text As String)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of String)(AddressOf __SetErrorText), text)
            Else
                __SetErrorText(text)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetErrorText(ByVal text As String)

        ' The memo follows the form's Visible state, so it appears only when the window itself is
        ' visible.
        If (MemoError.Visible <> Me.Visible) Then
            MemoError.Visible = Me.Visible
        End If
        ' Newest error goes first. Example: after "A" then "B" the memo shows "B" on top of "A".
        MemoError.Text = text + vbNewLine + MemoError.Text

    End Sub

    ' Configure l'icone a afficher dans le Wait
    Friend Sub SetPicIcon(ByVal iconType As Tools.Frm.WaitIconType)
        If (_IsTreadClosing = True) Then Exit Sub

        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of Tools.Frm.WaitIconType)(AddressOf __SetPicIcon), iconType)
            Else
                __SetPicIcon(iconType)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetPicIcon(ByVal iconType As Tools.Frm.WaitIconType)

        Dim type As Tools.Frm.WaitIconType = iconType

        Select Case type
            Case Tools.Frm.WaitIconType.Loading
            Case Tools.Frm.WaitIconType.Download
            Case Tools.Frm.WaitIconType.Upload
            Case Else
        End Select

    End Sub

    ' Affiche le nom du fichier d'information
    Friend Sub SetFileName(ByVal text As String)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of String)(AddressOf __SetFileName), text)
            Else
                __SetFileName(text)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetFileName(ByVal text As String)
        If LblFileName.Visible = False Then LblFileName.Visible = True
        LblFileName.Text = text
    End Sub

    ' Affiche la progression total de la transaction
    Friend Sub SetProgessBarGlobalValue(ByVal value As Integer)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of Integer)(AddressOf __SetProgessBarGlobalValue), value)
            Else
                __SetProgessBarGlobalValue(value)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetProgessBarGlobalValue(ByVal value As Integer)
        ' Any value makes the bar visible, and exactly 100 hides it again. So 99 shows an almost
        ' full bar, and a later value below 100 brings the bar back.
        If ProgressBarControl2.Visible = False Then ProgressBarControl2.Visible = True

        ProgressBarControl2.EditValue = value
        If value = 100 Then ProgressBarControl2.Visible = False
    End Sub

    ' Affiche la progression de la transaction
    Friend Sub SetProgessBarFileValue(ByVal value As Integer)
        If (_IsTreadClosing = True) Then Exit Sub
        Try
            If Me.InvokeRequired = True Then
                Me.BeginInvoke(New Action(Of Integer)(AddressOf __SetSetProgessBarFileValue), value)
            Else
                __SetSetProgessBarFileValue(value)
            End If
        Catch ex As Exception
            CatchError(ex)
        End Try
    End Sub
    Private Sub __SetSetProgessBarFileValue(ByVal value As Integer)
        If ProgressBarControl1.Visible = False Then ProgressBarControl1.Visible = True
        ProgressBarControl1.EditValue = value
        If value = 100 Then ProgressBarControl1.Visible = False
    End Sub

    ' Accesseur pour obtenir le contenu du LblText1
    Friend Function GetText1() As String
        Return LblText1.Text
    End Function

    Friend Function GetText2() As String
        Return LblText2.Text
    End Function

    Friend Function GetParentForm() As Form
        Return _ParentForm
    End Function

    Private Sub FrmWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Starts off-screen and with the timer off, so the form shows nowhere before StartWait
        ' centres it.
        Me.Left = -16384
        TimerOnTop.Enabled = False
    End Sub

    Private Sub CustomBorderColorForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Width and height minus one keep the one-pixel gray border's right and bottom edges
        ' inside the client area.
        e.Graphics.DrawRectangle(Pens.DarkGray, New Rectangle(0, 0, ClientRectangle.Width - 1, ClientRectangle.Height - 1))
    End Sub

    Private Sub BoutClose_Click(sender As Object, e As EventArgs) Handles BoutClose.Click
        ' The flag on the owning wait object is set before the window is hidden, so the caller can
        ' see the user's request to stop.
        _ParentWait.UserStop = True
        EndWait()
    End Sub

    Private Sub FrmWait_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, FlowLayoutPanel1.MouseDown, LblFileName.MouseDown, LblText1.MouseDown, LblText2.MouseDown
        If (e.Button = MouseButtons.Left) Then
            _IsDraggingForm = True
            ' set _moblePos to mouse location
            _MousePos = e.Location
        End If
    End Sub

    Private Sub FrmWait_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, FlowLayoutPanel1.MouseUp, LblFileName.MouseUp, LblText1.MouseUp, LblText2.MouseUp
        If (e.Button = MouseButtons.Left) Then
            _IsDraggingForm = False
        End If
    End Sub

    Private Sub FrmWait_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, FlowLayoutPanel1.MouseMove, LblFileName.MouseMove, LblText1.MouseMove, LblText2.MouseMove
        If (_IsDraggingForm) Then
            ' deplace la form selon le deplacement de la souris
            Me.Location = New Point(CType(Me.Location + CType(e.Location - CType(_MousePos, Size), Size), Size))
        End If
    End Sub

    Private Sub TimerOnTop_Tick(sender As Object, e As EventArgs) Handles TimerOnTop.Tick
        ' The timer turns itself off once the wait has ended, the window is hidden or closing has
        ' begun, so it does no work on idle ticks.
        If (_IsTreadClosing = True OrElse _IsHidden = True OrElse _IsWaitRunning = False) Then
            TimerOnTop.Enabled = False
            Exit Sub
        End If

        __UpdatePosition()

    End Sub

    Private Sub FrmWait_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If (_IsTreadClosing = True OrElse _IsHidden = True OrElse _IsWaitRunning = False) Then Exit Sub
        ' When focus leaves the window during a wait, re-centring resumes so the window keeps
        ' following a parent that is moved.
        TimerOnTop.Enabled = True
    End Sub

    Private Sub FrmWait_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' While the window has focus, the timer is off, so the user can drag it without the next
        ' tick snapping it back to the centre.
        TimerOnTop.Enabled = False
    End Sub

End Class
