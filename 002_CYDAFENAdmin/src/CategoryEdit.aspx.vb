' Loads the page record keyed "DogGroupAdminEdit". It prefixes the record's title with the
' BrowserTitleCompanyName setting, puts its content into divContent as HTML, and passes its meta
' name and content to BasePage for output.
Partial Class CategoryEdit
    Inherits CYDAFEN.Admin.BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim db As New DAL.dbMainPage
        Dim page As Entities.entMainPage

        page = db.GetPageDetails("DogGroupAdminEdit")

        Me.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & page.PageTitle
        Me.divContent.InnerHtml = page.PageContent
        Me.MetaName = page.PageMetaName
        Me.MetaContent = page.PageMetaContent

    End Sub

End Class
