Namespace WebElement.StylesManager
''' <summary>
''' Serializable snapshot of the four link states of a StylesLinks, each kept as a CSS string and
''' put back with Deserialize.
''' </summary>
<System.Serializable()> _
Public Class SerializeLinksCss
    Implements IDisposable


#Region "Propriétés de base"
    ''' <summary>
    ''' CSS links normal
    ''' </summary>
    ''' <remarks></remarks>
    Private _NormalCss As String = String.Empty
    ''' <summary>
    ''' CSS links over
    ''' </summary>
    ''' <remarks></remarks>
    Private _OverCss As String = String.Empty
    ''' <summary>
    ''' CSS links active
    ''' </summary>
    ''' <remarks></remarks>
    Private _ActiveCss As String = String.Empty
    ''' <summary>
    ''' CSS links visited
    ''' </summary>
    ''' <remarks></remarks>
    Private _VisitedCss As String = String.Empty
#End Region

#Region "Constructeur"
    Public Sub New(ByVal sytlesLinks As StylesLinks)
        Serialize(sytlesLinks)
    End Sub
#End Region

#Region "Dispose"
    Public Sub Dispose() Implements IDisposable.Dispose
        _NormalCss = Nothing
        _OverCss = Nothing
        _ActiveCss = Nothing
        _VisitedCss = Nothing
    End Sub
#End Region

#Region "Serialize and deserialize"

    ''' <summary>
    ''' Each state is read in turn; if one ToCss call throws, the error is logged and the states not
    ''' yet read stay as empty strings.
    ''' </summary>
    Private Sub Serialize(ByVal sytlesLinks As StylesLinks)
        'Styles links
        Try
            ' Link normal
            _NormalCss = sytlesLinks.ToCss(StylesLinks.EnuLinksType.Normal)
            ' Link over
            _OverCss = sytlesLinks.ToCss(StylesLinks.EnuLinksType.Over)
            ' Link active
            _ActiveCss = sytlesLinks.ToCss(StylesLinks.EnuLinksType.Active)
            ' Link visited
            _VisitedCss = sytlesLinks.ToCss(StylesLinks.EnuLinksType.Visited)
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesLinksCss:OnSerializing")
        End Try
    End Sub

    ''' <summary>
    ''' Update events stay locked while all four states are written, and IsUpdated is set only after
    ''' the last FromCss call.
    ''' </summary>
    Public Sub Deserialize(ByVal sytlesLinks As StylesLinks)
        Try
            ' Désactive la mise à jour des events
            sytlesLinks.LockUpdateEvents = True
            ' Link normal
            sytlesLinks.FromCss(StylesLinks.EnuLinksType.Normal, _NormalCss)
            ' Link over
            sytlesLinks.FromCss(StylesLinks.EnuLinksType.Over, _OverCss)
            ' Link active
            sytlesLinks.FromCss(StylesLinks.EnuLinksType.Active, _ActiveCss)
            ' Link visited
            sytlesLinks.FromCss(StylesLinks.EnuLinksType.Visited, _VisitedCss)
            ' Active la mise à jour des events
            sytlesLinks.LockUpdateEvents = False
            ' Indique que le style À ÉTÉ modifié
            sytlesLinks.IsUpdated = True
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesLinksCss:OnDeserialized")
        End Try
    End Sub

#End Region

End Class
End Namespace
