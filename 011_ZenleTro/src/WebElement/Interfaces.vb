Namespace WebElement.Interfaces

    ''' <summary>
    ''' A row of a list edited with CtlEditListOf that can be shown read-only.
    ''' </summary>
    Public Interface IEditListOfRowReadOnly
        Property RowReadOnly As Boolean
    End Interface

    ''' <summary>
    ''' An element that is an anchor of the page: the name links were made with and its current name.
    ''' When they differ, the page rewrites the links to the anchor (Page.AnchorsApplyUpdateName).
    ''' </summary>
    Public Interface IAnchor
        Property OriginName As String
        ReadOnly Property CurrentName As String
    End Interface

End Namespace
