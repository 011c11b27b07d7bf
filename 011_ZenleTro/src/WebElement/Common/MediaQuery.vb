Imports System.Collections.Specialized

Namespace WebElement.Common

    ''' <summary>
    ''' One media query of the site: its key, its name and the condition written after "@media".
    ''' The styles of a query inherit from the query before it in the site's list (DEFAULT first).
    ''' </summary>
    <Serializable()>
    Public Class MediaQuery
        Public Property Key As String
        Public Property Name As String
        ''' <summary>Condition written after "@media", e.g. "screen and (max-width: 768px)".</summary>
        Public Property Code As String
        ''' <summary>Smallest and largest preview size of the page in the editor for this query.</summary>
        Public Property PreviewMinSize As Size
        Public Property PreviewMaxSize As Size

        Public Sub New(key As String, name As String, code As String)
            Me.Key = key
            Me.Name = name
            Me.Code = code
        End Sub

        Public ReadOnly Property FullName As String
            Get
                If String.IsNullOrEmpty(Code) Then Return Name
                Return Name & " (" & Code & ")"
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return FullName
        End Function
    End Class

    ''' <summary>
    ''' The media queries of the open site, kept in its configuration (GlobalConfig.MediaQueries,
    ''' key to MediaQuery, in order).
    ''' </summary>
    Public NotInheritable Class MediaQueryTools
        Public Const DefaultKey As String = "DEFAULT"

        Private Shared ReadOnly _DefaultQuery As New MediaQuery(DefaultKey, "Default", "")

        Private Shared Function Source() As OrderedDictionary
            If Tools.Common.GlobalConfiguration Is Nothing Then Return Nothing
            Return Tools.Common.GlobalConfiguration.MediaQueries
        End Function

        ''' <summary>
        ''' The site's queries in order; DEFAULT alone when no site is open.
        ''' </summary>
        Public Shared Function GetMediaQueries() As Dictionary(Of String, MediaQuery)
            Dim result As New Dictionary(Of String, MediaQuery)
            Dim src = Source()
            If src IsNot Nothing Then
                For Each entry As DictionaryEntry In src
                    Dim mq = TryCast(entry.Value, MediaQuery)
                    If mq IsNot Nothing AndAlso Not result.ContainsKey(mq.Key) Then result.Add(mq.Key, mq)
                Next
            End If
            If Not result.ContainsKey(DefaultKey) Then
                Dim withDefault As New Dictionary(Of String, MediaQuery) From {{DefaultKey, _DefaultQuery}}
                For Each item In result
                    withDefault.Add(item.Key, item.Value)
                Next
                result = withDefault
            End If
            Return result
        End Function

        ''' <summary>
        ''' The query of the key, or Nothing when the site has none of that key.
        ''' </summary>
        Public Shared Function FindMediaQuery(key As String) As MediaQuery
            If key Is Nothing Then Return Nothing
            Dim mq As MediaQuery = Nothing
            If GetMediaQueries().TryGetValue(key, mq) Then Return mq
            Return Nothing
        End Function

        ''' <summary>
        ''' The query the styles of the key inherit from: the one before it in the list.
        ''' Nothing for DEFAULT and for unknown keys.
        ''' </summary>
        Public Shared Function FindMediaParent(key As String) As MediaQuery
            Dim previous As MediaQuery = Nothing
            For Each mq In GetMediaQueries().Values
                If String.Equals(mq.Key, key) Then Return previous
                previous = mq
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Puts the DEFAULT query first in the site's list when it is missing (sites saved without queries).
        ''' </summary>
        Public Shared Sub SyncBaseMediaQueries()
            Dim src = Source()
            If src Is Nothing Then Return
            If Not src.Contains(DefaultKey) Then src.Insert(0, DefaultKey, New MediaQuery(DefaultKey, "Default", ""))
        End Sub
    End Class

End Namespace
