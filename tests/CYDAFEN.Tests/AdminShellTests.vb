Imports Xunit

''' <summary>Log in, log out and the admin home (A1, A2, A3).</summary>
Public Class AdminShellTests

    <Fact>
    Public Sub RightPasswordReachesTheAdminHomeWithItsMenu()
        ' AdminLogin posts the seeded admin/admin pair, and Send follows the redirect, so the
        ' browser's URL is where the login landed.
        Dim b As Browser = Browser.AdminLogin()
        Assert.EndsWith("/Default.aspx", b.Url.AbsolutePath)
        Assert.Contains("Welcome to the CYDAFEN site administration", b.Text)
        Assert.Contains(">Catalogue</a>", b.Html)
        Assert.Contains(">Users</a>", b.Html)
        Assert.Contains(">Log out</a>", b.Html)
    End Sub

    <Fact>
    Public Sub WrongPasswordCountsDownThenSaysTheLoginIsDisabled()
        Dim b As New Browser()
        b.Open(Browser.AdminUrl & "login.aspx")
        ' Four wrong posts should report 4, 3, 2 and then 1 attempts remaining, and the fifth
        ' wrong post should report the disabled login.
        For remaining As Integer = 4 To 1 Step -1
            b.Submit("btnSubmit", New Dictionary(Of String, String) From {{"txtUID", "admin"}, {"txtPwd", "wrong"}})
            Assert.Contains(remaining & " attempts remaining", b.Text)
        Next
        b.Submit("btnSubmit", New Dictionary(Of String, String) From {{"txtUID", "admin"}, {"txtPwd", "wrong"}})
        Assert.Contains("your login has been disabled", b.Text)
        Assert.EndsWith("/login.aspx", b.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub EmptyFieldIsRefusedByItsValidator()
        Dim b As New Browser()
        b.Open(Browser.AdminUrl & "login.aspx")
        ' A password with an empty user name should be stopped by the user-name validator's
        ' message.
        b.Submit("btnSubmit", New Dictionary(Of String, String) From {{"txtUID", ""}, {"txtPwd", "admin"}})
        Assert.Contains("Please enter your user name", b.Text)
    End Sub

    <Fact>
    Public Sub LogoutClearsTheLoginSoAdminPagesSendYouToLogin()
        Dim b As Browser = Browser.AdminLogin()
        b.Open(Browser.AdminUrl & "logout.aspx")
        ' Opening logout.aspx is not enough, because the test logs out by pressing its button.
        b.Submit("btnSubmit")
        Assert.EndsWith("/login.aspx", b.Url.AbsolutePath)
        ' The same cookies are still held, so being sent back to login shows the server dropped
        ' the login itself.
        b.Open(Browser.AdminUrl & "Default.aspx")
        Assert.EndsWith("/login.aspx", b.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub PagesNeedALogin()
        ' A new Browser has no cookies, so it has no session.
        Dim b As New Browser()
        b.Open(Browser.AdminUrl & "Default.aspx")
        Assert.EndsWith("/login.aspx", b.Url.AbsolutePath)
    End Sub

End Class
