Namespace Elements.Media
    ''' <summary>
    ''' The Flash movie element of the library; only the parameter choices its converters
    ''' (TConvFlash.vb) list are kept in this build. Each name is the value of the Flash
    ''' parameter of the same name, _default standing for the player's default.
    ''' </summary>
    Public Class WEFlash

        Public Enum EnuFlashAlign As Short
            _default
            absbottom
            absmiddle
            baseline
        End Enum

        Public Enum EnuFlashQuality As Short
            autohigh
            autolow
            best
            high
            low
            medium
        End Enum

        Public Enum EnuFlashScale As Short
            _default
            exactfit
            noborder
        End Enum

        Public Enum EnuFlashSalign As Short
            _default
            l
            r
            t
            tl
            tr
        End Enum

        Public Enum EnuFlashWmode As Short
            opaque
            transparent
            window
        End Enum

    End Class
End Namespace
