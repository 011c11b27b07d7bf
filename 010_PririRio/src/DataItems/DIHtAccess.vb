Namespace DataItems

    ''' <summary>The redirections of the project's .htaccess ("Redirect [code] from to" and "RedirectMatch" lines).</summary>
    <Serializable()> _
    Friend Class DIHtAccess
        Inherits DataItemBase

        Public Const cID As String = "ProjectHtAccess"

        ''' <summary>Redirected path => target.</summary>
        Private _Redirections As Dictionary(Of String, String)

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Function IsPageSpecific() As Boolean
            Return False
        End Function

        Friend ReadOnly Property Redirections As Dictionary(Of String, String)
            Get
                If _Redirections Is Nothing Then _Redirections = New Dictionary(Of String, String)
                Return _Redirections
            End Get
        End Property

        Friend Function ParseRedirections() As Boolean
            Redirections.Clear()
            Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
            If proj Is Nothing Then Return False
            Dim code As String = proj.HtAccessCode
            If String.IsNullOrEmpty(code) Then Return True
            For Each line As String In code.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim parts() As String = line.Trim().Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If parts.Length < 3 Then Continue For
                Dim kw As String = parts(0).ToLower()
                If kw <> "redirect" AndAlso kw <> "redirectmatch" AndAlso kw <> "redirectpermanent" Then Continue For
                ' An optional status (301, permanent ...) comes before the paths.
                Dim i As Integer = If(parts.Length >= 4, 2, 1)
                Redirections(parts(i).TrimStart("/"c)) = parts(i + 1)
            Next
            Return True
        End Function

        Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
            Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
            Return proj IsNot Nothing AndAlso (FirstRun OrElse proj.HtAccessIsUpdated())
        End Function

    End Class

End Namespace
