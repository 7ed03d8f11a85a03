Imports System.Text.RegularExpressions
Imports System.Web
Imports Xunit

''' <summary>The public site's visitor jobs on data entered through the admin site (U3-U11).</summary>
Public Class PublicSiteDataTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own tag for the names it
    ''' creates.
    ''' </summary>
    Private ReadOnly tag As String = DateTime.Now.Ticks.ToString("x")
    ''' <summary>
    ''' Today's date, in the dd/MM/yyyy form the admin date fields take.
    ''' </summary>
    Private ReadOnly today As String = DateTime.Today.ToString("dd/MM/yyyy")
    ' Later than any date the admin tests type, so these items are the newest of their category.
    Private Const Latest As String = "31/12/9999"

    ''' <summary>A news item on the Small Business list (and the one whose box is named), with an uploaded thumbnail when given.</summary>
    Private Sub AddNews(admin As Browser, headline As String, Optional thumb As String = Nothing, Optional box As String = "chkCategorySmall")
        admin.Open(Browser.AdminUrl & "NewsAdmin/edit.aspx?id=0")
        ' With no thumb given, the file value is only the prefix.
        admin.Submit("btnSaveNext", Fields("txtNewsHeadline", headline, "txtDate", today, "txtNewsSummary", "Summary of " & headline,
                                           "txtNewstext", "<p>Story of " & headline & "</p>", "chkActive", "on",
                                           "filThumbnail", "file:" & thumb))
        ' Small is always ticked, and box adds one more. When box is left at its default, the same
        ' name is given twice.
        admin.Submit("btnExit", Fields("chkCategorySmall", "on", box, "on"))
    End Sub

    ''' <summary>A case study in Small Business (and under the box named), made in the three admin steps.</summary>
    Private Sub AddCaseStudy(admin As Browser, headline As String, Optional box As String = "chkCategorySmall")
        admin.Open(Browser.AdminUrl & "CaseStudyAdmin/edit1.aspx?id=0")
        ' Dating the case study Latest makes it the newest in its categories, which the side bar
        ' test depends on.
        admin.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", headline, "txtDate", Latest, "txtCaseStudySummary", "Summary of " & headline, "chkActive", "on"))
        admin.Submit("btnSaveNext", Fields("txtCaseStudytext", "<p>Story of " & headline & "</p>"))
        admin.Submit("btnExit", Fields("chkCategorySmall", "on", box, "on"))
    End Sub

    ''' <summary>The numbers of the page links on a public list, none past its page count.</summary>
    Private Shared Sub AssertPageLinksStopAtTheLastPage(b As Browser, pages As Integer)
        ' The pager must read 1 of pages, and every pageid link in the HTML must fall between 1
        ' and pages.
        Assert.Contains("1 of " & pages, b.Text)
        For Each link As Match In Regex.Matches(b.Html, "pageid=(\d+)")
            Assert.InRange(CInt(link.Groups(1).Value), 1, pages)
        Next
    End Sub

    <Fact>
    Public Sub ProductOpensFromItsCategoryPageAtItsFriendlyUrl()
        ' The category name has no space, so it goes into the friendly URL unchanged.
        Dim cat As String = "Cat" & tag, prod As String = "Prod " & tag
        Dim admin As Browser = Browser.AdminLogin()
        admin.Open(Browser.AdminUrl & "CategoryAdmin/Edit.aspx?id=0&cid=0")
        admin.Submit("btnSave", Fields("txtName", cat, "txtCaseStudySummary", "<p>About " & cat & "</p>", "chkActive", "on"))
        admin.Open(Browser.AdminUrl & "ProductAdmin/edit1.aspx?id=0")
        admin.Submit("btnSaveNext", Fields("txtProductName", prod, "txtProductDesc1", "Short text of " & prod,
                                           "txtProductDesc2", "<p>Long text of " & prod & "</p>", "chkActive", "on"))
        ' The new product's id is read from step 2's query.
        Dim productId As String = HttpUtility.ParseQueryString(admin.Url.Query)("id")
        ' The category id is taken from the category's option in the step 2 list and then added to
        ' the product.
        Dim catId As String = Regex.Match(admin.Html, "<option[^>]*value=""(\d+)""[^>]*>" & cat & "</option>").Groups(1).Value
        admin.Submit("btnAdd", Fields("lstChoices", catId))
        admin.Submit("btnExit")

        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-" & cat & "-" & catId)
        Assert.Contains("About " & cat, b.Text)
        Follow(b, prod)
        ' Product URLs drop the space from the name and end in the product id and then the
        ' category id.
        Assert.Equal("/products/Prod" & tag & "-" & productId & "-" & catId, b.Url.AbsolutePath)
        Assert.Contains("labelPageTitle"">" & prod & "</span>", b.Html)
        Assert.Contains("Long text of " & prod, b.Text)
        ' The product's contact link carries both the category id and the product id.
        Assert.Contains("contactusAddressList.aspx?cid=" & catId & "&amp;pid=" & productId, b.Html)
        Follow(b, cat)
        Assert.Contains("lblCatPageTitle"">" & cat & "</span>", b.Html)

        ' Saving this form with cid set to the category id gives a new category. The category page
        ' must link to it, it opens through Catalogue.aspx, and its contact link carries the first
        ' category's id.
        admin.Open(Browser.AdminUrl & "CategoryAdmin/Edit.aspx?id=0&cid=" & catId)
        admin.Submit("btnSave", Fields("txtName", "Sub" & tag, "chkActive", "on"))
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-" & cat & "-" & catId)
        Follow(b, "Sub" & tag)
        Assert.Equal("/Catalogue.aspx", b.Url.AbsolutePath)
        Assert.Contains("lblCatPageTitle"">Sub" & tag & "</span>", b.Html)
        Assert.Contains("contactusAddressList.aspx?cid=" & catId & "&amp;catid=", b.Html)
    End Sub

    <Fact>
    Public Sub SubPageOpensFromTheCategorysItServices()
        Dim title As String = "Service " & tag
        Dim admin As Browser = Browser.AdminLogin()
        admin.Open(Browser.AdminUrl & "PageAdmin/userPageedit.aspx?id=0")
        ' The page is filed under option 4 of ddlCategories, and its contact link must then carry
        ' cid=4.
        admin.Submit("btnSave", Fields("txtPageTitle", title, "txtPageContent", "<p>Body of " & title & "</p>", "ddlCategories", "4", "chkActive", "on"))

        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        Follow(b, title)
        Assert.Contains("labelPageTitle"">" & title & "</span>", b.Html)
        Assert.Contains("Body of " & title, b.Text)
        Assert.Contains("href=""contactusAddressList.aspx?cid=4"">Contact us about " & title, b.Html)
        ' The opened page's id is reused to open it through a second solutions address, where the
        ' contact link must be the same.
        b.Open(Browser.SiteUrl & "solutions/Drarania-" & HttpUtility.ParseQueryString(b.Url.Query)("id"))
        Assert.Contains("href=""contactusAddressList.aspx?cid=4"">Contact us about " & title, b.Html)
    End Sub

    <Fact>
    Public Sub NewsArticleOpensFromTheNewsListAndLinksBack()
        Dim headline As String = "News " & tag
        AddNews(Browser.AdminLogin(), headline)

        Dim b As New Browser()
        ' The article path keeps the list's 2 and 0 and ends in digits, which the replace strips
        ' before comparing.
        b.Open(Browser.SiteUrl & "news/lastestnews.html?n=2&ns=0")
        Follow(b, headline)
        Assert.Equal("/news/news-News" & tag & "-2-0-", Regex.Replace(b.Url.AbsolutePath, "\d+$", ""))
        Assert.Contains("labelPageTitle"">" & headline & "</span>", b.Html)
        Assert.Contains("Story of " & headline, b.Text)
        Follow(b, "Back to the news")
        Assert.Contains("labelPageTitle"">Small Business News</span>", b.Html)
        ' The page 1 link of the list must show the item again.
        Follow(b, "1")
        Assert.Contains(headline, b.Text)
    End Sub

    <Fact>
    Public Sub NewsListLinksOnlyItsPages()
        Dim admin As Browser = Browser.AdminLogin()
        For i As Integer = 1 To 22
            admin.Open(Browser.AdminUrl & "NewsAdmin/edit.aspx?id=0")
            ' The 2001 date keeps these items from being the newest in their category.
            admin.Submit("btnSaveNext", Fields("txtNewsHeadline", "Paged news " & tag & " " & i, "txtDate", "01/01/2001", "txtNewsSummary", "Summary",
                                               "chkActive", "on", "chkRemoveThumbnailImage", "on", "chkRemoveMainImage", "on"))
            admin.Submit("btnExit", Fields("chkCategoryDrarania", "on"))
        Next
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "news/lastestnews.html?n=1")
        ' The page count is read from the page's own 1 of N text, because items from other runs
        ' change it.
        AssertPageLinksStopAtTheLastPage(b, CInt(Regex.Match(b.Text, "1 of (\d+)").Groups(1).Value))
    End Sub

    <Fact>
    Public Sub CaseStudyOpensFromTheCaseStudyListAndLinksBack()
        Dim headline As String = "Case " & tag
        AddCaseStudy(Browser.AdminLogin(), headline)

        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "casestudy/CaseStudies.html?cst=2")
        Follow(b, headline)
        Assert.Equal("/casestudy/case-Case" & tag & "-2-", Regex.Replace(b.Url.AbsolutePath, "\d+$", ""))
        Assert.Contains("labelPageTitle"">" & headline & "</span>", b.Html)
        Assert.Contains("Story of " & headline, b.Text)
        Follow(b, "Back to the case studies")
        Assert.Contains(headline, b.Text)
    End Sub

    <Fact>
    Public Sub CaseStudyListLinksOnlyItsPages()
        Dim admin As Browser = Browser.AdminLogin()
        Dim cat As String = "Paged" & tag
        ' A new category holds only these 22 items, which the test expects to fill 4 pages.
        Dim catId As String = CatalogueAdminTests.AddCategory(admin, "3", cat)
        For i As Integer = 1 To 22
            admin.Open(Browser.AdminUrl & "CaseStudyAdmin/edit1.aspx?id=0")
            admin.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", cat & " " & i, "txtDate", today, "txtCaseStudySummary", "Summary", "chkActive", "on"))
            admin.Submit("btnSaveNext", Fields("txtCaseStudytext", "<p>Story</p>"))
            ' Finds the row whose hidden value is the category id followed by ,3, and ticks that
            ' row's Medium box through the row's name prefix.
            Dim row As String = Regex.Match(admin.Html, "name=""([^""]*)\$hid""[^>]*value=""" & catId & ",3""").Groups(1).Value
            admin.Submit("btnExit", Fields(row & "$chkCategoryItemMedium", "on"))
        Next
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "casestudy/CaseStudies.html?cst=" & catId)
        AssertPageLinksStopAtTheLastPage(b, 4)
    End Sub

    <Fact>
    Public Sub SideBarsShowTheCategorysLatestTestimonialCaseStudyAndNews()
        Dim admin As Browser = Browser.AdminLogin()
        admin.Open(Browser.AdminUrl & "TestimonialAdmin/edit1.aspx?id=0")
        ' Dated Latest, so this is the newest testimonial in Small Business.
        admin.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", "Testimonial " & tag, "txtDate", Latest, "chkActive", "on"))
        admin.Submit("btnSaveNext", Fields("txtTestimonial", "Quote " & tag, "txtTestimonialSignature", "Signed " & tag))
        admin.Submit("btnExit", Fields("chkCategorySmall", "on"))
        AddCaseStudy(admin, "Side case " & tag, "chkCategoryDrarania")
        AddNews(admin, "Side news " & tag, Png, "chkCategoryDrarania")

        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        Assert.Contains("lblTestimonial"">Quote " & tag & "</span>", b.Html)
        Assert.Contains("lblTestimonialSignature"" class=""signature"">Signed " & tag & "</span>", b.Html)
        Follow(b, "Side case " & tag)
        Assert.Contains("Story of Side case " & tag, b.Text)
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        ' A newsletter postback with a bad address must leave a page whose links still work, since
        ' the next link is followed from it.
        PostBack(b, "__doPostBack:ctl00$rightcol1$ucNewsletter$lnkButton", Fields("txtEmail", "not an address"))
        Follow(b, "View all case studies")
        Assert.Equal("/casestudy/CaseStudies.html?cst=2", b.Url.PathAndQuery)
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        ' Following the news image link must lead to the same article as the headline link.
        Follow(b, "imgNewsImage")
        Assert.Contains("Story of Side news " & tag, b.Text)
        b.Open(Browser.SiteUrl & "solutions/CYDAFEN-Small Business-2")
        Follow(b, "Side news " & tag)
        Assert.Contains("Story of Side news " & tag, b.Text)
        b.Open(Browser.SiteUrl & "Categories.aspx?cid=1&id=1")
        ' The news image's src on that category page must load with status 200.
        Assert.Equal(200, New Browser().Open(Regex.Match(b.Html, "imgNewsImage""[^>]*><img src=""([^""]*)""").Groups(1).Value).Status)
        Follow(b, "View all case studies")
        Assert.Equal("/casestudy/CaseStudies.html?cst=1", b.Url.PathAndQuery)
    End Sub

End Class
