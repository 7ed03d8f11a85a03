Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web
Imports Xunit

''' <summary>Categories and products in the admin site (A4, A5, A6, A13, A14, A15).</summary>
Public Class CatalogueAdminTests

    ''' <summary>Adds a category through the "add" link of the list at level cid (the form always posts a file); returns its id.</summary>
    Friend Shared Function AddCategory(b As Browser, cid As String, name As String, Optional active As Boolean = True) As String
        ' An empty cid opens the top-level list; otherwise the list shows the children of that
        ' category.
        b.Open(Browser.AdminUrl & "CategoryAdmin/List.aspx" & If(cid = "", "", "?cid=" & cid))
        ' The add link is the Edit.aspx link with id=0 and carries the level in its query;
        ' HtmlDecode turns the href's &amp; back into &.
        b.Open(HttpUtility.HtmlDecode(Regex.Match(b.Html, "href=""(Edit\.aspx\?id=0[^""]*)""").Groups(1).Value))
        ' A Nothing value for chkActive removes the checkbox field in Submit, so the category
        ' saves as inactive; the file field makes the post multipart.
        b.Submit("btnSave", New Dictionary(Of String, String) From {{"txtName", name}, {"filThumbnail", "file:" & Png}, {"chkActive", If(active, "on", Nothing)}})
        Search(b, name)
        ' The id is read from the name's drill-down link on the searched list; it is "" when that
        ' link is not found.
        Return Regex.Match(b.Html, "href=""List\.aspx\?cid=(\d+)"">" & Regex.Escape(name) & "<").Groups(1).Value
    End Function

    ''' <summary>Searches the list on the page by name (lists hold 20 rows a page and earlier runs' rows).</summary>
    Private Shared Sub Search(b As Browser, name As String)
        b.Submit("btnSearch", New Dictionary(Of String, String) From {{"txtSearchName", name}})
    End Sub

    ''' <summary>Saves step 1 of a new product; returns its id (from the step-3 URL).</summary>
    Private Shared Function AddProduct(b As Browser, name As String) As String
        ' id=0 asks step 1 for a new product.
        b.Open(Browser.AdminUrl & "ProductAdmin/edit1.aspx?id=0")
        b.Submit("btnSaveNext", New Dictionary(Of String, String) From {{"txtProductName", name}, {"txtProductDesc1", "Summary"}, {"txtProductDesc2", "<p>Details</p>"}, {"chkActive", "on"}})
        ' After Save and next the browser has followed the redirect to step 3, whose query holds
        ' the new id.
        Return Regex.Match(b.Url.Query, "id=(\d+)").Groups(1).Value
    End Function

    ''' <summary>The text of the list's rows.</summary>
    Private Shared Function Rows(b As Browser) As String
        ' The row text runs from the header ending "Sub-categories Active" (categories) or "Short
        ' description Active" (products) up to the page-number links before "Page N of". A
        ' category row reads "name 0 1 edit delete products": the sub-category count, then the
        ' active flag. Without a match the value is "".
        Return Regex.Match(b.Text, "(?:Sub-categories|Short description) Active (.*?)(?: \d+)+ Page \d+ of").Groups(1).Value
    End Function

    <Fact>
    Public Sub A4_CategoriesListAndDrillIntoSubCategories()
        Dim b As Browser = Browser.AdminLogin()
        Dim parent As String = Unique("Parent")
        Dim pid As String = AddCategory(b, "", parent)
        Dim child As String = Unique("Child")
        AddCategory(b, pid, child)
        ' The browser is still on the child's level, so the row shows no sub-categories and active
        ' 1.
        Assert.Equal(child & " 0 1 edit delete products", Rows(b))
        ' A relative address resolves against the current URL, so this reopens the top-level
        ' category list.
        b.Open("List.aspx")
        Search(b, parent)
        ' The parent's count is now 1, for the child just added.
        Assert.Equal(parent & " 1 1 edit delete products", Rows(b))
        b.PageLink(1)
        ' The page link must keep the search, so the same single row is expected.
        Assert.Equal(parent & " 1 1 edit delete products", Rows(b))
        b.Open("List.aspx?cid=" & pid)
        ' The breadcrumb names the parent when drilling into its level.
        Assert.Contains("Categories > " & parent & " >", b.Text)
        Assert.Equal(child & " 0 1 edit delete products", Rows(b))
        Search(b, parent)
        ' Searching inside the parent's level for the parent's own name finds nothing, and the
        ' page link below must keep that empty result.
        Assert.Equal("", Rows(b))
        b.PageLink(1)
        Assert.Equal("", Rows(b))
    End Sub

    <Fact>
    Public Sub A5_CategoryAddAndEditWithThumbnailUpload()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("Thumbed")
        Dim id As String = AddCategory(b, "", name)
        b.Open("Edit.aspx?id=" & id & "&cid=0")
        Dim src As String = Regex.Match(b.Html, "<img[^>]*imgThumbnail"" src=""([^""]+)""").Groups(1).Value
        Assert.StartsWith(Browser.SiteUrl & "uploads/images/", src)
        ' A new Browser carries no login cookie, so a 200 shows the uploaded thumbnail is served
        ' by the public site.
        Assert.Equal(200, New Browser().Open(src).Status)
        b.Submit("btnSave", New Dictionary(Of String, String) From {{"txtName", name & " renamed"}, {"filThumbnail", "file:" & Png}, {"chkActive", "on"}})
        ' The cid=0 given in the query brings the save back to the top-level list.
        Assert.EndsWith("/CategoryAdmin/List.aspx?cid=0", b.Url.PathAndQuery)
        Search(b, name)
        Assert.Equal(name & " renamed 0 1 edit delete products", Rows(b))
        b.Open("edit2.aspx?id=" & id)
        Assert.Contains("Name " & name & " renamed", b.Text)
        ' An empty id on step 2 must still return a page and not an error status.
        Assert.Equal(200, b.Open("edit2.aspx?id=").Status)
    End Sub

    <Fact>
    Public Sub A6_CategoryDeleteRemovesItAndRecountsItsParent()
        Dim b As Browser = Browser.AdminLogin()
        Dim parent As String = Unique("Parent")
        Dim pid As String = AddCategory(b, "", parent)
        Dim child As String = Unique("Doomed")
        Dim id As String = AddCategory(b, pid, child)
        b.Open("Edit.aspx?id=" & id & "&cid=" & pid)
        ' The first delete press only shows a confirmation naming the category, and the second one
        ' deletes it.
        b.Submit("btnDelete")
        Assert.Contains("Category to be deleted: " & child, b.Text)
        b.Submit("btnDelete")
        ' Deletion returns to the parent's level, which is now empty.
        Assert.EndsWith("/CategoryAdmin/List.aspx?cid=" & pid, b.Url.PathAndQuery)
        Assert.Equal("", Rows(b))
        b.Open("List.aspx")
        Search(b, parent)
        ' The parent's sub-category count drops back to 0.
        Assert.Equal(parent & " 0 1 edit delete products", Rows(b))
    End Sub

    <Fact>
    Public Sub A13_ProductsListSearchAndByCategory()
        Dim b As Browser = Browser.AdminLogin()
        Dim pid As String = AddCategory(b, "", Unique("Shelf"))
        Dim inside As String = Unique("Inside")
        AddProduct(b, inside)
        ' On step 3, choosing the category in lstChoices and pressing Add links it to the product,
        ' and Exit then saves with a thumbnail.
        b.Submit("btnAdd", New Dictionary(Of String, String) From {{"lstChoices", pid}})
        b.Submit("btnExit", New Dictionary(Of String, String) From {{"filThumbnail", "file:" & Png}})
        Dim outside As String = Unique("Outside")
        AddProduct(b, outside)
        b.Open("list.aspx?cid=" & pid)
        ' Filtering by the category lists only the linked product; its empty short description
        ' leaves just the active flag 1.
        Assert.Equal(inside & " 1 delete", Rows(b))
        Search(b, outside)
        ' A search for the unlinked product within the category finds nothing, and the page link
        ' must keep both the search and the category.
        Assert.Equal("", Rows(b))
        b.PageLink(1)
        Assert.Equal("", Rows(b))
        b.Submit("btnSearchClear")
        ' Clear drops the search but keeps the category filter.
        Assert.Equal(inside & " 1 delete", Rows(b))
        b.PageLink(1)
        Assert.Equal(inside & " 1 delete", Rows(b))
        b.Open("list.aspx")
        Search(b, outside)
        ' Without cid the whole product list is searched, so the unlinked product is found.
        Assert.Equal(outside & " 1 delete", Rows(b))
    End Sub

    <Fact>
    Public Sub A14_ProductAddAndEditThroughItsSteps()
        Dim b As Browser = Browser.AdminLogin()
        Dim cid As String = AddCategory(b, "", Unique("Range"))
        Dim name As String = Unique("Widget")
        Dim id As String = AddProduct(b, name)
        Assert.EndsWith("/ProductAdmin/edit3.aspx", b.Url.AbsolutePath)
        b.Submit("btnAdd", New Dictionary(Of String, String) From {{"lstChoices", cid}})
        b.Submit("btnSaveNext", New Dictionary(Of String, String) From {{"filThumbnail", "file:" & Png}})
        ' The added category must be the last option of the chosen-categories list.
        Assert.Matches("<option value=""" & cid & """>[^<]*</option>\s*</select>", b.Html)
        Dim src As String = Regex.Match(b.Html, "<img[^>]*imgThumbnail"" src=""([^""]+)""").Groups(1).Value
        Assert.Equal(200, New Browser().Open(src).Status)
        b.Open("edit1.aspx?id=" & id)
        ' Step 1 links to step 2 through its "Page 2" link, which carries the product id.
        b.Open(Regex.Match(b.Html, "href=""(edit2\.aspx\?id=\d+)"">Page 2").Groups(1).Value)
        b.Submit("btnSaveNext", New Dictionary(Of String, String) From {{"txtProductDesc3", "short " & name}})
        b.Open("edit1.aspx?id=" & id)
        b.Submit("btnExit", New Dictionary(Of String, String) From {{"txtProductName", name & "b"}, {"chkActive", "on"}})
        b.Open("list.aspx?cid=" & cid)
        ' The row shows the name renamed on step 1, the short description saved on step 2, and
        ' active 1.
        Assert.Equal(name & "b short " & name & " 1 delete", Rows(b))
    End Sub

    <Fact>
    Public Sub A15_ProductDeleteFromTheList()
        Dim b As Browser = Browser.AdminLogin()
        ' &, <, > and a trailing space check that the name survives HTML and URL encoding through
        ' the delete link.
        Dim name As String = Unique("Gone & co <draft> ")
        AddProduct(b, name)
        b.Open("list.aspx")
        Search(b, name)
        ' The delete link's idtext is the URL-encoded name, and its & is written as &amp; in the
        ' href, so it is decoded before opening.
        b.Open(HttpUtility.HtmlDecode(Regex.Match(b.Html, "href=""(Delete\.aspx\?id=\d+&amp;idtext=" & Regex.Escape(HttpUtility.UrlEncode(name)) & ")""").Groups(1).Value))
        Assert.Contains("Product to be deleted: " & name, b.Text)
        b.Submit("btnDelete")
        Assert.EndsWith("/ProductAdmin/list.aspx", b.Url.AbsolutePath)
        Search(b, name)
        Assert.Equal("", Rows(b))
    End Sub

    <Fact>
    Public Sub SearchAndSortReachTheProcedure()
        Dim b As Browser = Browser.AdminLogin()
        Dim pid As String = AddCategory(b, "", Unique("Sorted"))
        ' Both names share these eight hex digits, so a single search finds both rows.
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        AddCategory(b, pid, "a" & tag)
        AddCategory(b, pid, "b" & tag, active:=False)
        b.Open("List.aspx?cid=" & pid)
        b.Submit("btnOB1d")
        ' The descending button puts b before a, and the inactive category still shows with active
        ' 0.
        Assert.Equal("b" & tag & " 0 0 edit delete products a" & tag & " 0 1 edit delete products", Rows(b))
        b.Submit("btnSearch", New Dictionary(Of String, String) From {{"txtSearchName", tag}, {"radActive", "2"}})
        ' With radActive set to 2, only the inactive category is listed.
        Assert.Equal("b" & tag & " 0 0 edit delete products", Rows(b))
        AddProduct(b, "a" & tag)
        AddProduct(b, "b" & tag)
        b.Open("list.aspx")
        Search(b, tag)
        b.Submit("btnOB5d")
        ' The product list's descending button likewise puts b before a.
        Assert.Equal("b" & tag & " 1 delete a" & tag & " 1 delete", Rows(b))
    End Sub

    <Fact>
    Public Sub CategoryPageLinksChangeThePageWithinItsLevel()
        Dim b As Browser = Browser.AdminLogin()
        Dim parent As String = AddCategory(b, "", Unique("Parent"))
        ' 21 children are one more than a 20-row page holds, so the level has two pages.
        For i As Integer = 1 To 21
            AddCategory(b, parent, Unique("Child"))
        Next
        b.Open(Browser.AdminUrl & "CategoryAdmin/List.aspx?cid=" & parent)
        b.PageLink(2)
        Assert.Contains("Page 2 of 2", b.Text)
        ' Page 2 must stay within the parent's level, which keeps its "Up one level" link.
        Assert.Contains("Up one level", b.Text)
    End Sub

    <Fact>
    Public Sub FailedSaveIsRefusedWithItsMessage()
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "ProductAdmin/edit1.aspx?id=0")
        ' A 300-character name makes the save fail, so the page should stay on step 1 with the
        ' error.
        b.Submit("btnExit", New Dictionary(Of String, String) From {{"txtProductName", New String("x"c, 300)}})
        Assert.EndsWith("/ProductAdmin/edit1.aspx", b.Url.AbsolutePath)
        Assert.Contains("Error saving product details", b.Text)
    End Sub

    <Fact>
    Public Sub BadUploadsAreRefusedWithTheirReason()
        Dim b As Browser = Browser.AdminLogin()
        Dim notes As String = Path.Combine(Path.GetTempPath(), "cydafen-notes.txt")
        File.WriteAllText(notes, "not an image")
        b.Open(Browser.AdminUrl & "CategoryAdmin/Edit.aspx?id=0&cid=")
        Dim name As String = Unique("Refused")
        b.Submit("btnSave", New Dictionary(Of String, String) From {{"txtName", name}, {"filThumbnail", "file:" & notes}})
        ' A text file is refused by its type, and the category is not created, as the empty search
        ' below shows.
        Assert.Contains("Thumb logo : Can not upload that file type", b.Text)
        b.Open("List.aspx")
        Search(b, name)
        Assert.Equal("", Rows(b))
        Dim big As String = Path.Combine(Path.GetTempPath(), "cydafen-big.png")
        ' 1,100,001 bytes under a .png name are refused as too large, and the browser stays on
        ' step 3.
        File.WriteAllBytes(big, New Byte(1100000) {})
        AddProduct(b, Unique("Heavy"))
        b.Submit("btnExit", New Dictionary(Of String, String) From {{"filThumbnail", "file:" & big}})
        Assert.Contains("Thumb logo : Image is too large", b.Text)
        Assert.EndsWith("/ProductAdmin/edit3.aspx", b.Url.AbsolutePath)
    End Sub

End Class
