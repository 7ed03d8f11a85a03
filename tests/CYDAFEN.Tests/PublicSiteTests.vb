Imports System.Text.RegularExpressions
Imports System.Web
Imports Xunit

''' <summary>
''' Reads the public site's pages as a browser does: links and form posts resolve against the
''' page's &lt;base href&gt;, and a button with a PostBackUrl posts there (as WebForm_DoPostback does).
''' </summary>
Friend Module PublicSite

    Function Resolve(b As Browser, href As String) As Uri
        ' The page's first `<base href="...">` is resolved against the current URL, and the
        ' HTML-decoded href is then resolved against that base, or against the URL itself when
        ' there is no base. For example, with a base of "/" on /solutions/CYDAFEN-Small
        ' Business-2, "about.aspx" becomes /about.aspx rather than /solutions/about.aspx, and
        ' "a?x=1&amp;y=2" keeps both query pairs.
        Dim base As Match = Regex.Match(b.Html, "<base href=""([^""]*)""")
        Return New Uri(If(base.Success, New Uri(b.Url, base.Groups(1).Value), b.Url), HttpUtility.HtmlDecode(href))
    End Function

    ''' <summary>Opens the link whose ID ends with, or whose text is, <paramref name="link"/>.</summary>
    Function Follow(b As Browser, link As String) As Browser
        ' First choice: an anchor whose id ends in "_" plus the given name and is followed
        ' directly by its href. Any other attribute order fails this pattern.
        Dim a As Match = Regex.Match(b.Html, "<a id=""[^""]*_" & Regex.Escape(link) & """ href=""([^""]*)""")
        ' Fallback: an anchor whose inner text is exactly the given text, with the case matching
        ' and no markup inside.
        If Not a.Success Then a = Regex.Match(b.Html, "<a [^>]*href=""([^""]*)""[^>]*>" & Regex.Escape(link) & "</a>")
        Assert.True(a.Success, "no link " & link)
        ' Resolve has already applied the page's base, so Open receives an absolute URL.
        Return b.Open(Resolve(b, a.Groups(1).Value).AbsoluteUri)
    End Function

    ''' <summary>
    ''' The button is either a field name or "__doPostBack:" followed by the postback target of a
    ''' link-style control.
    ''' </summary>
    Function PostBack(b As Browser, button As String, Optional values As IDictionary(Of String, String) = Nothing) As Browser
        ' 13 is the length of "__doPostBack:", so
        ' "__doPostBack:ctl00$rightcol1$ucNewsletter$lnkButton" yields
        ' "ctl00$rightcol1$ucNewsletter$lnkButton".
        Dim target As String = If(button.StartsWith("__doPostBack:"), button.Substring(13), b.FieldName(button))
        ' Looks for the HTML-encoded WebForm_DoPostback call for this target and captures its
        ' third quoted argument as the PostBackUrl. The second argument is skipped lazily.
        Dim script As Match = Regex.Match(b.Html, "WebForm_DoPostback\(&quot;" & Regex.Escape(target) & "&quot;,&quot;.*?&quot;,&quot;(.*?)&quot;")
        Dim form As Match = Regex.Match(b.Html, "<form[^>]*action=""([^""]*)""")
        ' A PostBackUrl wins over the form's action, and both are resolved against the page's
        ' base. If neither matches, the empty string resolves to the base or page URL itself.
        Dim action As Uri = Resolve(b, If(script.Success, script.Groups(1).Value, form.Groups(1).Value))
        ' Rewrites the matched start of the form tag, including any attributes before action, so
        ' that the page's form action is the absolute URL. HtmlAttributeEncode turns & in a query
        ' into &amp; inside the attribute.
        b.Html = b.Html.Replace(form.Value, "<form action=""" & HttpUtility.HtmlAttributeEncode(action.AbsoluteUri) & """")
        Return b.Submit(button, values)
    End Function

End Module

''' <summary>The public site's visitor jobs on the seeded data (U2-U11), and the friendly URLs and
''' postbacks they rest on.</summary>
Public Class PublicSiteTests

    <Fact>
    Public Sub HeaderAndFooterLinksOpenTheContentPages()
        ' Each entry is "link text|expected path", and Split("|"c) separates the two.
        For Each page In {"About us|/about.aspx", "Partners|/partners.aspx", "Terms and conditions|/tc.aspx", "Privacy|/privacy.aspx"}
            Dim parts As String() = page.Split("|"c)
            Dim b As New Browser()
            ' The starting page is a friendly URL one folder deep, so reaching the root paths
            ' checks that links resolve through the page's base.
            b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
            Follow(b, parts(0))
            Assert.Equal(parts(1), b.Url.AbsolutePath)
            ' Both the page title label and the page's own link must show the link text.
            Assert.Contains("labelPageTitle"">" & parts(0) & "</span>", b.Html)
            Assert.Contains("lnkPage"">" & parts(0) & "</a>", b.Html)
        Next
    End Sub

    <Fact>
    Public Sub CategoryPageOpensAtItsFriendlyUrlWithItsItServicesAndContactLinks()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl)
        Follow(b, "Small business")
        ' Uri percent-encodes the space of the friendly URL in AbsolutePath.
        Assert.Equal("/solutions/CYDAFEN-Small%20Business-2", b.Url.AbsolutePath)
        Assert.Contains("lblCatPageTitle"">Small Business</span>", b.Html)
        Assert.Contains("lblITHeader"">IT Services</span>", b.Html)
        ' Hrefs are checked in raw markup, so & appears as &amp;, and cat and pid are empty for a
        ' top-level category.
        Assert.Contains("href=""contactusAddressList.aspx?cid=2&amp;cat=&amp;pid="">Contact us about Small Business", b.Html)
        Assert.Contains("href=""contactusAddressList.aspx?cid=2&amp;srv=t&amp;catid=&amp;pid=""", b.Html)
    End Sub

    <Fact>
    Public Sub CataloguePageShowsTheSubCategoryUnderItsParent()
        Dim b As New Browser()
        ' catid=4 under cid=2: the page shows the sub-category, and following "Small Business"
        ' must reach its parent.
        b.Open(Browser.SiteUrl & "Catalogue.aspx?catid=4&cid=2")
        Assert.Contains("lblCatPageTitle"">IT Services</span>", b.Html)
        Assert.Contains("href=""contactusAddressList.aspx?cid=2&amp;catid=4&amp;pid="">Contact us about IT Services", b.Html)
        Follow(b, "Small Business")
        Assert.Contains("lblCatPageTitle"">Small Business</span>", b.Html)
    End Sub

    <Fact>
    Public Sub DraraniaLinkOpensTheDraraniaPage()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "about.aspx")
        Follow(b, "Drarania")
        Assert.Equal("/solutions/Drarania-1", b.Url.AbsolutePath)
        Assert.Contains("labelPageTitle"">Drarania</span>", b.Html)
        Assert.Contains("href=""contactusAddressList.aspx?cid=1"">Contact us about Drarania", b.Html)
    End Sub

    <Fact>
    Public Sub NewsListPagerPostsBackToItsFriendlyUrl()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "news/lastestnews.html?n=4&ns=0")
        Assert.Contains("labelPageTitle"">IT Services News</span>", b.Html)
        ' The pager postback must come back on the friendly URL with its query intact.
        PostBack(b, "btnNext")
        Assert.Equal(200, b.Status)
        Assert.Equal("/news/lastestnews.html?n=4&ns=0", b.Url.PathAndQuery)
        Assert.Contains("labelPageTitle"">IT Services News</span>", b.Html)
    End Sub

    <Fact>
    Public Sub CaseStudyListOpensFromHomeAndItsPagerPostsBack()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl)
        Follow(b, "Case studies")
        Assert.Contains("labelPageTitle"">Small Business Case Studies</span>", b.Html)
        ' Opened directly, because the link followed from home lands on the Small Business list
        ' instead.
        b.Open(Browser.SiteUrl & "casestudy/CaseStudies.html?cst=4")
        Assert.Contains("labelPageTitle"">IT Services Case Studies</span>", b.Html)
        PostBack(b, "btnLastBottom")
        Assert.Equal(200, b.Status)
        ' The post is expected at the root-level CaseStudies.html with the same query.
        Assert.Equal("/CaseStudies.html?cst=4", b.Url.PathAndQuery)
        Assert.Contains("labelPageTitle"">IT Services Case Studies</span>", b.Html)
    End Sub

    <Fact>
    Public Sub SideBarsWithNothingToShowAreHidden()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-IT Services-4")
        ' Checks that the panels' client ids are absent from the markup, not merely hidden.
        Assert.DoesNotContain("ucTestimonial_pnlTestimonials", b.Html)
        Assert.DoesNotContain("ucCaseStudy_sideBar", b.Html)
        Assert.DoesNotContain("ucLatestNews_divNews", b.Html)
    End Sub

    <Fact>
    Public Sub NewsletterOnAFriendlyUrlPostsBackToThatPage()
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        ' Ticks make the address differ on each run, and the link-style button is addressed by its
        ' postback target.
        PostBack(b, "__doPostBack:ctl00$rightcol1$ucNewsletter$lnkButton",
                 New Dictionary(Of String, String) From {{"txtEmail", "u" & DateTime.Now.Ticks & "@example.com"}})
        Assert.Equal("/solutions/CYDAFEN-Small%20Business-2", b.Url.AbsolutePath)
        ' After signing up, the thank-you block replaces the fields and the category content is
        ' still rendered.
        Assert.Contains("ucNewsletter_divThankYou", b.Html)
        Assert.DoesNotContain("ucNewsletter_divFields", b.Html)
        Assert.Contains("href=""contactusAddressList.aspx?cid=2&amp;cat=&amp;pid="">Contact us about Small Business</a>", b.Html)
    End Sub

End Class
