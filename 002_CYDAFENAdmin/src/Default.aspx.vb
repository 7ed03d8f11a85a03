' Loads the "adminhome" page record on each request and copies its title, HTML body and meta
' values onto this page.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class _Default
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        objMainPage = objDBMain.GetPageDetails("adminhome")
        ' Prefixes the configured company name with no separator, so any spacing must live in the
        ' setting or the stored title.
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
