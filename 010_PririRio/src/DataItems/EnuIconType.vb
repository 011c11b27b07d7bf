Namespace DataItems
Public Enum EnuIconType
    ''' <summary>
    ''' Zero is the default, so an unassigned value reads as Unknown.
    ''' </summary>
    Unknown = 0
    Missing = -1
    [Error] = 1
    Warning = 2
    Hint =3
    Info=4
End Enum
End Namespace
