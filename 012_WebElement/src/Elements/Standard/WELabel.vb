Namespace Elements.Standard
    ''' <summary>
    ''' The label element of the library; only the heading-tag choice its converter
    ''' (TConvEnuBaliseH) lists is kept in this build.
    ''' </summary>
    Public Class WELabel

        ''' <summary>
        ''' The tag the label text is written in: a paragraph or a heading level.
        ''' </summary>
        Public Enum EnuBaliseH As Short
            p
            h1
            h2
            h3
            h4
            h5
            h6
        End Enum

    End Class
End Namespace
