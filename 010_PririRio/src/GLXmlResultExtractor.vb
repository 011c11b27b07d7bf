' Keeps a list of GLXmlToResult converters and uses them to create result items for a data item in
' a TResult. Converters are added with AddResultConverter, made ready with Precalculate, and then
' walked by GenerateResultItem for one serial, or by GenerateResultItems for all or for a serial
' prefix.
Imports System.Xml
<Serializable()> Friend Class GLXmlResultExtractor
    Private _ResultConverters As List(Of GLXmlToResult)
    Public ReadOnly Property ResultConverters() As List(Of GLXmlToResult)
        Get
            ' Created on first use, so this property never returns Nothing.
            If _ResultConverters Is Nothing Then
                _ResultConverters = New List(Of GLXmlToResult)()
            End If
            Return _ResultConverters
        End Get
    End Property

    Friend Sub New(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument, Optional ByVal callInit As Boolean = True)
        ' Init is overridable and runs here, before the body of any derived constructor. callInit
        ' False skips it.
        If callInit Then
            Me.Init(xml)
        End If
    End Sub
    Protected Overridable Sub Init(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
    End Sub

    Friend Sub AddResultConverter(ByVal rc As GLXmlToResult)
        ResultConverters.Add(rc)
    End Sub

    Friend Sub Precalculate()
        For Each rc As GLXmlToResult In ResultConverters
            rc.PreCalculate(True)
        Next
    End Sub

    Friend Function GenerateResultItem(ByVal di As PririRio.DataItems.DataItemBase, ByVal tr As zenleTro.PririRio.TResult, ByVal tRItemSerial As String) As zenleTro.PririRio.TResultItem
        ' Only the first converter whose serial matches is used, restarted, and advanced once. It
        ' returns Nothing when that fails or no serial matches.
        For Each rc As GLXmlToResult In ResultConverters
            If rc.TResultItemSerial = tRItemSerial Then
                If Not rc.LoopRestart() Then Return Nothing
                If Not rc.LoopNext() Then Return Nothing
                Return rc.CreateRItemIfConditionTrue(di, tr)
            End If
        Next
        Return Nothing
    End Function

    Friend Function GenerateResultItems(ByVal di As PririRio.DataItems.DataItemBase, ByVal tr As zenleTro.PririRio.TResult, Optional ByVal filterSerialStart As String = Nothing) As Boolean
        For Each rc As GLXmlToResult In ResultConverters()
            ' An empty or Nothing filter keeps every converter. Each element of each converter is
            ' processed, and the function always returns True.
            If Not String.IsNullOrEmpty(filterSerialStart) AndAlso Not rc.TResultItemSerial.StartsWith(filterSerialStart) Then Continue For
            rc.LoopRestart()
            While rc.LoopNext()
                rc.CreateRItemIfConditionTrue(di, tr)
            End While
        Next

        Return True
    End Function

End Class
