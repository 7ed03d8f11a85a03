Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Users, enquiries, messages, values, sub pages, main pages and newsletter recipients (A16-A25, A27, A28).</summary>
Public Class SiteAdminTests

    ''' <summary>Adds a user through the admin and returns its id, read from the searched list.</summary>
    Private Shared Function AddUser(b As Browser, name As String, Optional type As String = "0") As String
        ' Goes through the list page's "Add a user" link. After the save, the test asserts a
        ' redirect back to the list, then searches by login and takes the id from the edit link
        ' whose text is the name. The id is "" when no row matches.
        b.Open(Browser.AdminUrl & "UserAdmin/List.aspx")
        b.Open(LinkTo(b, "Add a user"))
        ' type defaults to "0"; the callers pass "1" and "2" for other roles.
        b.Submit("btnSave", Fields("txtName", name, "txtFirstName", "First", "txtSurname", "Last", "ddlUserType", type, "radActive", "on"))
        Assert.EndsWith("/UserAdmin/List.aspx", b.Url.AbsolutePath)
        b.Submit("btnSearch", Fields("txtSearchLogin", name))
        Return Regex.Match(b.Html, "edit\.aspx\?id=(\d+)"">" & name & "<").Groups(1).Value
    End Function

    Private Shared Sub SetPassword(b As Browser, id As String, password As String)
        b.Open(Browser.AdminUrl & "UserAdmin/edit.aspx?id=" & id)
        ' Both password fields get the same value, and a successful save returns to the user list.
        b.Open(LinkTo(b, "Set password"))
        b.Submit("btnSave", Fields("txtPassword", password, "txtPassword2", password))
        Assert.EndsWith("/UserAdmin/List.aspx", b.Url.AbsolutePath)
    End Sub

    ''' <summary>The href of the first link whose text is exactly the given text.</summary>
    Private Shared Function LinkTo(b As Browser, text As String) As String
        ' Only the first match is used and "" comes back when none exists. &amp; is decoded so
        ' that Open receives a real query string.
        Return Regex.Match(b.Html, "href=""([^""]+)"">" & Regex.Escape(text) & "<").Groups(1).Value.Replace("&amp;", "&")
    End Function

    ''' <summary>A file to upload: a 1x1 PNG, or text under the given extension.</summary>
    Private Shared Function TempFile(extension As String) As String
        ' For example, ".txt" gives a unique "upload…" name ending in .txt in the temp folder. The
        ' PNG content is copied whatever the extension, so only the extension varies between
        ' uploads.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("upload") & extension)
        IO.File.Copy(Png, path)
        ' The "file:" prefix is how these tests pass a path as an upload field value.
        Return "file:" & path
    End Function

    <Fact>
    Public Sub UserIsAddedListedAndFoundBySearch()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("user")
        Dim id As String = AddUser(b, name)
        ' AddUser returns "" when the search finds no edit link for the name.
        Assert.NotEqual("", id)
        ' The default type "0" is expected to list as Administrator.
        Assert.Contains("Administrator", b.Text)
        b.Submit("btnSearch", Fields("txtSearchLogin", "no-such-user"))
        Assert.DoesNotContain(">" & name & "<", b.Html)
        ' "b" is added before "a" so the expected order cannot come from insertion order alone.
        AddUser(b, "b" & name)
        AddUser(b, "a" & name)
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchLogin", name), "btnOB1d", "a" & name, "b" & name)
    End Sub

    <Fact>
    Public Sub UserEditSavesAndATakenNameIsRefused()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("user")
        Dim id As String = AddUser(b, name)
        b.Open(Browser.AdminUrl & "UserAdmin/edit.aspx?id=" & id)
        ' Only the surname is sent, and the other fields keep the values the edit page loaded.
        b.Submit("btnSave", Fields("txtSurname", "Changed"))
        b.Submit("btnSearch", Fields("txtSearchLogin", name))
        Assert.Contains("Changed", b.Text)
        ' id=0&n=1 opens an empty new-user form, and reusing the existing login must be refused.
        b.Open(Browser.AdminUrl & "UserAdmin/edit.aspx?id=0&n=1")
        b.Submit("btnSave", Fields("txtName", name, "txtFirstName", "A", "txtSurname", "B"))
        Assert.Contains("Username already exists", b.Text)
    End Sub

    <Fact>
    Public Sub PasswordSetOnEdit2LogsIn()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("user")
        SetPassword(b, AddUser(b, name), "secret1")
        ' The login happens in a separate Browser, so the admin session in b is untouched.
        Dim user As Browser = Browser.AdminLogin(name, "secret1")
        Assert.EndsWith("/Default.aspx", user.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ManagerLoginSeesTheManagersMenu()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("manager")
        ' Type "2" gets the manager menu: users and enquiries, but no catalogue or messages.
        SetPassword(b, AddUser(b, name, "2"), "secret2")
        Dim user As Browser = Browser.AdminLogin(name, "secret2")
        Assert.Contains(">Users</a>", user.Html)
        Assert.Contains(">Enquiries</a>", user.Html)
        Assert.DoesNotContain(">Catalogue</a>", user.Html)
        Assert.DoesNotContain(">Messages</a>", user.Html)
    End Sub

    <Fact>
    Public Sub UserDeleteRemovesTheUser()
        Dim b As Browser = Browser.AdminLogin()
        Dim name As String = Unique("user")
        Dim id As String = AddUser(b, name)
        b.Open(Browser.AdminUrl & "UserAdmin/edit.aspx?id=" & id)
        ' The first btnDelete leads to a confirmation that names the user, and the second confirms
        ' it.
        b.Submit("btnDelete")
        Assert.Contains(name, b.Text)
        b.Submit("btnDelete")
        b.Submit("btnSearch", Fields("txtSearchLogin", name))
        Assert.DoesNotContain(">" & name & "<", b.Html)
    End Sub

    <Fact>
    Public Sub WebEnquiryIsListedAndFound()
        Dim name As String = Unique("Enquirer ")
        ContactAndNewsletterTests.SendEnquiry(name)
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "EnquiryAdmin/list.aspx")
        ' The enquirer's link cell must be followed by exactly four plain cells and then Sales.
        Assert.Matches(">" & name & "</a></td>(\s*<td>[^<]*</td>){4}\s*<td>Sales</td>", b.Html)
        b.Submit("btnSearch", Fields("txtSearchName", name))
        Assert.Contains(">" & name & "<", b.Html)
        b.Submit("btnSearch", Fields("txtSearchName", "no-such-enquirer"))
        Assert.DoesNotContain(">" & name & "<", b.Html)
        ContactAndNewsletterTests.SendEnquiry(name & " b")
        ContactAndNewsletterTests.SendEnquiry(name & " a")
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchName", name & " "), "btnOB1d", name & " a", name & " b", name)
    End Sub

    <Fact>
    Public Sub EnquiryIsViewed()
        Dim name As String = Unique("Enquirer ")
        ContactAndNewsletterTests.SendEnquiry(name)
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "EnquiryAdmin/list.aspx")
        b.Open(LinkTo(b, name))
        Assert.Contains("Please call me", b.Html)
        Assert.Contains("value=""Acme""", b.Html)
    End Sub

    <Fact>
    Public Sub EnquiryDeleteRemovesItFromTheList()
        Dim name As String = Unique("Enquirer ")
        ContactAndNewsletterTests.SendEnquiry(name)
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "EnquiryAdmin/list.aspx")
        ' The delete link carries the URL-encoded name in idtext. It is regex-escaped because
        ' encoding produces "+" and "%".
        b.Open(Regex.Match(b.Html, "href=""(delete\.aspx\?id=\d+&amp;idtext=" & Regex.Escape(System.Web.HttpUtility.UrlEncode(name)) & ")""").Groups(1).Value.Replace("&amp;", "&"))
        Assert.Contains(name, b.Text)
        b.Submit("btnDelete")
        Assert.EndsWith("/EnquiryAdmin/list.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain(">" & name & "<", b.Html)
    End Sub

    <Fact>
    Public Sub EditedMessageShowsOnThePublicSite()
        ' A unique reference makes the public check unable to match older message text.
        Dim text As String = "Thank you for your enquiry. We will be in touch shortly. " & Unique("ref ")
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "MessageAdmin/list.aspx")
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchMessageName", "received"), "btnOB1d", "Emailreceived", "Enquiryreceived")
        b.Open(LinkTo(b, "Enquiryreceived"))
        b.Submit("btnSave", Fields("txtMessageText", text))
        Assert.EndsWith("/MessageAdmin/list.aspx", b.Url.AbsolutePath)
        Assert.Contains(text, b.Text)
        Dim site As New Browser()
        site.Open(Browser.SiteUrl & "general/Contactus-Thankyou")
        Assert.Contains(text, site.Text)
    End Sub

    <Fact>
    Public Sub ValueIsFoundAndEdited()
        Dim text As String = Unique("Ask us ")
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "ValueAdmin/list.aspx")
        ' An empty search lists every value for the sort check.
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtSearchValueName", ""), "btnOB1d", "Delivery", "VAT")
        b.Submit("btnSearch", Fields("txtSearchValueName", "SideEnquiry"))
        Assert.DoesNotContain(">VAT<", b.Html)
        b.Open(LinkTo(b, "SideEnquiryProductLinkText"))
        b.Submit("btnSave", Fields("txtValueText", text))
        ' EndsWith is case-sensitive, so each assertion matches the exact case of that list's
        ' redirect.
        Assert.EndsWith("/ValueAdmin/List.aspx", b.Url.AbsolutePath)
        Assert.Contains(text, b.Text)
    End Sub

    <Fact>
    Public Sub SubPageIsAddedEditedAndDeleted()
        Dim title As String = Unique("Sub page <draft> ")
        Dim editor As String = Unique("editor")
        Dim admin As Browser = Browser.AdminLogin()
        ' Type "1" creates an editor, and the sub page is made through the editor's own login and
        ' menu.
        SetPassword(admin, AddUser(admin, editor, "1"), "secret3")
        Dim b As Browser = Browser.AdminLogin(editor, "secret3")
        b.Open(LinkTo(b, "Sub pages"))
        b.Open(LinkTo(b, "Add a sub page"))
        Dim page As Dictionary(Of String, String) = Fields("txtPageTitle", title, "ddlCategories", "2", "txtPageContent", "<p>Body</p>", "chkActive", "on", "filMainImage", TempFile(".txt"))
        ' The .txt upload must be refused with a message. The same field set is then resent with a
        ' PNG.
        b.Submit("btnSave", page)
        Assert.Contains("Can not upload that file type", b.Text)
        page("filMainImage") = TempFile(".png")
        b.Submit("btnSave", page)
        Assert.EndsWith("/PageAdmin/userPagelist.aspx", b.Url.AbsolutePath)
        b.Submit("btnSearch", Fields("txtPageMainTitle", title))
        b.Open(LinkTo(b, title))
        ' The saved content appears HTML-encoded in the editor's markup.
        Assert.Contains("&lt;p&gt;Body&lt;/p&gt;", b.Html)
        Assert.Matches("src=""[^""]*/uploads/images/[^""]*upload[0-9a-f]+\.png""", b.Html)
        ' The public URL is read from the txtPageURL label and opened in a fresh anonymous
        ' browser, which must show the title.
        Assert.Contains("labelPageTitle"">" & title & "</span>", New Browser().Open(Regex.Match(b.Html, "txtPageURL"">([^<]+)<").Groups(1).Value).Html)
        b.Submit("btnSave", Fields("txtPageTitle", title & " changed", "chkActive", "on", "filMainImage", TempFile(".png")))
        b.Submit("btnSearch", Fields("txtPageMainTitle", title))
        Assert.Contains(">" & title & " changed<", b.Html)
        ' The first userPageDelete link in the filtered list is opened, with &amp; decoded, and
        ' btnDelete then confirms.
        b.Open(Regex.Match(b.Html, "href=""(userPageDelete\.aspx[^""]+)""").Groups(1).Value.Replace("&amp;", "&"))
        Assert.Contains(title & " changed", b.Text)
        b.Submit("btnDelete")
        b.Submit("btnSearch", Fields("txtPageMainTitle", title))
        Assert.DoesNotContain(">" & title & " changed<", b.Html)
    End Sub

    <Fact>
    Public Sub SubPageListKeepsItsCategoryAndAPageKeepsItsInactiveCategory()
        Dim b As Browser = Browser.AdminLogin()
        Dim tag As String = Unique("Listed sub ")
        Dim cid As String = CatalogueAdminTests.AddCategory(b, "", tag)
        ' Page "b" goes to category 2 and page "a" to the new category, so the cid filter must
        ' keep only "a".
        For Each page As String() In {({"b", "2"}), ({"a", cid})}
            b.Open(Browser.AdminUrl & "PageAdmin/userPageedit.aspx?id=0")
            b.Submit("btnSave", Fields("txtPageTitle", tag & " " & page(0), "ddlCategories", page(1), "chkActive", "on"))
        Next
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtPageMainTitle", tag), "btnOB1d", tag & " a", tag & " b")
        ' A relative URL, so it depends on b still being under PageAdmin after the saves.
        b.Open("userPagelist.aspx?cid=" & cid)
        b.Submit("btnSearch", Fields("txtPageMainTitle", tag))
        Assert.Contains(">" & tag & " a<", b.Html)
        Assert.DoesNotContain(">" & tag & " b<", b.Html)
        b.Open(Browser.AdminUrl & "CategoryAdmin/Edit.aspx?id=" & cid & "&cid=0")
        ' Nothing clears the checkbox, which makes the new category inactive.
        b.Submit("btnSave", Fields("chkActive", Nothing))
        b.Open(Browser.AdminUrl & "PageAdmin/userPagelist.aspx?cid=" & cid)
        b.Open(LinkTo(b, tag & " a"))
        ' Saving the page unchanged must keep it under the now inactive category.
        b.Submit("btnSave")
        b.Open("userPagelist.aspx?cid=" & cid)
        Assert.Contains(">" & tag & " a<", b.Html)
    End Sub

    <Fact>
    Public Sub NewsletterRecipientIsListedEditedAndDeleted()
        Dim email As String = Unique("reader") & "@example.com"
        ContactAndNewsletterTests.SignUp(email)
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "NewsletterAdmin/list.aspx")
        ' The two extra sign-ups come after the list is opened, and the sort helper is expected to
        ' still find them.
        ContactAndNewsletterTests.SignUp("a." & email)
        ContactAndNewsletterTests.SignUp("b." & email)
        ' btnOB2d sorts on the second column, the email.
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtRecipientEmail", email), "btnOB2d", "a." & email, "b." & email)
        b.Submit("btnSearch", Fields("txtRecipientEmail", email))
        b.Open(LinkTo(b, email))
        b.Submit("btnSave", Fields("txtEmail", "new." & email))
        Assert.EndsWith("/NewsletterAdmin/List.aspx", b.Url.AbsolutePath)
        b.Submit("btnSearch", Fields("txtRecipientEmail", email))
        Assert.Contains(">new." & email & "<", b.Html)
        b.Open(LinkTo(b, "new." & email))
        ' The first btnDelete asks for confirmation and the second removes the recipient.
        b.Submit("btnDelete")
        b.Submit("btnDelete")
        b.Submit("btnSearch", Fields("txtRecipientEmail", email))
        Assert.DoesNotContain(">new." & email & "<", b.Html)
    End Sub

    <Fact>
    Public Sub EditedMainPageShowsOnThePublicSite()
        Dim text As String = "<p>Send us your enquiry and we will get back to you.</p><p>" & Unique("Open ") & "</p>"
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "PageAdmin/mainPagelist.aspx")
        ' The Administration page must not be listed among the main pages.
        Assert.DoesNotContain(">Administration<", b.Html)
        ' The filter "P" leaves Partners and Privacy for the sort check.
        PageLinkKeepsAndClearResetsTheSort(b, Fields("txtPageMainTitle", "P"), "btnOB1d", "Partners", "Privacy")
        b.Submit("btnSearch", Fields("txtPageMainTitle", "Contact"))
        b.Open(LinkTo(b, "Contact us"))
        b.Submit("btnSave", Fields("txtPageContent", text, "filMainImage", TempFile(".png")))
        Assert.EndsWith("/PageAdmin/mainPagelist.aspx", b.Url.AbsolutePath)
        Dim site As New Browser()
        site.Open(Browser.SiteUrl & "contactusAddressList.aspx")
        ' Checked in raw Html because the saved content contains markup.
        Assert.Contains(text, site.Html)
    End Sub

End Class
