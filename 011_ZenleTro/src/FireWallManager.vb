''' <summary>
''' addRule has an empty body, so calling it has no effect.
''' </summary>
Friend NotInheritable Class FireWallManager

    ''' <summary>
    ''' 방화벽을 설정한다.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub addRule()
    End Sub

End Class
