Imports System.Threading

''' <summary>
''' Sub run through the wait window; its argument is one of the ActionArg classes.
''' </summary>
Public Delegate Sub ActionWait(arg As Wait.ActionArg)

''' <summary>
''' Runs a job on the calling thread while the wait window (FrmWait) shows its texts and progress.
''' The window lives on its own thread, made once by Init, so it keeps painting and its stop
''' button keeps answering while the job holds the main thread. The members are shared (but
''' IsRunning, which a derived wait counts its own way): the instance in Tools.Frm.Wait, a derived
''' wait and the type name all reach the same window. Jobs may nest; only the outermost one shows
''' and hides the window.
''' </summary>
Public Class Wait

    Public Enum WaitIconType
        Loading
        Download
        Upload
    End Enum

#Region " Arguments"

    ''' <summary>
    ''' Base of the argument holders handed to FuncWait and ActionWait.
    ''' </summary>
    Public Class ActionArg
    End Class

    Public Class ActionArg(Of T1)
        Inherits ActionArg
        Public Property Argument1 As T1
        Public Sub New(argument1 As T1)
            Me.Argument1 = argument1
        End Sub
    End Class

    Public Class ActionArg(Of T1, T2)
        Inherits ActionArg(Of T1)
        Public Property Argument2 As T2
        Public Sub New(argument1 As T1, argument2 As T2)
            MyBase.New(argument1)
            Me.Argument2 = argument2
        End Sub
    End Class

    Public Class ActionArg(Of T1, T2, T3)
        Inherits ActionArg(Of T1, T2)
        Public Property Argument3 As T3
        Public Sub New(argument1 As T1, argument2 As T2, argument3 As T3)
            MyBase.New(argument1, argument2)
            Me.Argument3 = argument3
        End Sub
    End Class

    Public Class ActionArg(Of T1, T2, T3, T4)
        Inherits ActionArg(Of T1, T2, T3)
        Public Property Argument4 As T4
        Public Sub New(argument1 As T1, argument2 As T2, argument3 As T3, argument4 As T4)
            MyBase.New(argument1, argument2, argument3)
            Me.Argument4 = argument4
        End Sub
    End Class

    Public Class ActionArg(Of T1, T2, T3, T4, T5)
        Inherits ActionArg(Of T1, T2, T3, T4)
        Public Property Argument5 As T5
        Public Sub New(argument1 As T1, argument2 As T2, argument3 As T3, argument4 As T4, argument5 As T5)
            MyBase.New(argument1, argument2, argument3, argument4)
            Me.Argument5 = argument5
        End Sub
    End Class

#End Region

    Private Shared _Form As FrmWait
    Private Shared _Thread As Thread
    ''' <summary>
    ''' Number of jobs running, nested ones included.
    ''' </summary>
    Private Shared _Level As Integer

    ''' <summary>
    ''' Set by the stop button of the wait window; jobs read it to end early. Cleared when an
    ''' outermost job starts.
    ''' </summary>
    Public Shared Property UserStop As Boolean

    ''' <summary>
    ''' Makes the wait window and returns once it can take calls. On Windows it runs on its own
    ''' thread, so its stop button answers while a job keeps the main thread busy; under Mono one X
    ''' connection serves every thread and a second message loop steals the main thread's events,
    ''' so there it lives on the main thread (the jobs' text updates pump its messages).
    ''' </summary>
    Public Shared Sub Init()
        If _Form IsNot Nothing AndAlso Not _Form.IsDisposed Then Exit Sub
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            _Form = New FrmWait(Tools.Frm.Wait)
            _Form.Show()
            Exit Sub
        End If
        Dim ready As New ManualResetEvent(False)
        _Thread = New Thread(Sub()
                                 _Form = New FrmWait(Tools.Frm.Wait)
                                 AddHandler _Form.Shown, Sub() ready.Set()
                                 Application.Run(_Form)
                             End Sub)
        _Thread.IsBackground = True
        _Thread.CurrentUICulture = Thread.CurrentThread.CurrentUICulture
        _Thread.SetApartmentState(ApartmentState.STA)
        _Thread.Start()
        ready.WaitOne(10000)
    End Sub

    ''' <summary>
    ''' Shows the wait window over parentForm with the given texts until Terminate, without a job.
    ''' </summary>
    Public Shared Sub Init(parentForm As Form, lockUser As Boolean, text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading)
        Init()
        UserStop = False
        _Form.StartWait(parentForm, lockUser)
        _Form.SetText1(text1)
        If Not String.IsNullOrEmpty(text2) Then _Form.SetText2(text2)
        _Form.SetPicIcon(iconType)
    End Sub

#Region " Run"

    Public Shared Function RunFunction(Of TResult)(func As FuncWait(Of TResult), arg As ActionArg, text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading) As TResult
        Start(text1, text2, iconType)
        Try
            Return func(arg)
        Finally
            [End]()
        End Try
    End Function

    Public Shared Function RunFunction(Of TResult)(func As Func(Of TResult), text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading) As TResult
        Start(text1, text2, iconType)
        Try
            Return func()
        Finally
            [End]()
        End Try
    End Function

    Public Shared Sub RunAction(action As ActionWait, arg As ActionArg, text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading)
        Start(text1, text2, iconType)
        Try
            action(arg)
        Finally
            [End]()
        End Try
    End Sub

    Public Shared Sub RunAction(action As Action, text1 As String, Optional text2 As String = "", Optional iconType As WaitIconType = WaitIconType.Loading)
        Start(text1, text2, iconType)
        Try
            action()
        Finally
            [End]()
        End Try
    End Sub

    Private Shared Sub Start(text1 As String, text2 As String, iconType As WaitIconType)
        _Level += 1
        If _Form Is Nothing Then Exit Sub
        If _Level = 1 Then
            UserStop = False
            _Form.StartWait(If(BaseForm.CurrentFrmMain, Form.ActiveForm), True)
        End If
        _Form.SetText1(text1)
        If Not String.IsNullOrEmpty(text2) Then _Form.SetText2(text2)
        _Form.SetPicIcon(iconType)
    End Sub

    Private Shared Sub [End]()
        If _Level > 0 Then _Level -= 1
        If _Level = 0 AndAlso _Form IsNot Nothing Then _Form.EndWait()
    End Sub

    ''' <summary>
    ''' Ends every running job's window at once (main window closing).
    ''' </summary>
    Public Shared Sub Terminate()
        _Level = 0
        If _Form IsNot Nothing Then _Form.EndWait()
    End Sub

    ''' <summary>
    ''' Closes the wait window for good.
    ''' </summary>
    Public Shared Sub Close()
        Terminate()
        If _Form IsNot Nothing Then _Form.CloseWait()
        _Form = Nothing
    End Sub

#End Region

#Region " State"

    Public Overridable ReadOnly Property IsRunning As Boolean
        Get
            Return _Level > 0
        End Get
    End Property

    Public Shared Function IsActivated() As Boolean
        Return _Form IsNot Nothing AndAlso _Form.IsWaitRunning
    End Function

    Public Shared Function GetText1() As String
        If _Form Is Nothing Then Return String.Empty
        Return _Form.GetText1()
    End Function

    Public Shared Sub ShowForm()
        If _Form IsNot Nothing Then _Form.ShowForm()
    End Sub

    Public Shared Sub HideForm()
        If _Form IsNot Nothing Then _Form.HideForm()
    End Sub

    Public Shared Sub ActivateTop()
        If _Form IsNot Nothing Then _Form.ActivateTop()
    End Sub

    Public Shared Sub DeactivateTop()
        If _Form IsNot Nothing Then _Form.DeactivateTop()
    End Sub

#End Region

#Region " Texts and progress"
    ' With refresh True the calling thread, when it is the main one, handles its pending window
    ' messages so the main window repaints during a long job; user input stays blocked by the
    ' UI lock.

    Public Shared Sub SetText1(text As String, Optional iconType As WaitIconType = WaitIconType.Loading, Optional refresh As Boolean = False)
        If _Form Is Nothing Then Exit Sub
        _Form.SetText1(text)
        _Form.SetPicIcon(iconType)
        DoRefresh(refresh)
    End Sub

    Public Shared Sub SetText2(text As String, Optional refresh As Boolean = False)
        If _Form Is Nothing Then Exit Sub
        _Form.SetText2(text)
        DoRefresh(refresh)
    End Sub

    Public Shared Sub SetErrorText(text As String, Optional refresh As Boolean = False)
        If _Form Is Nothing Then Exit Sub
        _Form.SetErrorText(text)
        DoRefresh(refresh)
    End Sub

    Public Shared Sub SetProgessBarFileValue(value As Integer, Optional refresh As Boolean = False)
        If _Form Is Nothing Then Exit Sub
        _Form.SetProgessBarFileValue(value)
        DoRefresh(refresh)
    End Sub

    Public Shared Sub SetProgessBarGlobalValue(value As Integer, Optional refresh As Boolean = False)
        If _Form Is Nothing Then Exit Sub
        _Form.SetProgessBarGlobalValue(value)
        DoRefresh(refresh)
    End Sub

    Private Shared Sub DoRefresh(refresh As Boolean)
        If refresh AndAlso Thread.CurrentThread.ManagedThreadId = Tools.Common.MainThreadId Then Application.DoEvents()
    End Sub

#End Region

End Class
