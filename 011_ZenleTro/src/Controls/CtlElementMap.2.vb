' Declares CtlElementMap in the Controls namespace, with an empty body.
Namespace Controls
''' <summary>
''' Friend limits use to this assembly; NotInheritable forbids subclassing.
''' </summary>
Friend NotInheritable Class CtlElementMap

End Class
End Namespace
