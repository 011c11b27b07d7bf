' A serializable registry of external integrated systems keyed by name. Systems is created lazily.
' AddSystem overwrites an entry by name and ignores empty names, and the lookups return Nothing or
' False for unknown names. Temp_AddOC installs or reuses one fixed system, activates it and saves
' the site configuration.
Imports zenleTro.Integration.Parsed
Imports zenleTro.WebElement

Namespace Integration

<Serializable>
Public Class InstalledIntegratedSystems

    Private _Systems As Dictionary(Of String, IntegratedSystem)
    Public Property Systems As Dictionary(Of String, IntegratedSystem)
        Get
            ' Lazy creation means the getter never returns Nothing, even after the setter receives
            ' Nothing.
            If _Systems Is Nothing Then _Systems = New Dictionary(Of String, IntegratedSystem)
            Return _Systems
        End Get
        Set(value As Dictionary(Of String, IntegratedSystem))
            _Systems = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub Temp_AddOC()
        Dim sysOC As IntegratedSystem = Nothing
        ' The system with its fixed name and path is created only once. Later calls reuse the
        ' stored one and just set Activated again.
        If Not Me.IsInstalled("OpenCart") Then
            sysOC = New IntegratedSystem("OpenCart", "OpenCart/upload/")
            AddSystem(sysOC)
        Else
            sysOC = Me.GetSystem("OpenCart")
        End If

        sysOC.Activated = True
        zenleTro.Tools.Common.GlobalConfiguration.SaveSiteConfig1(False, Nothing)
    End Sub

    Public Sub AddSystem(syst As IntegratedSystem)
        Dim name = syst.Name
        If String.IsNullOrEmpty(name) Then Return
        ' Indexer assignment replaces an existing entry with the same name instead of throwing as
        ' Add would.
        Systems(name) = syst
    End Sub

    Public Function GetSystem(name As String) As IntegratedSystem
        Dim res As IntegratedSystem = Nothing
        ' TryGetValue leaves res as Nothing for an unknown name, and a Nothing name throws
        ' ArgumentNullException.
        Systems.TryGetValue(name, res)
        Return res
    End Function

    Public Function IsInstalled(name As String) As Boolean
        Return Systems.ContainsKey(name)
    End Function

    Public Function IsActivated(name As String) As Boolean
        Dim sys = GetSystem(name)
        If sys Is Nothing Then Return False
        Return sys.Activated
    End Function

    Public Function GetPageParams(systemName As String, pageRoute As String) As IntegratedPageParams
        Dim sys = GetSystem(systemName)
        If sys Is Nothing Then Return Nothing
        ' An unknown system yields Nothing; otherwise the system's own Page lookup decides the
        ' result for the route.
        Return sys.Page(pageRoute)
    End Function

End Class

End Namespace
