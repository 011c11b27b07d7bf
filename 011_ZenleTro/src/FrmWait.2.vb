' A wait window that a worker thread updates while a long load runs. Each Friend setter checks
' InvokeRequired and, off the UI thread, queues its private Internal counterpart through
' BeginInvoke using a matching delegate type. On the UI thread it runs that counterpart directly.
' The worker ends the window with CloseWait, which sets _IsTreadClose first so that FormClosing
' closes without asking. A close started any other way asks the user, and confirming it sets the
' shared WaitUserStop flag. Once the form is shown, TimerOnTop repeatedly calls MoveOnTop to bring
' it back to the front.
Imports ZenleTro.Tools.Frm
Imports System.Drawing.Drawing2D
Friend NotInheritable Class FrmWait

    ''' <summary>
    ''' Set only by InternalCloseWait just before Close; FormClosing reads it to tell a programmatic
    ''' close from a user close.
    ''' </summary>
    Private _IsTreadClose As Boolean
    ''' <summary>
    ''' Becomes True in the Shown handler once the window has first been displayed.
    ''' </summary>
    Private _IsShown As Boolean

    '-----------------------------------------------------------------
    ' Initialisation
    '-----------------------------------------------------------------

    Private Sub Initialize()
        ' Resets every display element; the file name label and both progress bars start hidden
        ' and are each revealed by their own setter on first use.
        LblText1.Text = String.Empty
        LblText2.Text = " "
        LblFileName.Tag = String.Empty
        MemoError.Text = String.Empty
        ProgressBarControl1.EditValue = 0
        ProgressBarControl2.EditValue = 0
        LblFileName.Visible = False
        ProgressBarControl1.Visible = False
        ProgressBarControl2.Visible = False
    End Sub

    '-----------------------------------------------------------------
    ' Gestion du thread
    '-----------------------------------------------------------------

    Friend Sub UpdatePosition(ByVal FrmPoint As Point, ByVal FrmSize As Size)
        If Me.InvokeRequired Then
            Try
                ' BeginInvoke returns without waiting, so worker calls are queued and applied
                ' later in order; any exception it raises is discarded and that update is lost.
                Me.BeginInvoke(New DelegateUpdatePosition(AddressOf InternalUpdatePosition), FrmPoint, FrmSize)
            Catch ex As Exception
            End Try
        Else
            InternalUpdatePosition(FrmPoint, FrmSize)
        End If
    End Sub
    Private Sub InternalUpdatePosition(ByVal FrmPoint As Point, ByVal FrmSize As Size)
        ' Centres this form over the given rectangle using integer division, e.g. point (100,50),
        ' size 800x600 and a 300x100 form give X = 100+400-150 = 350 and Y = 50+300-50 = 300.
        Me.Location = New Point(FrmPoint.X + (FrmSize.Width \ 2) - (Me.Width \ 2), FrmPoint.Y + (FrmSize.Height \ 2) - (Me.Height \ 2))
    End Sub
    Public Delegate Sub DelegateUpdatePosition(ByVal FrmPoint As Point, ByVal FrmSize As Size)

    Friend Sub HideForm()
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateHideForm(AddressOf InternalHideForm))
            Catch ex As Exception
            End Try
        Else
            InternalHideForm()
        End If
    End Sub
    Private Sub InternalHideForm()
        ' The tray icon stands in for the window while it is parked off screen.
        NotifyIcon.Visible = True
        ' The form stays open and visible; only its Left changes, and nothing here moves it back
        ' except a later UpdatePosition call.
        Me.Left = -16384  'Masque la fenetre
    End Sub
    Public Delegate Sub DelegateHideForm()

    Friend Sub MoveOnTop()
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateMoveOnTop(AddressOf InternalMoveOnTop))
            Catch ex As Exception
            End Try
        Else
            InternalMoveOnTop()
        End If
    End Sub
    Private Sub InternalMoveOnTop()
        ' Switching TopMost on then off raises the window above others once without leaving it
        ' permanently topmost.
        Me.TopMost = True
        Me.TopMost = False
        NotifyIcon.Visible = False
    End Sub
    Public Delegate Sub DelegateMoveOnTop()

    Friend Sub CloseWait()
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateCloseWait(AddressOf InternalCloseWait))
            Catch ex As Exception
            End Try
        Else
            InternalCloseWait()
        End If
    End Sub
    Private Sub InternalCloseWait()
        ' Must be set before Close, because Close raises FormClosing synchronously and that
        ' handler reads this flag.
        _IsTreadClose = True
        Me.Close()
    End Sub
    Public Delegate Sub DelegateCloseWait()

    '-----------------------------------------------------------------
    ' Gestion des Labels
    '-----------------------------------------------------------------

    Friend Sub SetText1(ByVal Text As String)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateSetText(AddressOf InternalSetText1), Text)
            Catch ex As Exception
            End Try
        Else
            InternalSetText1(Text)
        End If
    End Sub
    Private Sub InternalSetText1(ByVal Text As String)
        ' A new main step resets the secondary line to a single space and clears earlier error
        ' text, so each step starts clean.
        LblText1.Text = Text
        LblText2.Text = " "
        MemoError.Text = String.Empty
    End Sub
    Public Delegate Sub DelegateSetText(ByVal Text As String)

    Friend Sub SetText2(ByVal Text As String)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateSetText(AddressOf InternalSetText2), Text)
            Catch ex As Exception

            End Try
        Else
            InternalSetText2(Text)
        End If
    End Sub
    Private Sub InternalSetText2(ByVal Text As String)
        LblText2.Text = Text
        ' Any new secondary text also wipes the error memo.
        MemoError.Text = String.Empty
    End Sub

    Friend Sub SetErrorText(ByVal Text As String)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateSetText(AddressOf InternalSetErrorText), Text)
            Catch ex As Exception

            End Try
        Else
            InternalSetErrorText(Text)
        End If
    End Sub
    Private Sub InternalSetErrorText(ByVal Text As String)
        ' The memo becomes visible with the form, so errors reported while the form is hidden keep
        ' it hidden.
        If MemoError.Visible <> Me.Visible Then
            MemoError.Visible = Me.Visible
        End If
        ' Newest error goes on top, e.g. reporting E1 then E2 leaves E2, a line break, E1, a line
        ' break.
        MemoError.Text = Text + vbNewLine + MemoError.Text
    End Sub

    Friend Sub SetPicIcon(ByVal IconType As WaitIconType)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateIconType(AddressOf InternalSetPicIcon), IconType)
            Catch ex As Exception
            End Try
        Else
            InternalSetPicIcon(IconType)
        End If

    End Sub
    Private Sub InternalSetPicIcon(ByVal IconType As WaitIconType)

        Dim strIconPath As String

        Select Case IconType
            Case WaitIconType.Loading
                strIconPath = "/Resources/arrorw-around-globe.avi"
            Case WaitIconType.Download
                strIconPath = "/Resources/post office in.avi"
            Case WaitIconType.Upload
                strIconPath = "/Resources/post office out.avi"
        End Select
    End Sub
    Public Delegate Sub DelegateIconType(ByVal IconType As WaitIconType)

    '-----------------------------------------------------------------
    ' Gestion du processBar
    '-----------------------------------------------------------------

    Friend Sub SetProgessBarGlobalValue(ByVal Value As Integer)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateProgess(AddressOf InternalSetProgessBarGlobalValue), Value)
            Catch ex As Exception
            End Try
        Else
            InternalSetProgessBarGlobalValue(Value)
        End If
    End Sub
    Private Sub InternalSetProgessBarGlobalValue(ByVal Value As Integer)
        ' The global value drives ProgressBarControl2, which is shown on its first update.
        If Not ProgressBarControl2.Visible Then ProgressBarControl2.Visible = True
        ProgressBarControl2.EditValue = Value
    End Sub

    Friend Sub SetProgessBarFileValue(ByVal Value As Integer)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateProgess(AddressOf InternalSetSetProgessBarFileValue), Value)
            Catch ex As Exception
            End Try
        Else
            InternalSetSetProgessBarFileValue(Value)
        End If
    End Sub
    Private Sub InternalSetSetProgessBarFileValue(ByVal Value As Integer)
        ' The per-file value drives ProgressBarControl1, the other bar from the global one.
        If Not ProgressBarControl1.Visible Then ProgressBarControl1.Visible = True
        ProgressBarControl1.EditValue = Value
    End Sub
    Public Delegate Sub DelegateProgess(ByVal Value As Integer)

    Friend Sub SetFileName(ByVal Text As String)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateSetText(AddressOf InternalSetFileName), Text)
            Catch ex As Exception
            End Try
        Else
            InternalSetFileName(Text)
        End If
    End Sub
    Private Sub InternalSetFileName(ByVal Text As String)
        ' The first file name reveals the label; later calls only replace the text.
        If Not LblFileName.Visible Then LblFileName.Visible = True
        LblFileName.Text = Text
    End Sub

    Friend Sub SetProgressBarsVisibility(ByVal Visible As Boolean)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New DelegateVisibility(AddressOf InternalSetProgressBarsVisibility), Visible)
            Catch ex As Exception

            End Try
        Else
            InternalSetProgressBarsVisibility(Visible)
        End If
    End Sub
    ''' <summary>
    ''' Declared Friend, unlike the other Internal methods, so UI-thread code can call it directly;
    ''' the comparisons skip assignments when a bar already has the requested visibility.
    ''' </summary>
    Friend Sub InternalSetProgressBarsVisibility(ByVal Visible As Boolean)
        If ProgressBarControl1.Visible <> Visible Then
            ProgressBarControl1.Visible = Visible
        End If
        If ProgressBarControl2.Visible <> Visible Then
            ProgressBarControl2.Visible = Visible
        End If
    End Sub
    Public Delegate Sub DelegateVisibility(ByVal Value As Boolean)

    '-----------------------------------------------------------------
    ' Accesseurs
    '-----------------------------------------------------------------

    Friend Function GetText1() As String
        ' The getters read label text directly with no InvokeRequired check, so they belong on the
        ' UI thread.
        Return LblText1.Text
    End Function
    Friend Function GetText2() As String
        Return LblText2.Text
    End Function

    '-----------------------------------------------------------------
    ' Evenements du Form
    '-----------------------------------------------------------------

    Private Sub FrmWait_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When the flag is False the close came from the user (BoutClose or the window's own
        ' close), so confirmation is required.
        If Not _IsTreadClose Then
            Dim result As MsgBoxResult
            result = MsgBox("Attention !! La fermeture du chargement n'est pas recommandé." + vbCrLf + "Souhaitez vous fermer le chargement ?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, Nothing)

            If result = MsgBoxResult.Yes Then
                ' Lets the close proceed and raises the shared stop flag that FrmWait_Load resets.
                WaitUserStop = True
            Else
                ' Cancelling keeps the form open and returns focus to it.
                e.Cancel = True
                Me.Focus()
            End If
        End If
    End Sub

    Private Sub FrmWait_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub CustomBorderColorForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The width and height are reduced by one because DrawRectangle covers width+1 by height+1
        ' pixels, which keeps the 1-pixel border inside the client area.
        e.Graphics.DrawRectangle(Pens.DarkGray, New Rectangle(0, 0, ClientRectangle.Width - 1, ClientRectangle.Height - 1))
    End Sub

    Private Sub FrmWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cleared on each load so a stop requested in an earlier wait does not carry over.
        WaitUserStop = False
        Me.PictureAnim.StartAnimation()
    End Sub

    Private Sub FrmWait_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Takes focus back whenever it is lost.
        Me.Focus()
    End Sub

    Private Sub BoutClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoutClose.Click
        ' Goes through FormClosing with the flag still False, so the user is asked to confirm.
        Me.Close()
    End Sub

    Private Sub FrmWait_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        _IsShown = True
        ' The timer starts only after the first display, so the bring-to-front cycle never runs
        ' before the window is on screen.
        TimerOnTop.Enabled = True
    End Sub

    Private Sub TimerOnTop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerOnTop.Tick
        ' Goes through the public MoveOnTop, which also hides the tray icon on each tick.
        Me.MoveOnTop()
    End Sub

End Class
