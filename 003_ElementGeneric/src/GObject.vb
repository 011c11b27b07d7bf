''' <summary>
''' an base object (save by an internal 'Collection of Object' in GData) who 
''' Contain 1 to N properties or other object (already implemented: GProperty + Type GProperty.List of Object)
''' No have Editor 
''' </summary>
<Serializable()> _
Public Class GObject

    ''' <summary>
    ''' Construction hands the owning element to DefaultValues.Build, so every new object is set
    ''' up from that element.
    ''' </summary>
    Public Sub New(gElement As GElement)
        DefaultValues.Build(gElement, Me)
    End Sub
    Public Overrides Function ToString() As String
        Return "(Object)"
    End Function
End Class
