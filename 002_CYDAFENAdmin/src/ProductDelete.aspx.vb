' Fills the product delete admin page from the "ProductAdminDelete" page record on each load,
' setting title, body and meta values.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class ProductDelete
    Inherits BasePage


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        objMainPage = objDBMain.GetPageDetails("ProductAdminDelete")
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        ' InnerHtml is not encoded, so the stored content is rendered as HTML markup.
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
