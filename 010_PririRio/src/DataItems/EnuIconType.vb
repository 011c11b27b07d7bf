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
    ''' <summary>
    ''' A result whose data could not be read: its items keep their description unformatted.
    ''' </summary>
    BadData = 5
End Enum
End Namespace
