Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web
Imports Xunit

''' <summary>Case studies, testimonials and news in the admin site (A7-A12, A26).</summary>
Public Class ContentAdminTests

    ''' <summary>A date (dd/MM/yyyy) no other test run is likely to use, to find one run's testimonials.</summary>
    Private Shared Function UniqueDay() As String
        ' Picks a day from 2100 onwards, up to 2,499,999 days later (around the year 8944 at
        ' most), with a GUID as seed so separate runs seldom share a day. Searching testimonials
        ' with that day as both start and end then shows only this run's items.
        Return New DateTime(2100, 1, 1).AddDays(New Random(Guid.NewGuid().GetHashCode()).Next(2500000)).ToString("dd/MM/yyyy")
    End Function

    ''' <summary>
    ''' Reads the id query value that the admin wizard carries from step to step. It is Nothing when
    ''' the current URL has no id.
    ''' </summary>
    Private Shared Function Id(b As Browser) As String
        Return HttpUtility.ParseQueryString(b.Url.Query)("id")
    End Function

    Private Shared Function Field(b As Browser, name As String) As String
        ' Matches the first input tag whose name ends in $ plus the given name, which fits the
        ' prefixed control names of ASP.NET. With no match it returns "", so later checks on it
        ' fail rather than throw.
        Return Regex.Match(b.Html, "<input[^>]*name=""[^""]*\$" & name & """[^>]*>").Value
    End Function

    ''' <summary>Where the link with this control ID leads (path and query).</summary>
    Private Shared Function LinkTarget(b As Browser, id As String) As String
        ' Finds the anchor whose id ends in _ plus the control ID, decodes its href and resolves
        ' it against the current URL. Relative links therefore compare as an absolute path with
        ' its query.
        Return New Uri(b.Url, HttpUtility.HtmlDecode(Browser.Attr(Regex.Match(b.Html, "<a[^>]*_" & id & """[^>]*>").Value, "href"))).PathAndQuery
    End Function

    Private Shared Function IsChecked(b As Browser, name As String) As Boolean
        ' A plain text test on the tag: any occurrence of checked in it counts as ticked.
        Return Field(b, name).Contains("checked")
    End Function

    ''' <summary>Step 1 of a new case study; the browser ends on step 2.</summary>
    Private Shared Function AddCaseStudy(b As Browser, headline As String, Optional dateText As String = "03/02/2025") As String
        ' Opening the list first makes the relative edit1.aspx resolve inside CaseStudyAdmin.
        b.Open(Browser.AdminUrl & "CaseStudyAdmin/list.aspx")
        b.Open("edit1.aspx?id=0")
        ' Step 1 takes the headline, date, summary and active box. On success the site moves to
        ' edit2 with the new id in the query, and that id is returned.
        b.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", headline, "txtDate", dateText, "txtCaseStudySummary", "<p>Summary of " & headline & "</p>", "chkActive", "on"))
        Assert.EndsWith("/CaseStudyAdmin/edit2.aspx", b.Url.AbsolutePath)
        Return Id(b)
    End Function

    ''' <summary>Steps 1 and 2 of a new testimonial; the browser ends on step 3.</summary>
    Private Shared Function AddTestimonial(b As Browser, headline As String, dateText As String, text As String) As String
        b.Open(Browser.AdminUrl & "TestimonialAdmin/list.aspx")
        b.Open("edit1.aspx?id=0")
        ' Testimonials reuse the case-study field names for headline and date.
        b.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", headline, "txtDate", dateText, "chkActive", "on"))
        Assert.EndsWith("/TestimonialAdmin/edit2.aspx", b.Url.AbsolutePath)
        ' Step 2 holds the quote and signature. The fixed signature is what the edit test later
        ' looks for.
        b.Submit("btnSaveNext", Fields("txtTestimonial", text, "txtTestimonialSignature", "A. Customer"))
        Assert.EndsWith("/TestimonialAdmin/edit3.aspx", b.Url.AbsolutePath)
        Return Id(b)
    End Function

    Private Shared Function SearchCaseStudies(b As Browser, headline As String) As Browser
        b.Open(Browser.AdminUrl & "CaseStudyAdmin/list.aspx")
        ' Posts the search form of the list page just opened, filtering by headline only.
        Return b.Submit("btnSearch", Fields("txtSearchHeadline", headline))
    End Function

    Private Shared Function SearchTestimonials(b As Browser, day As String) As Browser
        b.Open(Browser.AdminUrl & "TestimonialAdmin/list.aspx")
        ' Using the same day as start and end limits the list to that single day.
        Return b.Submit("btnSearch", Fields("txtSearchDateFrom", day, "txtSearchDateTo", day))
    End Function

    <Fact>
    Public Sub CaseStudyListSearchesByHeadlineAndDateAndSorts()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Listed case")
        ' The date 03/02/2025 is in dd/MM form, so the later range 01/02/2025 to 03/02/2025
        ' includes it and a start of 04/02/2025 leaves it out.
        AddCaseStudy(b, headline, "03/02/2025")
        SearchCaseStudies(b, headline)
        Assert.Contains(headline, b.Text)
        ' The sort buttons re-list with the search still applied, so the unique headline must stay
        ' listed after each sort.
        b.Submit("btnOB2d")
        Assert.Contains(headline, b.Text)
        b.Submit("btnOB3a")
        Assert.Contains(headline, b.Text)
        ' A unique headline leaves a single page of results, shown as 1 of 1.
        Assert.Contains("1 of 1", b.Text)
        b.Submit("btnSearch", Fields("txtSearchHeadline", headline, "txtSearchDateFrom", "01/02/2025", "txtSearchDateTo", "03/02/2025", "radActive", "1"))
        Assert.Contains(headline, b.Text)
        b.Submit("btnSearch", Fields("txtSearchHeadline", headline, "txtSearchDateFrom", "04/02/2025"))
        Assert.DoesNotContain(headline, b.Text)
        ' Two more items whose names end in b and a go to the shared paging and sort check, along
        ' with the search fields and a sort button.
        AddCaseStudy(b, headline & " b")
        AddCaseStudy(b, headline & " a")
        b.Open("list.aspx")
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchHeadline", headline), "btnOB1d", headline & " a", headline & " b")
    End Sub

    <Fact>
    Public Sub CaseStudyIsAddedAndEditedInThreeStepsAndTheFeedIsRewritten()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Case")
        Dim caseId As String = AddCaseStudy(b, headline)
        ' Step 2 takes the body. Step 3 then offers a back link to step 2 for the same id.
        b.Submit("btnSaveNext", Fields("txtCaseStudytext", "<p>The body</p>"))
        Assert.EndsWith("/CaseStudyAdmin/edit3.aspx", b.Url.AbsolutePath)
        Assert.Equal("/CaseStudyAdmin/edit2.aspx?id=" & caseId, LinkTarget(b, "btnBack"))
        ' Exit from step 3 saves the ticked category and returns to the list.
        b.Submit("btnExit", Fields("chkCategoryMedium", "on"))
        Assert.EndsWith("/CaseStudyAdmin/List.aspx", b.Url.AbsolutePath)

        b.Open("edit1.aspx?id=" & caseId)
        ' Reopening step 1 must show the saved date in the same dd/MM/yyyy form.
        Assert.Contains("value=""03/02/2025""", Field(b, "txtDate"))
        Dim edited As String = headline & " edited"
        ' Exit from step 1 saves without walking the later steps. The search by the old headline
        ' still finds the edited one, because the new headline contains it.
        b.Submit("btnExit", Fields("txtCaseStudyHeadline", edited, "chkActive", "on"))
        Assert.Contains(edited, SearchCaseStudies(b, headline).Text)
        b.Open("edit2.aspx?id=" & caseId)
        Assert.Contains("The body", b.Html)

        ' A separate Browser reads the public feed, which must already hold the edited title right
        ' after the save.
        Dim feed As String = New Browser().Open(Browser.SiteUrl & "rss/casestudies.xml").Html
        Assert.Contains("<title>" & edited & "</title>", feed)
        ' Picks out this item's link and pubDate by its guid, which is the case study id.
        Dim item As Match = Regex.Match(feed, "<link>([^<]*)</link>\s*<guid>" & caseId & "</guid>\s*<pubDate>([^<]*)</pubDate>")
        Assert.EndsWith("CaseStudyArticle.aspx?cst=3&amp;id=" & caseId, item.Groups(1).Value)
        ' Only the year and the time are checked. The date was entered without a time, so it shows
        ' as midnight GMT.
        Assert.EndsWith(" 2025 00:00:00 GMT", item.Groups(2).Value)
        ' The feed link is HTML-encoded (&amp;), so it is decoded before the public article page
        ' is opened.
        Assert.Contains("labelPageTitle"">" & edited & "</span>", New Browser().Open(HttpUtility.HtmlDecode(item.Groups(1).Value)).Html)
    End Sub

    <Fact>
    Public Sub CaseStudyKeepsTheCategoriesTickedInStepThree()
        Dim b As Browser = Browser.AdminLogin()
        Dim caseId As String = AddCaseStudy(b, Unique("Linked case"))
        b.Open("edit3.aspx?id=" & caseId)
        ' Ticks two boxes, then resubmits with Nothing for the first. Reopening must show that box
        ' cleared and the other kept, so the save has to clear boxes no longer sent.
        b.Submit("btnExit", Fields("chkCategoryDrarania", "on", "chkCategoryMedium", "on"))
        b.Open("edit3.aspx?id=" & caseId)
        Assert.True(IsChecked(b, "chkCategoryDrarania"))
        ' A box that was never ticked stays clear.
        Assert.False(IsChecked(b, "chkCategorySmall"))
        Assert.True(IsChecked(b, "chkCategoryMedium"))
        b.Submit("btnExit", Fields("chkCategoryDrarania", Nothing, "chkCategoryMedium", "on"))
        b.Open("edit3.aspx?id=" & caseId)
        Assert.False(IsChecked(b, "chkCategoryDrarania"))
        Assert.True(IsChecked(b, "chkCategoryMedium"))
    End Sub

    <Fact>
    Public Sub CaseStudyWithoutADateSavesAndStaysInTheFeed()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Undated case")
        ' An empty date must still save, and the item must still appear in the public feed.
        AddCaseStudy(b, headline, "")
        Assert.Contains("<title>" & headline & "</title>", New Browser().Open(Browser.SiteUrl & "rss/casestudies.xml").Html)
    End Sub

    <Fact>
    Public Sub CaseStudyDeleteAsksFirstThenRemovesIt()
        Dim b As Browser = Browser.AdminLogin()
        ' The headline holds an ampersand, so it has to come through the confirmation page and the
        ' search intact.
        Dim headline As String = Unique("Doomed case & co")
        Dim caseId As String = AddCaseStudy(b, headline)
        b.Open("edit1.aspx?id=" & caseId)
        ' Delete on step 1 first leads to a confirmation page naming the item. Back from there
        ' returns to step 1 for the same id.
        b.Submit("btnDelete")
        Assert.EndsWith("/CaseStudyAdmin/Delete.aspx", b.Url.AbsolutePath)
        Assert.Contains(headline, b.Text)
        b.Submit("btnBack")
        Assert.EndsWith("/CaseStudyAdmin/edit1.aspx", b.Url.AbsolutePath)
        Assert.Equal(caseId, Id(b))
        ' The first Delete opens the confirmation again, and the second one confirms it and ends
        ' on the list.
        b.Submit("btnDelete")
        b.Submit("btnDelete")
        Assert.EndsWith("/CaseStudyAdmin/List.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain(headline, SearchCaseStudies(b, headline).Text)
    End Sub

    <Fact>
    Public Sub TestimonialListSearchesByDateAndSortsByTheTestimonialText()
        Dim b As Browser = Browser.AdminLogin()
        ' Both testimonials share one unique day, so the day search returns just these two.
        Dim day As String = UniqueDay()
        Dim second As String = Unique("Second"), first As String = Unique("First")
        AddTestimonial(b, second, day, "Bravo " & day)
        AddTestimonial(b, first, day, "Alpha " & day)
        ' Headlines and texts are paired against the insertion order: Bravo is added first.
        ' Ascending btnOB2a must still put Alpha first, so the order comes from the testimonial
        ' text.
        SearchTestimonials(b, day).Submit("btnOB2a")
        ' The IndexOf >= 0 test stops a missing Alpha from passing, since -1 would be less than
        ' any position.
        Assert.True(b.Text.IndexOf("Alpha " & day) >= 0 AndAlso b.Text.IndexOf("Alpha " & day) < b.Text.IndexOf("Bravo " & day))
        b.Submit("btnOB2d")
        Assert.True(b.Text.IndexOf("Bravo " & day) < b.Text.IndexOf("Alpha " & day))
        ' The paging and sort check gets the day search, a sort button and the two unique
        ' headlines.
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchDateFrom", day, "txtSearchDateTo", day), "btnOB1d", first, second)
    End Sub

    <Fact>
    Public Sub TestimonialIsAddedAndEditedInThreeSteps()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Praise")
        Dim day As String = UniqueDay()
        Dim tId As String = AddTestimonial(b, headline, day, "They were great")
        ' AddTestimonial leaves the browser on step 3. Exit there with the Small box ticked
        ' returns to the list, and the day search must then find the item.
        b.Submit("btnExit", Fields("chkCategorySmall", "on"))
        Assert.EndsWith("/TestimonialAdmin/List.aspx", b.Url.AbsolutePath)
        Assert.Contains(headline, SearchTestimonials(b, day).Text)

        b.Open("edit1.aspx?id=" & tId)
        ' The unique day comes back in the date field unchanged.
        Assert.Contains("value=""" & day & """", Field(b, "txtDate"))
        ' Save and next from step 1 leads to step 2, which must still show the quote and signature
        ' from the first save.
        b.Submit("btnSaveNext", Fields("txtCaseStudyHeadline", headline & " edited", "chkActive", "on"))
        Assert.Contains("They were great", b.Html)
        Assert.Contains("A. Customer", Field(b, "txtTestimonialSignature"))
        ' Step 3 shows the edited headline in its own headline field, with only the box ticked
        ' earlier.
        b.Open("edit3.aspx?id=" & tId)
        Assert.Contains(headline & " edited", Field(b, "txtCaseStudyHeadline"))
        Assert.True(IsChecked(b, "chkCategorySmall"))
        Assert.False(IsChecked(b, "chkCategoryDrarania"))
    End Sub

    <Fact>
    Public Sub TestimonialDeleteRemovesTheTestimonial()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Withdrawn praise")
        Dim day As String = UniqueDay()
        AddTestimonial(b, headline, day, "Soon gone")
        ' AddTestimonial leaves the browser on step 3, where Delete is also offered.
        b.Submit("btnDelete")
        Assert.EndsWith("/TestimonialAdmin/Delete.aspx", b.Url.AbsolutePath)
        Assert.Contains(headline, b.Text)
        b.Submit("btnBack")
        Assert.EndsWith("/TestimonialAdmin/edit1.aspx", b.Url.AbsolutePath)
        ' As with case studies, one Delete reopens the confirmation and the next confirms it.
        b.Submit("btnDelete")
        b.Submit("btnDelete")
        Assert.EndsWith("/TestimonialAdmin/List.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain(headline, SearchTestimonials(b, day).Text)
    End Sub

    <Fact>
    Public Sub TestimonialIsNotListedAsACaseStudy()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Only a testimonial")
        Dim day As String = UniqueDay()
        AddTestimonial(b, headline, day, "Kind words")
        Assert.DoesNotContain(headline, SearchCaseStudies(b, headline).Text)
        Assert.Contains(headline, SearchTestimonials(b, day).Text)
    End Sub

    <Fact>
    Public Sub NewsIsListedAddedAndEditedInTwoStepsAndTheFeedIsRewritten()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("News")
        b.Open(Browser.AdminUrl & "NewsAdmin/list.aspx")
        b.Open("edit.aspx?id=0")
        ' One submit fills the whole first step and uploads the shared PNG as the thumbnail.
        b.Submit("btnSaveNext", Fields("txtNewsHeadline", headline, "txtDate", "03/02/2025", "txtNewsSummary", "<p>In short</p>",
                                       "txtNewstext", "<p>In full</p>", "filThumbnail", "file:" & Png, "chkRemoveMainImage", "on", "chkActive", "on"))
        Assert.EndsWith("/NewsAdmin/edit2.aspx", b.Url.AbsolutePath)
        Dim newsId As String = Id(b)
        ' News has two steps, so the back link leads to edit.aspx rather than edit1.
        Assert.Equal("/NewsAdmin/edit.aspx?id=" & newsId, LinkTarget(b, "btnBack"))
        b.Submit("btnExit", Fields("chkBoxGeneral", "on", "chkCategorySmall", "on"))
        Assert.EndsWith("/NewsAdmin/List.aspx", b.Url.AbsolutePath)
        ' A one-day range on 03/02/2025 together with the headline must find the new item.
        b.Submit("btnSearch", Fields("txtSearchHeadline", headline, "txtSearchDateFrom", "03/02/2025", "txtSearchDateTo", "03/02/2025"))
        Assert.Contains(headline, b.Text)

        b.Open("edit.aspx?id=" & newsId)
        Assert.Contains("value=""03/02/2025""", Field(b, "txtDate"))
        ' The saved thumbnail is served from uploads/images under a name that starts with eight
        ' digits, an underscore, six digits and another underscore.
        Assert.Matches("<img[^>]*imgThumbnail[^>]*src=""[^""]*/uploads/images/\d{8}_\d{6}_", b.Html)
        ' After saving with Exit, the page shown must still carry the General and Small boxes
        ' ticked and Medium clear.
        b.Submit("btnExit", Fields("txtNewsHeadline", headline & " edited", "chkRemoveThumbnailImage", "on", "chkRemoveMainImage", "on", "chkActive", "on"))
        Assert.True(IsChecked(b, "chkBoxGeneral"))
        Assert.True(IsChecked(b, "chkCategorySmall"))
        Assert.False(IsChecked(b, "chkCategoryMedium"))
        Assert.Contains("<title>" & headline & " edited</title>", New Browser().Open(Browser.SiteUrl & "rss/news.xml").Html)
        ' Adds two more items for the paging and sort check, each saved at step one without
        ' images.
        For Each suffix As String In {" b", " a"}
            b.Open("edit.aspx?id=0")
            b.Submit("btnSaveNext", Fields("txtNewsHeadline", headline & suffix, "txtNewsSummary", "<p>Listed</p>", "chkRemoveThumbnailImage", "on", "chkRemoveMainImage", "on"))
        Next
        b.Open("list.aspx")
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchHeadline", headline & " "), "btnOB1d", headline & " a", headline & " b")
    End Sub

    <Fact>
    Public Sub NewsRefusesAFileThatIsNotAnImage()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Bad upload")
        ' GetTempFileName creates a file; adding .txt gives a second path, which the next line
        ' writes.
        Dim text As String = Path.GetTempFileName() & ".txt"
        File.WriteAllText(text, "not an image")
        b.Open(Browser.AdminUrl & "NewsAdmin/edit.aspx?id=0")
        b.Submit("btnSaveNext", Fields("txtNewsHeadline", headline, "txtDate", "03/02/2025", "txtNewsSummary", "<p>In short</p>",
                                       "filThumbnail", "file:" & text, "chkRemoveMainImage", "on"))
        ' The refused upload keeps the browser on edit.aspx with an error, and the search
        ' afterwards shows nothing was saved.
        Assert.EndsWith("/NewsAdmin/edit.aspx", b.Url.AbsolutePath)
        Assert.Contains("Thumb logo : Can not upload that file type", b.Text)
        b.Open("list.aspx")
        Assert.DoesNotContain(headline, b.Submit("btnSearch", Fields("txtSearchHeadline", headline)).Text)
    End Sub

    <Fact>
    Public Sub NewsDeleteAsksFirstThenRemovesIt()
        Dim b As Browser = Browser.AdminLogin()
        Dim headline As String = Unique("Old news & more")
        b.Open(Browser.AdminUrl & "NewsAdmin/edit.aspx?id=0")
        b.Submit("btnSaveNext", Fields("txtNewsHeadline", headline, "txtNewsSummary", "<p>Soon gone</p>",
                                       "chkRemoveThumbnailImage", "on", "chkRemoveMainImage", "on"))
        ' Reopens the first step using the id from step 2's URL, since Delete is pressed there.
        b.Open("edit.aspx?id=" & Id(b))
        b.Submit("btnDelete")
        Assert.EndsWith("/NewsAdmin/Delete.aspx", b.Url.AbsolutePath)
        Assert.Contains(headline, b.Text)
        ' One confirmation is enough: the Delete on the confirmation page removes the item and
        ' returns to the list.
        b.Submit("btnDelete")
        Assert.EndsWith("/NewsAdmin/List.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain(headline, b.Submit("btnSearch", Fields("txtSearchHeadline", headline)).Text)
    End Sub

End Class
