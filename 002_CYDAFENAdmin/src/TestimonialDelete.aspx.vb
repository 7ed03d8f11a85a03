' Fills the testimonial delete admin page from the "TestimonialAdminDelete" page record, setting
' title, body and meta values on each request.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class TestimonialDelete
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        objMainPage = objDBMain.GetPageDetails("TestimonialAdminDelete")
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        ' The record's content replaces whatever the markup placed inside divContent.
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
