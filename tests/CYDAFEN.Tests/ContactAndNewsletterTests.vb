Imports System.IO
Imports Xunit

''' <summary>The public contact form and newsletter sign-up (U12, U13).</summary>
Public Class ContactAndNewsletterTests

    ''' <summary>Sends an enquiry from the public contact page; blank values leave a field empty.</summary>
    Friend Shared Function SendEnquiry(name As String, Optional company As String = "Acme") As Browser
        ' A new Browser for each call keeps every enquiry separate from the others this class
        ' sends, and the caller gets it back on whatever page the post led to.
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "contactusAddressList.aspx")
        ' The form is posted through its submit button's postback. Besides the name, company is
        ' the only field a caller can vary, so passing "" exercises the missing-company check.
        b.Submit("__doPostBack:ctl00$ContentPlaceHolder1$btnSubmit", New Dictionary(Of String, String) From {
            {"txtName", name}, {"txtCompany", company}, {"txtEmail", "someone@example.com"},
            {"txtPhone", "01234 567890"}, {"lstType", "Sales"}, {"txtMessage", "Please call me"}})
        Return b
    End Function

    ''' <summary>
    ''' Posts the newsletter box in the right-hand column of the contact page with the given address
    ''' and returns the browser on the resulting page.
    ''' </summary>
    Friend Shared Function SignUp(email As String) As Browser
        Dim b As New Browser()
        b.Open(Browser.SiteUrl & "contactusAddressList.aspx")
        b.Submit("__doPostBack:ctl00$rightcol1$ucNewsletter$lnkButton", New Dictionary(Of String, String) From {{"ctl00$rightcol1$ucNewsletter$txtEmail", email}})
        Return b
    End Function

    ''' <summary>
    ''' Walks up from the test assembly's base folder until a folder holds start.sh, then returns
    ''' that folder's .run/mail subfolder, where sent mail is read as .eml files. start.sh must
    ''' exist in some parent of the base folder.
    ''' </summary>
    Private Shared Function MailFolder() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "start.sh"))
            dir = Path.GetDirectoryName(dir)
        Loop
        Return Path.Combine(dir, ".run", "mail")
    End Function

    <Fact>
    Public Sub EnquiryIsThankedAndMailedFromTheTemplate()
        ' The tick count in hex makes the name unique per run, so the search below picks this
        ' test's mail out of any older .eml files.
        Dim name As String = "Enquirer " & DateTime.Now.Ticks.ToString("x")
        Dim b As Browser = SendEnquiry(name)
        Assert.EndsWith("/general/Contactus-Thankyou", b.Url.AbsolutePath)
        Assert.Contains("Thank you for your enquiry", b.Text)
        ' Single fails the test if no mail, or more than one mail, contains the name.
        Dim mail As String = Directory.GetFiles(MailFolder(), "*.eml").Select(Function(f) File.ReadAllText(f)).Single(Function(t) t.Contains(name))
        Assert.Contains("Enquiry sent from CYDAFEN website", mail)
        Assert.Contains("Enquiry about: Sales", mail)
    End Sub

    <Fact>
    Public Sub EnquiryWithAMissingFieldIsRefused()
        ' A blank company must keep the browser on the contact page with a message, instead of
        ' moving on to the thank-you page.
        Dim b As Browser = SendEnquiry("Enquirer " & DateTime.Now.Ticks.ToString("x"), "")
        Assert.EndsWith("/contactusAddressList.aspx", b.Url.AbsolutePath)
        Assert.Contains("Please enter your company", b.Text)
    End Sub

    <Fact>
    Public Sub NewAddressIsSignedUpAndADuplicateIsRefused()
        ' A new address each run makes the first sign-up genuinely new, so the second one with the
        ' same address meets the duplicate check.
        Dim email As String = "reader" & DateTime.Now.Ticks.ToString("x") & "@example.com"
        Assert.Contains("has been added to our newsletter", SignUp(email).Text)
        Dim again As Browser = SignUp(email)
        Assert.Contains("This e-mail address is already signed up", again.Text)
        Assert.DoesNotContain("has been added to our newsletter", again.Text)
    End Sub

End Class
