Imports zenleTro.WebElement.WebSite.Config

Namespace WebElement.DataType

    ''' <summary>
    ''' MicroData
    ''' </summary>
    <Serializable()> Public Class MicroData
        ''' <summary>
        ''' List of data
        ''' </summary>
        Dim _Data As Dictionary(Of String, String)
        ''' <summary>
        ''' The item's properties, name to value (for example "name" to "Acme").
        ''' </summary>
        Public ReadOnly Property Data As Dictionary(Of String, String)
            Get
                If _Data Is Nothing Then _Data = New Dictionary(Of String, String)
                Return _Data
            End Get
        End Property
        ''' <summary>
        ''' To string
        ''' </summary>
        Public Overrides Function ToString() As String
            ' A fixed label, so editors show "MicroData" whatever the dictionary holds.
            Return "MicroData"
        End Function
    End Class

End Namespace
