Namespace Elements.Media
    ' The carrousel's settings, under the names zenleTro's serialization binder maps the older
    ' EnuCarrousel_* names to (WECommon: WebElement.Elements.Media.EnuCarrousel*).

    Public Enum EnuCarrouselHorizontalDirection As Short
        LeftToRigth
        RigthToLeft
    End Enum

    Public Enum EnuCarrouselVerticalDirection As Short
        TopToBottom
        BottomToTop
    End Enum

    Public Enum EnuCarrouselTypeEffect As Short
        Translucent
        SlideMagicFade
    End Enum
End Namespace
