Imports Xunit

''' <summary>The public home page and the print page (U1).</summary>
Public Class PublicHomeTests

    <Fact>
    Public Sub HomePageLinksToTheSite()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl)
        ' A Browser with no admin login must get status 200 from the site root.
        Assert.Equal(200, b.Status)
        Assert.Contains("solutions/CYDAFEN-Small Business-2", b.Html)
        Assert.Contains("contactusAddressList.aspx", b.Html)
    End Sub

    <Fact>
    Public Sub PrintPageShowsTheHomeText()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "PrintAll.aspx")
        ' The print page must carry the home text and the home page's title.
        Assert.Contains("Welcome to CYDAFEN", b.Text)
        Assert.Matches("<title>\s*CYDAFEN - Home\s*</title>", b.Html)
    End Sub

End Class
