' Manages a separate PririRio helper process and talks to it through window messages. Start
' launches the helper and Stop asks its window to close. The Send* methods build OEWinDial.RData
' requests and pass them to the private Send, which looks up the helper window by title and
' delivers each request synchronously or asynchronously. _CurrentProject is set by SendProjectOpen
' and cleared by SendProjectClose, and the page and project sends only go out while it equals the
' open project. Page changes are queued and flushed in batches, and GLCrashTest checks in the
' background whether the helper still responds, reporting a failure once.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports zenleTro.Forms
Imports zenleTro.OEWebSite
Imports zenleTro.Tools
Imports zenleTro.Tools.Common
Imports zenleTro.WebSite.Config

Namespace PririRio
    Public Class ProcessTools

        ''' <summary>
        ''' Window title that Send, Stop and _GLCrashTest pass to FindWindow, with no class name, to
        ''' find the helper.
        ''' </summary>
        Private Const WinName As String = "PririRio"
        Private Const ExeName As String = "PririRio.exe"
        Private Const ProcessName As String = "PririRio"
        ''' <summary>
        ''' Process name counted by OEInstanceCount, so Stop can see whether other instances are
        ''' running.
        ''' </summary>
        Private Const OEProcessName As String = "zenleTro"
        ''' <summary>
        ''' Serial of the project announced by SendProjectOpen, and Nothing after SendProjectClose;
        ''' the other page and project sends compare it to GlobalConfiguration.IDProject.
        ''' </summary>
        Private Shared _CurrentProject As String

        ''' <summary>
        ''' Once set, Send and GLCrashTest return at once, so nothing reaches the helper for the
        ''' rest of the session.
        ''' </summary>
        Private Shared _Disabled As Boolean

        Private Const _SendSyncTimeout As Integer = 10000
        Private Const _CrashTestInterval As Integer = 240
        Private Const _CrashTestWaitTime As Integer = 100

        <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
        Private Shared Function FindWindow(className As String, windowName As String) As IntPtr
        End Function

        <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
        Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        End Function

        <DllImport("user32.dll", EntryPoint:="PostMessage", CharSet:=CharSet.Auto)>
        Private Shared Function PostMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        End Function


        Public Shared Sub Start()

            ' Under a debugger the user can decline, which disables every later send instead of
            ' only skipping the launch.
            If Debugger.IsAttached AndAlso MsgBox("Démarrer PririRio?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground) <> MsgBoxResult.Yes Then
                _Disabled = True
                Return
            End If

            ' Only one helper is launched; if a process with that name already runs, it is reused.
            If Not Started() Then
                Try
                    Dim oProcInfo As New ProcessStartInfo
                    oProcInfo.FileName = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ExeName)
                    oProcInfo.Arguments = ApplicationConfig.Culture
                    Process.Start(oProcInfo).PriorityClass = ProcessPriorityClass.BelowNormal
                    ' A new helper gets a fresh crash check, so a failure reported for an earlier
                    ' helper does not silence the new one.
                    _GuideLineCrashReported = False
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try
            End If
        End Sub

        Public Shared Sub [Stop]()
            ClearQueuedPageChanged()

            ' With two or more processes of that name running, the helper is left open, since
            ' another instance may still be using it.
            If OEInstanceCount() >= 2 Then
                Return
            End If

            Dim hWin As IntPtr = FindWindow(vbNullString, WinName)
            If hWin = IntPtr.Zero Then
            Else
                ' Posted rather than sent, so Stop returns without waiting for the helper to
                ' handle the message.
                PostMessage(hWin, 16, IntPtr.Zero, New IntPtr(1))
            End If
        End Sub

        Private Shared Function Find() As Process
            Dim oFound As Process()
            ' With several matches only the first is returned; with none the result is Nothing.
            oFound = Process.GetProcessesByName(ProcessName)
            If oFound.Length > 0 Then
                Return oFound(0)
            End If

            Return Nothing
        End Function

        Private Shared Function Started() As Boolean
            Return (Find() IsNot Nothing)
        End Function

        Private Shared Function OEInstanceCount() As Integer
            Return Process.GetProcessesByName(OEProcessName).Length
        End Function


        Private Shared Sub GetAllActiveCulturesAsString(ByRef pCultures As String, ByRef pCultureDefLang As String)
            ' Example: active languages fr (default, TrueCode fr-FR) and en give "fr,en" and
            ' "fr-FR"; an empty list leaves both empty.
            pCultures = String.Empty
            pCultureDefLang = String.Empty
            Dim oLS As List(Of Language) = GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            For Each oL In oLS
                pCultures &= oL.Code & ","
                If oL.DefaultLanguage Then
                    ' If several languages are flagged as default, the last one seen wins.
                    pCultureDefLang = oL.TrueCode
                End If
            Next
            ' Removes the comma left after the last code.
            pCultures = pCultures.TrimEnd(","c)
        End Sub


        Private Shared Sub AddParams_ProjectCultures(rData As OEWinDial.RData)
            Dim vProjCultures As String = String.Empty
            Dim vProjDefCult As String = String.Empty
            GetAllActiveCulturesAsString(vProjCultures, vProjDefCult)
            rData.Param.Add("Cultures", vProjCultures)
            rData.Param.Add("CultureDefLang", vProjDefCult)

        End Sub


        Public Shared Sub SendProjectOpen()
            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLProjectOpen)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
            oRData.Param.Add("Path", GlobalConfiguration.LocalRootPath)
            AddParams_ProjectCultures(oRData)

            ' Sent synchronously and without crash reporting, so a slow helper blocks up to the
            ' timeout but no crash is logged.
            ProcessTools.Send(oRData, False, False)
            ' Set even when Send returned early, so later page sends still pass the project check.
            _CurrentProject = GlobalConfiguration.IDProject
            ' Changes queued for an earlier project are dropped, not sent.
            ClearQueuedPageChanged()
        End Sub

        Public Shared Sub StartAnalysis(serial As String)
            Try
                ' Notices about any other project are ignored.
                If serial <> GlobalConfiguration.IDProject Then Return

                For Each frmEdit As FrmPageEdit In Frm.GetAllOpenPageEdit()
                    If frmEdit.PageConnection.Page Is Nothing Then Continue For
                    ' Only editors whose page is still queued for analysis in the database show
                    ' the wait state.
                    If GlobalConfiguration.PririRioDB.IsPageQueuedForAnalysis(frmEdit.PageConnection.Page.Serial) Then
                        frmEdit.PririRioOpenWait()
                    End If
                Next
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try

        End Sub

        Public Shared Sub EndPageAnalysis(serial As String, pageSerial As String)
            Try
                If serial <> GlobalConfiguration.IDProject Then Return

                For Each frmEdit As FrmPageEdit In Frm.GetAllOpenPageEdit()
                    If frmEdit.PageConnection.Page Is Nothing Then Continue For
                    If String.Equals(frmEdit.PageConnection.Page.Serial, pageSerial) Then
                        frmEdit.PririRioCloseWait()
                        ' The score is refreshed only in the active editor, and its errors are
                        ' swallowed so the site-map tree is still updated.
                        If ReferenceEquals(frmEdit, BaseForm.CurrentFrmPageEdit) Then
                            Try
                                frmEdit.PririRioUpdateScore()
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next

                BaseForm.CurrentFrmMain.CtldXSiteMap.UpdatePageScoreInTree(pageSerial, True)

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Sub

        Public Shared Sub EndAnalysis(serial As String, Optional bugReport As String = Nothing, Optional isDBBroken As Boolean = False)

            If isDBBroken Then
                Try
                    ' A failure showing the message box is swallowed, so the bug report below is
                    ' still captured.
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0348, Modules.ModMsgBox.MsgBoxType.Critique, "PririRio")
                Catch ex As Exception

                End Try
            End If
            If Not String.IsNullOrEmpty(bugReport) Then
                OEBug.Capture(New Exception(" = = PririRio Bug Report = = " & Environment.NewLine & bugReport), True, True, "")
            End If

        End Sub

        Public Shared Sub SendProjectClose()
            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLProjectClose)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)

            ' Synchronous with crash reporting, so a helper that does not answer within
            ' _SendSyncTimeout is reported once.
            ProcessTools.Send(oRData, , True)
            ClearQueuedPageChanged()

            ' After this the project check fails, so page sends are dropped until the next
            ' SendProjectOpen.
            _CurrentProject = Nothing
        End Sub

        Public Shared Sub SendProjectChanged()
            If _CurrentProject <> GlobalConfiguration.IDProject Then Return

            ' Pending page changes are discarded before the whole-project change is sent.
            ClearQueuedPageChanged()

            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLProjectChanged)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
            AddParams_ProjectCultures(oRData)

            ProcessTools.Send(oRData, True)
            GLCrashTest()
        End Sub

        Public Shared Sub SendPageOpened(path As String)
            If _CurrentProject <> GlobalConfiguration.IDProject Then Return

            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLPageOpened)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
            oRData.Param.Add("Path", path)
            AddParams_ProjectCultures(oRData)

            ProcessTools.Send(oRData, True)

            ' Opening a page also flushes any page changes still queued.
            SendQueuedPageChanged()

            GLCrashTest()
        End Sub

        Public Shared Sub SendPageClosed(path As String)
            If _CurrentProject <> GlobalConfiguration.IDProject Then Return

            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLPageClosed)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
            oRData.Param.Add("Path", path)

            ProcessTools.Send(oRData, True)

            SendQueuedPageChanged()

            GLCrashTest()
        End Sub

        ''' <summary>
        ''' Pending GLPageChanged requests; Nothing stands for an empty queue and the list is
        ''' created on first use.
        ''' </summary>
        Private Shared _QueuedPagesChanged As List(Of OEWinDial.RData)
        ''' <summary>
        ''' While set, SendQueuedPageChanged keeps the queue and sends nothing;
        ''' EnableSendQueuedPageChanged clears it.
        ''' </summary>
        Private Shared _QueuedPagesChangedDisabled As Boolean

        Public Shared Sub SendPageChanged(path As String, Optional waitTillLinkMapWritten As Boolean = False)
            If _CurrentProject <> GlobalConfiguration.IDProject Then Return

            ' An empty path adds nothing, so the call only flushes the queue.
            If Not String.IsNullOrEmpty(path) Then
                Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLPageChanged)
                oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
                oRData.Param.Add("Path", path)
                AddParams_ProjectCultures(oRData)
                If _QueuedPagesChanged Is Nothing Then _QueuedPagesChanged = New List(Of OEWinDial.RData)
                _QueuedPagesChanged.Add(oRData)
            End If

            ' The request stays queued until a later flush, such as another SendPageChanged,
            ' SendPageOpened, SendPageClosed or EnableSendQueuedPageChanged.
            If waitTillLinkMapWritten Then Return

            SendQueuedPageChanged()

        End Sub

        Public Shared Sub DisableSendQueuedPageChanged()
            _QueuedPagesChangedDisabled = True
        End Sub

        Public Shared Sub EnableSendQueuedPageChanged(Optional callSendChangedNow As Boolean = True)
            _QueuedPagesChangedDisabled = False
            If callSendChangedNow Then SendQueuedPageChanged()
        End Sub

        Public Shared Sub SendQueuedPageChanged()
            If _QueuedPagesChangedDisabled Then Return

            If _CurrentProject <> GlobalConfiguration.IDProject Then Return

            ' Calls from other threads are redone on the main form's UI thread, so the queue is
            ' read and cleared on one thread.
            If BaseForm.CurrentFrmMain IsNot Nothing AndAlso BaseForm.CurrentFrmMain.InvokeRequired Then
                BaseForm.CurrentFrmMain.Invoke(New Action(AddressOf SendQueuedPageChanged))
                Return
            End If

            If _QueuedPagesChanged Is Nothing OrElse _QueuedPagesChanged.Count = 0 Then Return

            For Each oRData In _QueuedPagesChanged
                ' Each request is sent asynchronously, so the loop does not wait on the helper.
                ProcessTools.Send(oRData, True)
            Next

            ' The whole queue is dropped after sending, whatever each send did.
            ClearQueuedPageChanged()
            GLCrashTest()
        End Sub

        Public Shared Sub ClearQueuedPageChanged()
            _QueuedPagesChanged = Nothing
        End Sub

        Public Shared Sub SendSpecialCommand(command As String)
            If _CurrentProject <> GlobalConfiguration.IDProject Then Return
            If String.IsNullOrEmpty(command) Then Return
            Dim oRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLSpecialCommand)
            oRData.Param.Add("Serial", GlobalConfiguration.IDProject)
            oRData.Param.Add("Command", command)

            ProcessTools.Send(oRData, True)
        End Sub

        Friend Shared Sub GLCrashTest()
            ' Both the session switch and the site configuration switch turn the check off.
            If _Disabled Or ExpertSiteConfig.DisablePririRio Then Return

            ' After one reported crash no more checks run until Start launches a new helper.
            If _GuideLineCrashReported Then Return

            ' Throttles checks. _LastCrashTestTime starts as Date's default, far in the past, so
            ' the first call passes; a call 100 seconds after the last check does nothing.
            If (Date.Now - _LastCrashTestTime).TotalSeconds > 240 Then
                ' The main form's handle is read on its UI thread, so the call is redone there
                ' first.
                If BaseForm.CurrentFrmMain.InvokeRequired Then BaseForm.CurrentFrmMain.Invoke(New Action(AddressOf GLCrashTest)) : Return

                _LastCrashTestTime = Date.Now
                Dim nHandle As IntPtr = BaseForm.CurrentFrmMain.Handle
                ' The check runs on a background thread so a stalled helper never blocks the UI,
                ' and the thread does not keep the application alive.
                Dim oTh As New Thread(AddressOf _GLCrashTest)
                oTh.IsBackground = True
                oTh.Start(nHandle)
            End If
        End Sub

        Private Shared Sub _GLCrashTest(frmMainHandle As IntPtr)
            Dim hWin As IntPtr = FindWindow(vbNullString, WinName)
            If hWin = IntPtr.Zero Then Return

            Dim pRData As New OEWinDial.RData(OEWinDial.EnuActionType.GLCrashTest)
            ' Any outcome other than a completed send counts as a crash.
            Dim oSend As Boolean = SendDataWithTimeout.Send(frmMainHandle, hWin, pRData, 100000)
            If Not oSend Then
                _ReportGLCrashOnce()
            End If

        End Sub

        Private Shared Sub _ReportGLCrashOnce()
            If _GuideLineCrashReported Then
                Return
            End If
            ' Set before capturing, so later failures return early and only one report is made.
            _GuideLineCrashReported = True
            OEBug.Capture(New Exception(My.Resources.Text.MsgBox._0336 & Environment.NewLine & Environment.NewLine & My.Resources.Text.MsgBox._0337), True, True, "")
        End Sub

        Private Shared Sub Send(pRData As OEWinDial.RData, Optional [async] As Boolean = False, Optional reportCrash As Boolean = True)
            ' Both switches stop every message, including project open and close.
            If _Disabled Or ExpertSiteConfig.DisablePririRio Then Return

            Dim hWin As IntPtr = FindWindow(vbNullString, WinName)
            ' With no helper window the request is silently dropped.
            If hWin = IntPtr.Zero Then Return

            If [async] Then
                ' The async path reports no failure; only synchronous sends can report a crash.
                OEWinDial.SendDataAsync(BaseForm.CurrentFrmMain.Handle, hWin, pRData)
            Else
                Dim oSend As Boolean = SendDataWithTimeout.Send(BaseForm.CurrentFrmMain.Handle, hWin, pRData, _SendSyncTimeout)
                If Not oSend Then
                    If reportCrash Then
                        _ReportGLCrashOnce()
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shared by Send, _GLCrashTest and GLCrashTest; once true, crash checks stop and failures
        ''' are not reported again.
        ''' </summary>
        Private Shared _GuideLineCrashReported As Boolean = False
        Private Shared _LastCrashTestTime As Date = Nothing

        ''' <summary>
        ''' Runs one synchronous SendData under the timeout of RunWithTimeout, so a helper that
        ''' never answers cannot hang the caller.
        ''' </summary>
        Private Class SendDataWithTimeout
            Inherits Tools.Various.RunWithTimeout

            Private _Handle As IntPtr
            Private _HWnd As IntPtr
            Private _RData As OEWinDial.RData

            Public Shared Function Send(handle As IntPtr, hWnd As IntPtr, rData As OEWinDial.RData, Optional timeout As Integer = 4000) As Boolean
                Dim oSend As New SendDataWithTimeout(handle, hWnd, rData, timeout)
                oSend.RunAndWait()
                ' True only when Run reached ResultOk; an exception or any other final state means
                ' failure.
                Return (oSend.State = EnuState.ResultOk)
            End Function

            Public Sub New(handle As IntPtr, hWnd As IntPtr, rData As OEWinDial.RData, Optional timeout As Integer = 4000)
                MyBase.New(timeout)
                _Handle = handle
                _HWnd = hWnd
                _RData = rData
            End Sub

            Protected Overrides Sub Run()
                Try
                    ' Set before the call, so a state read while SendData is still blocked is not
                    ' ResultOk.
                    State = EnuState.WaitingResponse
                    OEWinDial.SendData(_Handle, _HWnd, _RData)
                    State = EnuState.ResultOk
                Catch ex As Exception
                    State = EnuState.UnknownError
                Finally
                    ' Called in Finally so it runs whether SendData returns or throws.
                    OnFinish()
                End Try
            End Sub

        End Class

    End Class

End Namespace
