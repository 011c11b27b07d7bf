''' <summary>
''' An item listed by name in CtlListOf (properties, style zones): the name is unique in its list.
''' </summary>
Public Interface IUniqueName
    Property Name As String
End Interface
