Imports ZenleTro

' One program per test run: the tests drive the same started zenleTro one after the other.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts zenleTro once (OEApplication.Startup, then the main form and its Load), with its settings in a
''' temp folder, and creates one website project through the new-project wizard for the jobs that work
''' on a project. Message boxes are answered with their first button, as a user would; an error report window is
''' closed unsent.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly Temp As String = Path.Combine(Path.GetTempPath(), "zenletro-jobs-" & Guid.NewGuid().ToString("N"))
    Friend ReadOnly Property Main As Forms.FrmMain
    ''' <summary>The texts of the message boxes answered so far.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private _ProjectRoot As String

    Public Sub New()
        Directory.CreateDirectory(Temp)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Temp, "data"))
        If Not OEApplication.Startup() Then Throw New InvalidOperationException("zenleTro did not start")
        Global.ZenleTro.My.MyProject.Forms.FrmMain.Show()
        Main = BaseForm.CurrentFrmMain
    End Sub

    ''' <summary>
    ''' Runs an action while a timer on this thread answers each message box (first button, or the one answer picks) and
    ''' calls onTick for the dialogs the action opens (the modal loops pump the timer).
    ''' </summary>
    Public Sub Drive(action As Action, Optional onTick As Action = Nothing, Optional answer As Func(Of Form, Button) = Nothing)
        Dim t As New Timer With {.Interval = 50}
        Dim busy As Boolean
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   Dim box = TryCast(f, Forms.FrmRichMsgBox)
                                   If box IsNot Nothing AndAlso box.Visible Then
                                       Messages.Add(String.Join(" | ", box.Controls.Cast(Of Control).SelectMany(Function(c) AllTexts(c))))
                                       Log("MSG " & Messages.Last() & vbLf)
                                       Call If(answer Is Nothing, box.BTN_Ok_Yes, answer(box)).PerformClick()
                                       Return
                                   End If
                                   ' The error report window: not sent, its text kept for the test's message.
                                   Dim bug = TryCast(f, Forms.FrmSendError)
                                   If bug IsNot Nothing AndAlso bug.Visible Then
                                       Messages.Add("error report: " & String.Join(" | ", bug.Controls.Cast(Of Control).SelectMany(Function(c) AllTexts(c))))
                                       Log("BUG " & Messages.Last() & vbLf)
                                       bug.Btn_NoSend.PerformClick()
                                       Return
                                   End If
                               Next
                               ' Posted, so that a dialog the step opens runs its own loop outside this tick.
                               If onTick IsNot Nothing AndAlso Not busy Then
                                   busy = True
                                   Main.BeginInvoke(Sub()
                                                        Try
                                                            onTick()
                                                        Finally
                                                            busy = False
                                                        End Try
                                                    End Sub)
                               End If
                           End Sub
        t.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>The shown open form of type T, or Nothing.</summary>
    Public Shared Function Visible(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>A click on c as the user's (its protected OnClick, which raises Click for a control that has no PerformClick).</summary>
    Public Shared Sub RaiseClick(c As Control)
        c.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>ZENLETRO_TEST_LOG names a file that gets a trace of the dialogs answered (for debugging a test).</summary>
    Private Shared ReadOnly LogFile As String = Environment.GetEnvironmentVariable("ZENLETRO_TEST_LOG")
    Public Shared Sub Log(text As String)
        If LogFile IsNot Nothing Then File.AppendAllText(LogFile, text)
    End Sub

    Private Shared Function AllTexts(c As Control) As IEnumerable(Of String)
        Return {c.Text}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) AllTexts(x))).Where(Function(s) Not String.IsNullOrEmpty(s))
    End Function

    ''' <summary>
    ''' The project made by the new-project wizard (Site > New, solo work, the default model), created
    ''' on first use; its root folder.
    ''' </summary>
    Public Function Project() As String
        If _ProjectRoot Is Nothing Then _ProjectRoot = CreateProject("Site1")
        Return _ProjectRoot
    End Function

    ''' <summary>Site > New: fills the wizard as a user would and goes through to Finish ("open the project" unticked).</summary>
    Public Function CreateProject(name As String) As String
        ' The user picks a folder inside an existing one (a path off Windows only keeps its root "/" when
        ' its parent exists: Tools.Path.GetParentDirectory).
        Dim root As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Temp, "sites")).FullName, name)
        Dim filled As Boolean
        Drive(Sub() Main.BBIProjectHomeNew.PerformClick(),
              Sub()
                  Dim frm = BaseForm.CurrenFrmNewProject
                  If frm Is Nothing OrElse Not frm.Visible Then Return
                  Log("wizard page " & frm.WizardControl1.SelectedPage.Name & vbLf)
                  If Not filled Then
                      filled = True
                      frm.TxtProjectName.Text = name
                      frm.CtliziConLocal1.ChangeTxtPath(root)
                      frm.CheckOpenProject.Checked = False
                  End If
                  If frm.WizardControl1.SelectedPage Is frm.PageFinish Then
                      frm.WizardControl1.PerformFinish()
                  Else
                      frm.WizardControl1.SetNextPage()
                  End If
              End Sub)
        Return root
    End Function

    ''' <summary>
    ''' Opens the wizard's project (WebSite.Open, what the open dialog and a .ope on the command line
    ''' call), unless it is the open one; True when it is open.
    ''' </summary>
    Public Function OpenProject() As Boolean
        Dim root As String = Project()
        If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso Tools.Common.GlobalConfiguration.SiteName = "Site1" Then Return True
        Dim ok As Boolean
        Drive(Sub() ok = WebSite.WebSite.Open(Path.Combine(root, "Site1.ope"), False))
        Return ok
    End Function

    ''' <summary>
    ''' Ends the processes the program started whose command line names exe and part (the program would close
    ''' them by window messages, or they wait for ever here); True when there was one, whose command line is cmd.
    ''' </summary>
    Public Shared Function EndProcesses(exe As String, part As String, Optional ByRef cmd As String = Nothing) As Boolean
        Dim found As Boolean
        For Each p In Process.GetProcesses()
            Try
                Dim line As String = File.ReadAllText($"/proc/{p.Id}/cmdline")
                If line.Contains(exe) AndAlso line.Contains(part) Then p.Kill() : found = True : cmd = line.Replace(vbNullChar, " ")
            Catch
            End Try
        Next
        Return found
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Temp, True)
        Catch
        End Try
    End Sub

End Class
