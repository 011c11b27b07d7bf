' A WinForms window that gathers the program's log and error reports, shows them in a text box,
' and offers a debug menu that sends simulated project events to OECOM. The shared Log method is
' the single path for output: LogX lines wait in a shared buffer until about 4000 characters have
' built up, while direct calls write the buffer plus the new line at once. The output goes to the
' system console, to an optional file, and through WriteLog into the text box, using BeginInvoke
' when the call comes from another thread. The form registers itself in _Console when it loads, so
' before that only the console and file outputs can occur. BugCapture and ErrorCapture format
' failures, log them, and add them to the current project's bug reports.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class Console
    Private Delegate Function GetHandleD() As IntPtr
    Private Delegate Sub VoidFunc()
    Private Shared _LastExceptions As String = "" 'Memorise les message d'erreur pour un futur rapport
    Friend Shared LogModuleOnly As Object = Nothing
    Private Delegate Sub WriteLogD(ByVal [text] As String)

    Private Shared _IsAutoClosing As Boolean = False
    ''' <summary>
    ''' Holds the pending buffered lines, and is also the lock object that Log uses, so several
    ''' threads can log at the same time.
    ''' </summary>
    Private Shared _LogBuff As New System.Text.StringBuilder
    Friend Shared ActivateLogX As Boolean = False
    Friend Shared InternalDebug As Boolean = False
    ''' <summary>
    ''' When True, Log never buffers, and the echo to the system console moves from Log into
    ''' WriteLog.
    ''' </summary>
    Private Shared _DesactivateLogBuff As Boolean = False
    Private Shared _OutputToSysConsole As Boolean = False
    Private Shared _OutToFile As Boolean = False
    Private Shared _OutFilePath As Object = "C:\Temp\gl_out.txt"

    ''' <summary>
    ''' Set in Console_Load, so Log writes nothing to the window until the form has loaded.
    ''' </summary>
    Private Shared _Console As Console

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H10 is WM_CLOSE. A close sent with a non-zero LParam is treated as automatic and skips
        ' the confirmation in FormClosing, and every other close resets the flag to False.
        If m.Msg = &H10 Then
            IsAutoClosing = (m.LParam <> IntPtr.Zero)
        End If
        ' The base class handles the message first, and OECOM.ListenWndProc then sees every
        ' message as well.
        MyBase.WndProc(m)
        'DO NOT REMOVE THIS LINE
        OECOM.ListenWndProc(m)
    End Sub

    Friend Shared Property IsAutoClosing() As Boolean
        Get
            Return _IsAutoClosing
        End Get
        Set(ByVal value As Boolean)
            _IsAutoClosing = value
        End Set
    End Property

    Private Sub Console_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user asks for confirmation, and answering No cancels it.
        If Not IsAutoClosing Then
            If MsgBox(My.Res.Analysis._0222, vbQuestion + vbYesNo) = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Console_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _Console = Me
        NotifyIcon.Text = Me.Text
        NotifyIcon.Icon = Me.Icon
        ' The presence of this folder switches on debug mode: the startup test runs, DebugMessage
        ' and LogX output are enabled, and the debug menu is shown.
        If System.IO.Directory.Exists("C:\OEtestGLOn") Then
            Modules.ModuleManager.TestOnStart()
            InternalDebug = True
            ActivateLogX = True
            MenuDebug.Visible = True
        Else
            _OutputToSysConsole = False
            MenuDebug.Visible = False
        End If
    End Sub

    Private Sub Debug_Trap()
        While True
            System.Threading.Thread.Sleep(4000)
            System.Console.Write(".")
        End While
    End Sub


    Private Sub NotifyIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    'Affichage dans le log
    Public Shared Sub LogX(ByVal line As String)
        ' LogX lines are dropped unless ActivateLogX is set, and are otherwise buffered rather
        ' than written at once.
        If Not ActivateLogX Then Return
        Log(line, True)
    End Sub

    Public Shared Sub LogBufferFlush()
        ' The empty text is not buffered, so any pending buffer is written. With an empty buffer
        ' the output is "" and Log returns without writing.
        Log("", False)
    End Sub

    Public Sub WriteLog(ByVal line As String)
        Try
            ' Echoes to the system console only when buffering is off, the case Log skips, so a
            ' line is never printed twice.
            If _DesactivateLogBuff AndAlso _OutputToSysConsole Then System.Console.WriteLine(line)
            TextBoxLog.AppendText(line & vbCrLf)
            If TextBoxLog.Lines.Length > 2500 Then
                'Vide 1000 lignes maximum
                LogX("Remove lines start")
                Dim NbLig As Integer = TextBoxLog.Lines.Length
                Dim nLognew(1000) As String
                For i As Integer = 0 To 499
                    nLognew(i) = TextBoxLog.Lines(i)
                Next
                nLognew(500) = "        ..."
                For i As Integer = 0 To 499
                    nLognew(501 + i) = TextBoxLog.Lines(NbLig - 500 + i)
                Next
                TextBoxLog.Clear()
                TextBoxLog.Lines = nLognew
                TextBoxLog.AppendText(" ")
                LogX("Remove lines end")
            End If
        Catch ex As Exception
            ' Any failure while appending or trimming empties the whole log.
            TextBoxLog.Clear()
            LogX("Log OUT OF MEMORY")
        End Try
    End Sub

    Private Function GetHandle() As IntPtr
        Return Me.Handle
    End Function

    ''' <summary>
    ''' Builds the title followed by a blank line, the exception message, only the first inner
    ''' exception's message, and the stack trace. It is logged at once, unbuffered, and is added to
    ''' the project reports only when alertOnException is True.
    ''' </summary>
    Public Shared Sub BugCapture(ByVal ex As Exception, Optional ByVal title As String = Nothing, Optional ByVal alertOnException As Boolean = True)
        If ex Is Nothing Then Return
        Dim txt As String = ""
        If Not String.IsNullOrEmpty(title) Then
            txt += title & Environment.NewLine & Environment.NewLine
        End If
        txt &= Environment.NewLine & "EXCEPTION: " & ex.Message & Environment.NewLine
        If Not ex.InnerException Is Nothing Then
            txt &= "Inner Exception:" & Environment.NewLine & ex.InnerException.Message & Environment.NewLine
        End If
        If Not String.IsNullOrEmpty(ex.StackTrace) Then
            txt &= "Stack Trace:" & Environment.NewLine & ex.StackTrace & Environment.NewLine
        End If
        Log(txt, False)
        If alertOnException Then
            AddExceptionReport(txt)
        End If
    End Sub

    Public Shared Sub ErrorCapture(ByVal report As String)
        ' Unlike BugCapture, an error report is always sent to the project reports.
        report = String.Concat("Error: ", report)
        Log(report, False)
        AddExceptionReport(report)
    End Sub

    Private Shared Sub AddExceptionReport(ByVal report As String)
        If _LastExceptions Is Nothing Then _LastExceptions = ""
        'Construction d'un rapport d'erreur
        Dim prj As OEProject = OECOM.GetCurrentProject
        ' Without a current project the report is only logged.
        If prj Is Nothing Then Return
        prj.BugReports.AddReportIfUnique(report, Nothing)
    End Sub

    Public Shared Property LastExceptions() As String
        Get
            Return _LastExceptions
        End Get
        Set(ByVal value As String)
            _LastExceptions = value
        End Set
    End Property

    Private Sub BtnDebugOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDebugOpenProject.Click
        Dim ev As New OpenFileDialog
        ev.Filter = "Fichier ope|*.ope"
        ev.RestoreDirectory = True
        ev.Multiselect = False

        If ev.ShowDialog = DialogResult.OK Then
            Dim fInfo As New System.IO.FileInfo(ev.FileName)
            Dim rParam As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.ProjectOpen)
            rParam.Param.Add("Serial", "TestDebug")
            rParam.Param.Add("Path", fInfo.DirectoryName)

            'Addcultures
            Dim _list As String = "DEFAULT" 'Pas de culture
            Dim DirInfo As New System.IO.DirectoryInfo(fInfo.DirectoryName)
            For Each fi As System.IO.FileInfo In DirInfo.GetFiles("index.*", IO.SearchOption.TopDirectoryOnly)
                Dim c As String = GLTools.CultureFromFileName(fi.Name, True)
                If c Is Nothing Then Continue For
                If Not ("," & _list & ",").Contains("," & c & ",") Then
                    _list &= "," & c
                End If
            Next
            rParam.Param.Add("Cultures", _list)
            ' The default language is EN when FR is among the cultures, and FR otherwise.
            If ("," & _list & ",").Contains(",FR,") Then
                rParam.Param.Add("CultureDefLang", "EN")
            Else
                rParam.Param.Add("CultureDefLang", "FR")
            End If

            OECOM.ProjectOpen(rParam)
        End If
    End Sub

    Private Sub BtnDebugSendUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDebugSendPagesUpdate.Click
        ' These debug actions work only on the project stored under key 0.
        If Not OECOM.OpenedProject.ContainsKey(0) Then
            MsgBox("Aucun projet chargé !", MsgBoxStyle.Critical)
            Return
        End If
        Dim root As String = OECOM.OpenedProject(0).Path

        Dim ev As New OpenFileDialog
        ev.Filter = "Fichier dat|*.dat"
        ev.RestoreDirectory = True
        ev.Multiselect = True

        If ev.ShowDialog = DialogResult.OK Then
            Dim l As New List(Of String)
            For Each f As String In ev.FileNames
                Dim fn As String = f
                ' Turns the chosen file into a path relative to the project: the root is removed,
                ' then the leading separator.
                fn = fn.Replace(root, "").Remove(0, 1)
                If OECOM.OpenedProject(0).FindPage(fn) IsNot Nothing Then
                    l.Add(fn)
                Else
                    MsgBox("Page introuvable !", MsgBoxStyle.Critical)
                End If
            Next
            Dim rParam As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.PageChanged)
            rParam.Param.Add("Serial", "TestDebug")
            ' The same RData is reused, with Path overwritten for each found page, so one
            ' PageChanged is sent per page.
            For Each fn As String In l
                rParam.Param("Path") = fn
                OECOM.PageChanged(rParam)
            Next
        End If
    End Sub

    Private Sub BtnDebugSendProjectUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDebugSendProjectUpdate.Click
        If Not OECOM.OpenedProject.ContainsKey(0) Then
            MsgBox("Aucun projet chargé !", MsgBoxStyle.Critical)
            Return
        End If
        Dim rParam As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.ProjectChanged)
        rParam.Param.Add("Serial", "TestDebug")
        OECOM.ProjectChanged(rParam)
    End Sub

    Private Sub BtnDebugCloseProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDebugCloseProject.Click
        Dim rParam As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.ProjectClose)
        rParam.Param.Add("Serial", "TestDebug")
        OECOM.ProjectClose(rParam)
    End Sub

    Private Sub OpenSendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenSendToolStripMenuItem.Click
        BtnDebugOpenProject_Click(sender, e)
    End Sub

    Private Sub TextBoxLog_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxLog.MouseDoubleClick
        ' A double-click copies the whole log to the clipboard.
        TextBoxLog.SelectAll()
        TextBoxLog.Copy()
    End Sub

    Private Sub RunTestCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunTestCodeToolStripMenuItem.Click
        Modules.ModuleManager.TestFromMenu()
    End Sub

    Private Sub GoogleTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoogleTestToolStripMenuItem.Click
    End Sub

    Private Sub TSBClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBClear.Click
        TextBoxLog.Clear()
    End Sub

    ''' <summary>
    ''' Adds a line to the log. With toBuffer the line waits in the buffer (LogX lines, many a page);
    ''' otherwise the buffer and the line are written at once: to the console window (on its own
    ''' thread), to the system console when asked, and to the output file when turned on.
    ''' </summary>
    Public Shared Sub Log(ByVal text As String, ByVal toBuffer As Boolean)
        ' Inside the lock, a buffered line is appended and Log returns until the buffer holds at
        ' least 4000 characters. Otherwise the buffer and the text are taken together. The buffer
        ' is then cleared, and all writing happens after the lock is released.
        Dim out As String
        SyncLock _LogBuff
            If toBuffer AndAlso Not _DesactivateLogBuff Then
                _LogBuff.AppendLine(text)
                If _LogBuff.Length < 4000 Then Return
                out = _LogBuff.ToString()
            Else
                If _LogBuff.Length > 0 Then
                    out = _LogBuff.ToString() & text
                Else
                    out = text
                End If
            End If
            _LogBuff.Clear()
        End SyncLock
        If String.IsNullOrEmpty(out) Then Return
        ' Trailing line breaks left by AppendLine are removed, because each output adds its own
        ' newline.
        out = out.TrimEnd(ControlChars.Cr, ControlChars.Lf)

        ' With buffering off, the system console echo happens in WriteLog instead.
        If _OutputToSysConsole AndAlso Not _DesactivateLogBuff Then System.Console.WriteLine(out)
        If _OutToFile Then
            Try
                ' A failure to write the file is ignored, so logging never throws here.
                System.IO.File.AppendAllText(CStr(_OutFilePath), out & Environment.NewLine)
            Catch ex As Exception
            End Try
        End If
        Dim c As Console = _Console
        ' Nothing is shown until the form has loaded and has a handle. BeginInvoke does not wait,
        ' so a logging thread never blocks on the UI thread.
        If c Is Nothing OrElse c.IsDisposed OrElse Not c.IsHandleCreated Then Return
        Try
            If c.InvokeRequired Then
                c.BeginInvoke(New WriteLogD(AddressOf c.WriteLog), out)
            Else
                c.WriteLog(out)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A debug line, written only in debug mode.</summary>
    Public Shared Sub DebugMessage(ByVal level As Integer, ByVal text As String)
        If Not InternalDebug Then Return
        ' Debug lines are prefixed with "[level] " and written unbuffered. A level of 2 with "x"
        ' gives "[2] x".
        Log("[" & level & "] " & text, False)
    End Sub
End Class
