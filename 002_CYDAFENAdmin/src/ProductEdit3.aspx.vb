' Builds the third product edit admin page from the shared "ProductAdminEdit" page record, copying
' its title, HTML body and meta values.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class ProductEdit3
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        objMainPage = objDBMain.GetPageDetails("ProductAdminEdit")
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        ' Meta values are copied in the same order as on every sibling page.
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
