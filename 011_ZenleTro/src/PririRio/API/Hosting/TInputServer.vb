' Fetches server parameters for one URL as JSON through ServerAnalyzer and keeps them in the
' TInputDB base, with a one-hour update interval. GetDataJSON can switch the URL before asking the
' base for updated data. UpdateDataOrFiles is the override that performs the fetch and stores the
' result with SetData.
Imports System.Data.SQLite
Imports zenleTro.TII
Imports zenleTro.WebSite

Namespace PririRio.API.Hosting
<Serializable>
Public Class TInputServer
    Inherits TInputDB
'-------------------------------------------------------
#Region "Local"
    Public Const CUpdInterval_Hours_Server As Integer = 1
    Friend Const CSerial As String = "ProjServer"

    Private _URL As String
#End Region
'-------------------------------------------------------
#Region "Constructor"
    Public Sub New(ByVal url As String, ByVal sqlCommand As SQLiteCommand)
        MyBase.New(CSerial, sqlCommand)
        UpdateInterval_Hours = CUpdInterval_Hours_Server
        UpdateURL(url)
    End Sub

#End Region 'Constructor
'-------------------------------------------------------
#Region "Public Functions"
    Public Sub UpdateURL(ByVal url As String)
        ' Only a changed URL marks the data for update. The constructor's first call compares
        ' against Nothing, so any non-null url triggers the update, while Nothing does not.
        If Not String.Equals(url, _URL) Then SetNeedUpdate(Nothing)
        _URL = url
    End Sub

    Public Function GetDataJSON(sqlCommand As SQLiteCommand, Optional ByVal url As String = Nothing) As String
        If Not String.IsNullOrEmpty(url) Then
            UpdateURL(url)
        End If

        Dim linksJson As String = GetUpdatedData(sqlCommand)

        ' Maps an empty string to Nothing, so callers test a single case.
        If String.IsNullOrEmpty(linksJson) Then Return Nothing
        Return linksJson
    End Function

#End Region  'Public Functions
'-------------------------------------------------------
#Region "Protected Functions"
    Protected Overrides Function UpdateDataOrFiles() As Boolean
        If String.IsNullOrEmpty(_URL) Then Return False
        Dim dataJSON As String
        dataJSON = Nothing
        Try
            dataJSON = ServerAnalyzer.GetAndShareServerParamsJSON(_URL, False)
        Catch ex As Exception
            ' A failure is reported and then handled as no data, so the method returns False
            ' below.
            OEBug.Capture(ex, True, True, "")
        End Try
        If String.IsNullOrEmpty(dataJSON) Then Return False
        SetData(dataJSON, True)
        Return True
    End Function

#End Region  'Protected Functions
'-------------------------------------------------------
End Class
End Namespace
