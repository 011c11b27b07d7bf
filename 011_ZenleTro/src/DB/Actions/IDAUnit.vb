Namespace DB.Actions
    ''' <summary>
    ''' One unit of the dynamic actions of a page (action, event, condition, filter) as the DB
    ''' editors list it.
    ''' </summary>
    Public Interface IDAUnit
        Inherits Packs.IDynStructItem, IDisposable
        Property Name(Optional testUnique As Boolean = True) As String
        Property DynS As WebElement.PageDynStructure
        ReadOnly Property Type() As String
        Property OEDescription As WebElement.DataType.LocalizableString
    End Interface
End Namespace
