''' <summary>The tests that drive the one started program (ProgramFixture).</summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
