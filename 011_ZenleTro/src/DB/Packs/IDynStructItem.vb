Namespace DB.Packs
    ''' <summary>
    ''' An item of the page dynamic structure (value, formatted item, action) that a pack can carry:
    ''' it lists the sources and items it uses and is renamed when a pack is unpacked.
    ''' </summary>
    Public Interface IDynStructItem
        ReadOnly Property DSIUniqueID As String
        Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String)
        Function DSIAllUsedItems(Optional accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem)
        Function DSIPrintCaption(Optional infoType As Integer = 0) As String
        Function DSIIsFromPack(packPref As String, Optional packElIDs As List(Of String) = Nothing, Optional pageElements As List(Of WebElement.Elements.ElementBase) = Nothing) As Boolean
        Sub DSIOnUnpack(packPref As String, Optional allItems As List(Of IDynStructItem) = Nothing, Optional targetDS As WebElement.PageDynStructure = Nothing)
        Sub DSIDispose()
    End Interface

    ''' <summary>
    ''' A page element told when the pack that brought it has been unpacked onto a page.
    ''' </summary>
    Public Interface IDynPackElement
        Sub IDPOnAfterUnpack(pack As DBElementPack, ds As WebElement.PageDynStructure)
    End Interface
End Namespace
