Namespace Elements.Media
    ''' <summary>
    ''' The HTML5 video element of the library; only the video formats its editor (FrmVideo)
    ''' tells apart are kept in this build.
    ''' </summary>
    Public Class WEVideo

        Public Enum EnuVideoTypes As Short
            Unknown
            MP4
            WEBM
            OGG
        End Enum

    End Class
End Namespace
