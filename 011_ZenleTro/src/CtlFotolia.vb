''' <summary>
''' Declares a class visible only within its assembly, with no members.
''' </summary>
Friend Class CtlFotolia

End Class
