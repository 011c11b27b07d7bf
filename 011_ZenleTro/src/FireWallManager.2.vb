''' <summary>
''' Exposes a shared addRule method whose body is empty, so calling it does nothing.
''' </summary>
Friend NotInheritable Class FireWallManager

    Friend Shared Sub addRule()
    End Sub
End Class
