' Holds an RSS feed as plain objects: an Rss wraps one Channel, and a Channel holds feed metadata
' plus a list of Item entries. Each Item reads its fields from a Hashtable by the lowercase keys
' title, pubdate, description, guid and link.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements.ElementBase
Namespace Elements.Interactivity
    Public Class Rss

        Private Channel As Channel

        Sub New(ByVal chann As Channel)
            Me.Channel = chann
        End Sub

    End Class

    Public Class Channel

        Private title As String
        Private pubdate As Date
        Private description As String
        Private link As String
        Private Item As List(Of Item)

        Sub New(ByVal listitem As List(Of Item), ByVal title As String, ByVal pubdate As Date, ByVal description As String, ByVal link As String)
            ' The caller's list is kept by reference, so items added to it later are seen by this
            ' channel.
            Me.Item = listitem
            Me.title = title
            Me.pubdate = pubdate
            Me.description = description
            Me.link = link
        End Sub

    End Class

    Public Class Item

        Private title As String
        Private link As String
        Private guid As String
        Private pubdate As Date
        Private description As String

        ''' <summary>
        ''' A missing key yields Nothing, which leaves the string fields empty and pubdate at the
        ''' default Date.
        ''' </summary>
        Sub New(ByVal TableData As Hashtable)
            Me.title = TableData.Item("title")
            Me.pubdate = TableData.Item("pubdate")
            Me.description = TableData.Item("description")
            Me.guid = TableData.Item("guid")
            Me.link = TableData.Item("link")
        End Sub

    End Class
End Namespace
