' Builds the first product edit admin page from the "ProductAdminEdit" record, which the other two
' product edit pages also read.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class ProductEdit1
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        ' Because this key is shared by three pages, changing that record changes all of them.
        objMainPage = objDBMain.GetPageDetails("ProductAdminEdit")
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub


End Class
