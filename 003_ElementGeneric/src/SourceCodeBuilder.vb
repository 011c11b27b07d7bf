' Declares the public class SourceCodeBuilder, which has no members.
#Region "Imports"


#End Region

Public Class SourceCodeBuilder

End Class
