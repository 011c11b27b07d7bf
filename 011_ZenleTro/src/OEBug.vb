Imports ZenleTro.Forms
Imports ZenleTro.Tools

''' <summary>
''' OEBug devrait êtres utiliser pour tout les problemes d'exceptions
''' </summary>
Friend NotInheritable Class OEBug

    ''' <summary>
    ''' Holds the recent captures until ShowLast displays and clears them.
    ''' </summary>
    Private Shared _LastException As New List(Of OEException)
    Private Shared _ShowLastCapture As Boolean
    Private Shared _LastEnvStack As String

#Region "Properties"

    ''' <summary>Contient toutes les exceptions survenus jusqu'a ce qu'un show avec un code erreur utilisateur est affiche</summary>
    Public Shared ReadOnly Property LastException() As List(Of OEException)
        Get
            ' Guards against a Nothing list, so callers always get a list.
            If _LastException Is Nothing Then _LastException = New List(Of OEException)
            Return _LastException
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Le Capture permet d'enregistrer dans une liste l'exception survenu afin
    ''' </summary>
    Friend Shared Sub Capture(ByVal Ex As Exception, Optional ByVal IsShowError As Boolean = True, Optional ByVal IsLogError As Boolean = True, _
                              Optional ByVal InfosParams As String = "")
        ' Only ever set to True here. A capture with IsShowError False leaves an earlier show
        ' request in place.
        If IsShowError Then _ShowLastCapture = True
        ' Only the latest capture's stack is kept, and FormatExToString prints it for every entry.
        _LastEnvStack = New Diagnostics.StackTrace(False).ToString()
        AddLastCapture(New OEException(Ex, InfosParams))
        If IsLogError Then OEBug.Log(Ex)
    End Sub

    Private Overloads Shared Sub AddLastCapture(ByVal OEException As OEException)
        ' Drops the oldest entry once six are held, so the list never exceeds six.
        If LastException.Count > 5 Then LastException.RemoveAt(0)
        LastException.Add(OEException)
    End Sub

    Friend Shared Sub ShowLast(Optional ByVal CodeError As String = "n/c")

        ' Nothing is shown unless some capture since the last show asked for it.
        If _LastException.Count = 0 Or Not _ShowLastCapture Then Exit Sub

        Dim ErrorMsg As String = String.Empty
        Dim MethodeName As String = String.Empty
        Dim ClassName As String = String.Empty
        For Each e As OEException In _LastException
            ErrorMsg &= FormatExToString(e.Stamp, e.Exception) & vbNewLine & "InfosParams : " & e.InfosParams
            ' After the loop, the dialog gets the method and source of the most recent exception.
            ' An exception made but never thrown (a captured report) has no TargetSite.
            If e.Exception.TargetSite IsNot Nothing Then MethodeName = e.Exception.TargetSite.ToString
            ClassName = e.Exception.Source
        Next
        ' Clearing the list and the flag means the next dialog lists only new exceptions.
        _LastException.Clear()

        _ShowLastCapture = False

        OEBug.Show(ErrorMsg, CodeError, MethodeName, ClassName)

    End Sub

    ''' <summary>
    ''' Called by the main window's error timer: the timer stops while the errors are shown, so no
    ''' tick comes in during the dialog, and starts again afterwards.
    ''' </summary>
    Friend Shared Sub ShowLastTimer(ByVal timer As Timer)
        If _LastException.Count = 0 Or Not _ShowLastCapture Then Exit Sub
        timer.Enabled = False
        Try
            ShowLast()
        Finally
            timer.Enabled = True
        End Try
    End Sub

    Private Overloads Shared Sub Show(ByVal ErrorMsg As String, ByVal CodeError As String, ByVal MethodeName As String, ByVal ClassName As String)
        ' ShowDialog blocks until the user closes the form, and the form is then disposed.
        ' The report sent by the dialog carries the code, the method and source of the last
        ' exception, and the application frames of the last capture's stack.
        Dim oeex As New OEException
        oeex.CodeError = CodeError
        oeex.MethodeName = MethodeName
        oeex.ClassName = ClassName
        oeex.LastTrace = MinimizeStackTrace(_LastEnvStack)
        With New FrmSendError(ErrorMsg, oeex)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Friend Overloads Shared Sub Show(ByVal Ex As Exception, ByVal CodeError As String, Optional ByVal InfosParams As String = "")
        OEBug.Capture(Ex, True, True, InfosParams)
        OEBug.ShowLast(CodeError)
    End Sub

    Private Shared Function FormatExToString(ByVal Stamp As Date, ByVal Ex As Exception) As String

        Dim st As New StackTrace(True)

        Dim Err As String = String.Empty

        Err &= vbNewLine & "Stamp : " & Stamp.ToString
        Err &= vbNewLine & "Message : " & Ex.Message

        If Ex.TargetSite IsNot Nothing Then
            Err &= vbNewLine & "TargetSite : " & Ex.TargetSite.ToString
        End If

        Err &= vbNewLine & vbNewLine & "ExTrace : " & MinimizeStackTrace(Ex.StackTrace)
        Err &= vbNewLine & vbNewLine & "OETrace : " & MinimizeStackTrace(_LastEnvStack)
        Err &= vbNewLine & vbNewLine & "------------------"

        Return Err

    End Function

    Private Shared Function MinimizeStackTrace(ByVal StackTrace As String) As String

        Dim al As String = String.Empty
        If StackTrace Is Nothing Then Return String.Empty

        ' Splitting on CR leaves LF at the start of each line, and TrimStart removes it.
        Dim tab() As String = StackTrace.Split(vbCr)
        For Each s As String In tab
            s = s.TrimStart
            ' Only frames from the app's own namespaces are kept, except OEBug frames added by the
            ' capture itself.
            If s.IndexOf("ZenleTro.") > 0 Or s.IndexOf("WebElement.") > 0 Then
                If s.IndexOf("ZenleTro.OEBug.") > 0 Then Continue For
                s = s.Replace("C:\Users\jdoe\Documents\Visual Studio 2008\Projects\App\ZenleTro\", "")
                al &= vbNewLine & s
            End If
        Next

        ' When no frame matched, the first ten raw lines are kept instead.
        If String.IsNullOrEmpty(al) Then
            Dim i As Integer = 10
            For Each s As String In tab
                If i = 0 Then Exit For
                al &= vbNewLine & s.TrimStart
                i -= 1
            Next
        End If

        Return al

    End Function

    Friend Shared Sub Log(ByVal Ex As Exception)
        Dim err As String = FormatExToString(Now, Ex)
        ' Each line of the report becomes its own timestamped log line.
        Dim lst() As String = err.Split(vbCr)
        For Each str As String In lst
            OELog.Write(str, OELog.EnuLogType.Err)
        Next
    End Sub


#End Region

#Region "Declaration"

    ''' <summary>
    ''' Records the time and the current stack when it is created.
    ''' </summary>
    Friend NotInheritable Class OEException

        Private _Exception As Exception
        Private _Stamp As Date
        Private _OETrace As String
        Private _InfosParams As String

        ''' <summary>
        ''' A report made without an exception (the user's bug report, a script error); the caller
        ''' fills LastTrace and CodeError.
        ''' </summary>
        Public Sub New()
            _Stamp = Now
            _OETrace = New Diagnostics.StackTrace(False).ToString()
        End Sub

        Public Sub New(ByVal Exception As Exception)
            _Exception = Exception
            _Stamp = Now
            _OETrace = New Diagnostics.StackTrace(False).ToString()
        End Sub

        Public Sub New(ByVal Exception As Exception, ByVal InfosParams As String)
            _Exception = Exception
            _Stamp = Now
            _OETrace = New Diagnostics.StackTrace(False).ToString()
            _InfosParams = InfosParams
        End Sub

#Region "Properties"

        Friend ReadOnly Property Exception() As Exception
            Get
                Return _Exception
            End Get
        End Property

        Friend ReadOnly Property InfosParams() As String
            Get
                Return _InfosParams
            End Get
        End Property

        Friend ReadOnly Property OETrace() As String
            Get
                Return _OETrace
            End Get
        End Property

        Friend ReadOnly Property Stamp() As Date
            Get
                Return _Stamp
            End Get
        End Property

        ''' <summary>
        ''' The fields of the report sent by FrmSendError.
        ''' </summary>
        Friend Property LastTrace As String
        Friend Property CodeError As String
        Friend Property MethodeName As String
        Friend Property ClassName As String

#End Region

    End Class

#End Region

End Class

''' <summary>
''' Keeps one shared writer for all log lines. Dispose only clears the instance path, and the writer
''' stays open until Close.
''' </summary>
Friend NotInheritable Class OELog : Implements IDisposable

    Private _FilePath As String
    ''' <summary>
    ''' Age limit in months for log files.
    ''' </summary>
    Private Const _MaxHistorique As Integer = 3
    Private Shared _StreamWriter As IO.StreamWriter
    Private Shared _LastPath As String

    Public Enum EnuLogType As Short : Err : Ftp : Test : Upload : Export : End Enum
    Public Enum EnuLogPath As Short : AppData : Project : End Enum

    Public Sub Dispose() Implements IDisposable.Dispose
        _FilePath = Nothing
    End Sub

    Friend Shared Sub Close()
        If _StreamWriter Is Nothing Then Exit Sub
        _StreamWriter.Close()
        _StreamWriter = Nothing
    End Sub

    ''' <summary>
    ''' Log les erreurs et les taches importantes de l'objet dans un fichier de log
    ''' </summary>
    Friend Shared Sub Write(ByVal Line As String, ByVal LogType As EnuLogType)

        Try

            'IO Log : 
            Const BaseFolder As Tools.Enu.StructureType = Tools.Enu.StructureType.LogAppData
            ' One file per type and month, for example "Err_<year>_3.log". The month has no zero
            ' padding.
            Dim FileName As String = LogType.ToString & "_" & Year(Now) & "_" & Month(Now) & ".log"

            Dim isClosed As Boolean
            Dim rep As String

            ' Without a global configuration, logs go under the application data folder and the
            ' writer is closed after each line. With one, logs go under the project's local root
            ' and the writer stays open.
            If Tools.Common.GlobalConfiguration Is Nothing Then
                rep = Path.GetStructurePath(BaseFolder, "", "")
                If OEIO.Directory.Exists(rep, True, True) = OESuccess.No Then OEIO.Directory.CreateDirectory(rep, True, True)
                isClosed = True
            Else
                rep = Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.GetStructurePath(Enu.StructureType.LogProject, "", ""), "/"c)
                ' A project being opened logs before its Common\LOG folder is made.
                If OEIO.Directory.Exists(rep, True, True) = OESuccess.No Then OEIO.Directory.CreateDirectory(rep, True, True)
            End If

            Dim fp As String = Path.CombinePath(rep, FileName, "/"c)

            ' Old logs are purged only when a writer is opened from nothing, not when the path
            ' changes.
            If _StreamWriter Is Nothing Then
                OELog.Clear(rep)
                _StreamWriter = New IO.StreamWriter(fp, True)
            Else
                ' A new month or a new folder gives a different path, so the old file is closed
                ' and the new one is appended to.
                If Not String.Equals(_LastPath, fp) Then
                    _StreamWriter.Close()
                    _StreamWriter = New IO.StreamWriter(fp, True)
                End If
            End If
            _LastPath = fp

            _StreamWriter.WriteLine(Now.ToString & " | " & Line)
            _StreamWriter.Flush()

            If isClosed Then 'isClosed exemple : Begin EndBegin EndBegin End ....
                _StreamWriter.Close()
                _StreamWriter = Nothing
            End If

        Catch ex As Exception
            ' Logging is off here so that a failing write does not call Write again.
            OEBug.Capture(ex, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the old log files of the application data folder or of the open project.
    ''' </summary>
    Friend Shared Sub Clear(ByVal LogPath As EnuLogPath)
        Select Case LogPath
            Case EnuLogPath.AppData
                OELog.Clear(Path.GetStructurePath(Tools.Enu.StructureType.LogAppData, "", ""))
            Case EnuLogPath.Project
                If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
                OELog.Clear(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Tools.Path.GetStructurePath(Enu.StructureType.LogProject, "", ""), "/"c))
        End Select
    End Sub

    Private Shared Sub Clear(ByVal BaseFolder As String)
        'supp fichier log de + de 3 mois :
        Dim d As New OEIO.DirectoryInfo(BaseFolder, True, True)
        If d.Exists(True, True) <> OESuccess.Yes Then Exit Sub
        For Each f As OEIO.FileInfo In d.GetFiles("*.log", IO.SearchOption.TopDirectoryOnly, True, True)
            ' DateDiff counts month boundaries crossed. A file last written in January is kept
            ' through April and deleted from May, since 4 is greater than 3.
            If DateDiff(DateInterval.Month, f.LastWriteTime(True, True), Now) > _MaxHistorique Then
                f.Delete(True, True)
            End If
        Next
    End Sub

End Class
