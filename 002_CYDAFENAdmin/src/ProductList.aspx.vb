' Fills the product list admin page from the "ProductAdminlist" page record, setting title,
' unencoded HTML body and meta values on each load.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class ProductList
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        ' The key spelling, including the lowercase "list", must match the stored record.
        objMainPage = objDBMain.GetPageDetails("ProductAdminlist")
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
