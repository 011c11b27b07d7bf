' Holds the styles for one media query inside a styles zone, linked on construction to the styles
' of its parent media.
Namespace WebElement.StylesManager

    Public Class StylesMedia
        Inherits Styles

        ''' <summary>
        ''' Both constructors call LoadParentStyles after the base constructor, which has to run
        ''' first because the lookup reads MediaKey and StyleState.
        ''' </summary>
        Friend Sub New(stylesZone As StylesZone, mediaKey As String, state As StylesZone.EnuStyleState)
            MyBase.New(stylesZone, mediaKey, state)
            LoadParentStyles()
        End Sub

        Friend Sub New(stylesZone As StylesZone, mediaKey As String, state As StylesZone.EnuStyleState, css As String)
            MyBase.New(stylesZone, mediaKey, state, css)
            LoadParentStyles()
        End Sub

        ''' <summary>
        ''' A media with no parent in MediaQueryTools gets no parent styles. Otherwise the parent's
        ''' styles for the same state are fetched from the parent zone's media collection.
        ''' </summary>
        Private Sub LoadParentStyles()
            Dim rs = Common.MediaQueryTools.FindMediaParent(MediaKey)
            If rs Is Nothing Then
                ParentStyles = Nothing
            Else
                ParentStyles = ParentStylesZone.StylesMedia.GetStyles(rs.Key, StyleState, True)
            End If
        End Sub

    End Class

End Namespace
