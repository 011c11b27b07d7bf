Imports zenleTro.PririRio

''' <summary>
''' Each module that writes results, on a page (or site) that meets its rule and one that breaks it,
''' read back through zenleTro's DBResults as zenleTro reads them.
''' </summary>
Public Class PririRioTests
    Implements IClassFixture(Of SiteFixture)

    Private ReadOnly _Site As TestSite
    Private ReadOnly _SiteWithUrl As TestSite

    Public Sub New(ByVal fixture As SiteFixture)
        _Site = fixture.Site
        _SiteWithUrl = fixture.SiteWithUrl
    End Sub

    ''' <summary>The item whose serial ends with the given result\item path.</summary>
    Private Shared Function Item(ByVal items As List(Of TResultItem), ByVal tail As String) As TResultItem
        Dim found As TResultItem = items.SingleOrDefault(Function(i) i.Serial.EndsWith("\" & tail))
        Assert.True(found IsNot Nothing, "no item " & tail)
        Return found
    End Function

    <Fact>
    Public Sub ContentBalance_TitleAndKeywords()
        Dim good As List(Of TResultItem) = _Site.Items("index")
        Dim bad As List(Of TResultItem) = _Site.Items("broken")
        Assert.Equal(100, Item(good, "CB_02TITLE\META_TITLE_LEN").Score)
        Assert.Equal(1, Item(bad, "CB_02TITLE\META_TITLE_LEN").Score)
        Assert.Equal("The page has no title.", Item(bad, "CB_02TITLE\META_TITLE_LEN").Description)
        Assert.Equal(100, Item(good, "CB_03META\META_DESCR_LEN").Score)
        Assert.Equal(1, Item(bad, "CB_03META\META_DESCR_LEN").Score)
        Assert.Equal(100, Item(good, "CB_04H\HTAGS_PRESENCE").Score)
        Assert.Equal(1, Item(bad, "CB_04H\HTAGS_PRESENCE").Score)
        Assert.Equal(100, Item(good, "CB_01KW\01KW_PRESENCE").Score)
        Assert.Equal(1, Item(bad, "CB_01KW\01KW_PRESENCE").Score)
        Assert.Contains("<b>bakery</b>", Item(good, "CB_02TITLE\META_TITLE_KW").Description)
        Assert.Equal(1, Item(bad, "CB_07ATTRTITLE\ATTR_IMG_ALT_/html[1]/body[1]/img[1]").Score)
    End Sub

    <Fact>
    Public Sub HtmlIntegrity_OneJQueryLibrary()
        Assert.DoesNotContain(_Site.Items("index"), Function(i) i.Serial.EndsWith("\MULTJQUERY"))
        Dim multiple As TResultItem = Item(_Site.Items("broken"), "CI_BROKENSCRIPT\MULTJQUERY")
        Assert.Equal("The page loads more than one jQuery library.", multiple.Description)
        Assert.InRange(multiple.Score, 1, 99)
    End Sub

    <Fact>
    Public Sub PageWeight_MissingFiles()
        Assert.Equal(0, Item(_Site.Items("index"), "W_MISSING_IMAGES\R/images/loaf.png").Score)
        Dim missing As TResultItem = Item(_Site.Items("broken"), "W_MISSING_IMAGES\R/images/missing.png")
        Assert.Equal(1, missing.Score)
        Assert.Equal("Missing file: images/missing.png", missing.Description)
    End Sub

    <Fact>
    Public Sub ExternalServices_WebsiteAddress()
        Assert.Equal(1, Item(_Site.Items(Nothing), "EX_01BASIC_ER\NOURL").Score)
        Assert.Equal(100, Item(_SiteWithUrl.Items(Nothing), "EX_01BASIC_ER\NOURL").Score)
    End Sub

    <Fact>
    Public Sub DBResults_PageScoresAndStatus()
        Using db As New DBResults(_Site.Path)
            db.OpenConn()
            Dim good As Integer = db.TPageScore(_Site.PageSerial("index"), "ALL")
            Dim bad As Integer = db.TPageScore(_Site.PageSerial("broken"), "ALL")
            Assert.InRange(bad, 1, good - 1)
            Assert.Equal(good, db.TPageFindBySerialAndCulture(_Site.PageSerial("index"), "ALL").Score)
            ' The analysis has ended: no page waits for it.
            Assert.False(db.IsPageQueuedForAnalysis(_Site.PageSerial("index")))
        End Using
    End Sub

End Class
