' Localizes component-model category, description and display-name attributes. Each attribute
' builds at construction a dictionary of ResourceManager objects keyed "DEF" for default text and
' optionally "CUR" for the current UI language. Its getter passes the base text as a resource key
' to AttTools.GetValue, which prefers CUR and falls back to DEF.
Imports System.ComponentModel

Namespace ResX

Public Class AttTools

    Friend Shared Function InitResManager(ressName As String) As Dictionary(Of String, System.Resources.ResourceManager)

        Dim dic As New Dictionary(Of String, System.Resources.ResourceManager)
        ' The dictionary holds only a DEF entry from the project's property text resources, so
        ' GetValue always reads that manager.
        dic.Add("DEF", My.Resources.Text._Property.ResourceManager)

        Return dic

    End Function

    Friend Shared Function InitResManagerByAssembly(assemblyQualifiedName As String, resName As String) As Dictionary(Of String, System.Resources.ResourceManager)

        Dim dic As New Dictionary(Of String, System.Resources.ResourceManager)
        Dim LanguageCode As String = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower

        ' The assembly is the one defining the type named by assemblyQualifiedName, found again by
        ' its full name.
        Dim assembly = zenleTro.Tools.Asm.FindAssembly(Type.GetType(assemblyQualifiedName).Assembly.FullName)

        'search <resName>.resources or <resName>.<LanguageCode>.resources
        Dim RessourcesName = assembly.GetManifestResourceNames
        ' Matching names are split on dots: "UserInfo.resources" has two parts and becomes DEF
        ' with base name "UserInfo", while "UserInfo.fr.resources" under a French UI culture
        ' becomes CUR with base name "UserInfo.fr". Dictionary.Add throws if a key is found twice.
        For Each RessName In RessourcesName
            If RessName.StartsWith(resName) Then
                Dim t = RessName.Split(".")
                If t.Length = 2 Then
                    dic.Add("DEF", New System.Resources.ResourceManager(t(0), assembly))
                ElseIf t(1).Equals(LanguageCode) Then
                    dic.Add("CUR", New System.Resources.ResourceManager(t(0) & "." & t(1), assembly))
                End If
            End If
        Next
        Return dic

    End Function


    Friend Shared Function GetValue(resManager As Dictionary(Of String, System.Resources.ResourceManager), name As String) As String

        Try
            ' A single entry is read as DEF; if it is not keyed DEF, the outer catch returns
            ' "Error".
            If resManager.Count = 1 Then
                Return resManager.Item("DEF").GetString(name)
            Else
                ' A missing, empty or failing CUR lookup falls back to DEF.
                Try
                    Dim RetValue = resManager.Item("CUR").GetString(name)
                    If String.IsNullOrEmpty(RetValue) Then Return resManager.Item("DEF").GetString(name)
                    Return RetValue
                Catch ex As Exception
                    Return resManager.Item("DEF").GetString(name)
                End Try
            End If
        Catch ex As Exception
            Return "Error"
        End Try

    End Function

End Class


<AttributeUsage(AttributeTargets.All)>
Public Class CatAtt
    Inherits CategoryAttribute

    Private ReadOnly _ResManager As Dictionary(Of String, System.Resources.ResourceManager)

    Public Sub New(ressName As String)

        MyBase.New(ressName)
        _ResManager = AttTools.InitResManager(ressName)

    End Sub

    Public Sub New(assemblyQualifiedName As String, key As String)

        ' The key given to the base is the resource key looked up at read time in the "UserInfo"
        ' resources.
        MyBase.new(key)
        _ResManager = AttTools.InitResManagerByAssembly(assemblyQualifiedName, "UserInfo")

    End Sub

    Public ReadOnly Property Category As String
        Get
            Return GetLocalizedString(MyBase.Category)
        End Get
    End Property

    ''' <summary>
    ''' The base CategoryAttribute calls this when its Category is first read, so lookup also
    ''' applies through the base type.
    ''' </summary>
    Protected Overrides Function GetLocalizedString(value As String) As String
        Return AttTools.GetValue(_ResManager, value)
    End Function

End Class

<AttributeUsage(AttributeTargets.All)>
Public Class DescrAtt
    Inherits DescriptionAttribute

    Private ReadOnly _ResManager As Dictionary(Of String, System.Resources.ResourceManager)

    Public Sub New(ressName As String)

        MyBase.New(ressName)
        _ResManager = AttTools.InitResManager(ressName)

    End Sub

    Public Sub New(assemblyQualifiedName As String, key As String)

        MyBase.new(key)
        _ResManager = AttTools.InitResManagerByAssembly(assemblyQualifiedName, "UserInfo")

    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            ' The lookup runs on every read; nothing is cached.
            Return AttTools.GetValue(_ResManager, MyBase.Description)
        End Get
    End Property

End Class

<AttributeUsage(AttributeTargets.All)>
Public Class NameAtt
    Inherits DisplayNameAttribute

    Private ReadOnly _ResManager As Dictionary(Of String, System.Resources.ResourceManager)

    Public Sub New(ressName As String)

        MyBase.New(ressName)
        _ResManager = AttTools.InitResManager(ressName)

    End Sub

    Public Sub New(assemblyQualifiedName As String, key As String)

        MyBase.new(key)
        _ResManager = AttTools.InitResManagerByAssembly(assemblyQualifiedName, "UserInfo")

    End Sub

    Public Overrides ReadOnly Property DisplayName As String
        Get
            Return AttTools.GetValue(_ResManager, MyBase.DisplayName)
        End Get
    End Property

End Class

End Namespace
