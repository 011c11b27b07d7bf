Option Strict Off
Option Explicit On

Namespace WebServiceSkins

    ' Handlers of the asynchronous calls of the skins service client (Skins).

    Public Delegate Sub GetDataTagsCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataTagsCompletedEventArgs)

    Public Delegate Sub GetListSkinsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListSkinsCompletedEventArgs)

    Public Delegate Sub GetSkinsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsCompletedEventArgs)

    Public Delegate Sub GetSkinsMaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsMaxCompletedEventArgs)

    Public Delegate Sub GetSkinsRefCompletedEventHandler(ByVal sender As Object, ByVal e As GetSkinsRefCompletedEventArgs)

    Public Delegate Sub MaxResultCompletedEventHandler(ByVal sender As Object, ByVal e As MaxResultCompletedEventArgs)

End Namespace
