''' <summary>
''' Pairs display text with an arbitrary value; ToString returns the text, so list controls show it.
''' </summary>
Public NotInheritable Class ComboBoxItem
    Public Property Value() As Object
    Public Property [Text]() As String
    Public Sub New(ByVal PText As String, ByVal PValue As Object)
        Value = PValue
        [Text] = PText
    End Sub
    Public Overrides Function ToString() As String
        Return [Text]
    End Function
End Class
