''' <summary>
''' Window messages of the main thread: while the UI is locked (Tools.Common.UILock, set during a
''' wait) keyboard and mouse input to the application's windows is dropped; messages sent to the
''' main window by ElementEditor and PririRio (OEWinDial) are carried out.
''' </summary>
Friend NotInheritable Class HookWinMessage
    Implements IMessageFilter

    Private Const WM_KEYFIRST As Integer = &H100
    Private Const WM_KEYLAST As Integer = &H109
    Private Const WM_MOUSEFIRST As Integer = &H200
    Private Const WM_MOUSELAST As Integer = &H20E
    Private Const WM_NCMOUSEFIRST As Integer = &HA0
    Private Const WM_NCMOUSELAST As Integer = &HAD

    Private _Installed As Boolean

    ''' <summary>
    ''' Installs the input filter on the calling (main) thread.
    ''' </summary>
    Friend Sub New()
        Application.AddMessageFilter(Me)
        _Installed = True
    End Sub

    Friend Sub RemoveHooks()
        If _Installed Then Application.RemoveMessageFilter(Me)
        _Installed = False
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If Not Tools.Common.UILock Then Return False
        Return (m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse
               (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST) OrElse
               (m.Msg >= WM_NCMOUSEFIRST AndAlso m.Msg <= WM_NCMOUSELAST)
    End Function

    ''' <summary>
    ''' Called by the main window for each message it receives. A request is answered at once and
    ''' carried out afterwards on the main thread, so the sender is not held while it runs.
    ''' </summary>
    Friend Sub HandleWndProcMainForm(ByRef m As Message)
        Dim rData As OEWinDial.RData = OEWinDial.ReadData(m)
        If rData Is Nothing Then Exit Sub
        BaseForm.CurrentFrmMain.BeginInvoke(New Action(Of OEWinDial.RData)(AddressOf Execute), rData)
    End Sub

    Private Sub Execute(rData As OEWinDial.RData)
        Try
            Select Case rData.ActionType
                Case OEWinDial.EnuActionType.SetFile
                    ' The element is reloaded when the main window is next activated.
                    Tools.Common.AutoUpdateElementsGeneric = rData.GetParam("Path")
                Case OEWinDial.EnuActionType.GLStartAnalysis
                    PririRio.ProcessTools.StartAnalysis(rData.GetParam("Serial"))
                Case OEWinDial.EnuActionType.GLEndPageAnalysis
                    PririRio.ProcessTools.EndPageAnalysis(rData.GetParam("Serial"), rData.GetParam("PageSerial"))
                Case OEWinDial.EnuActionType.GLEndAnalysis
                    PririRio.ProcessTools.EndAnalysis(rData.GetParam("Serial"), rData.GetParam("BugReport"),
                                                      String.Equals(rData.GetParam("DBBroken"), Boolean.TrueString, StringComparison.OrdinalIgnoreCase))
            End Select
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

End Class
