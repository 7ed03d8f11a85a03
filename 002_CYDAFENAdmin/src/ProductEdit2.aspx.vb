' Builds the second product edit admin page from the same "ProductAdminEdit" record as the first
' and third, setting title, body and meta.
Imports CYDAFEN
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration

Partial Public Class ProductEdit2
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDBMain As New dbMainPage
        Dim objMainPage As entMainPage
        objMainPage = objDBMain.GetPageDetails("ProductAdminEdit")
        ' If the company name setting is missing, it is treated as an empty string, so the title
        ' is only the stored page title.
        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMainPage.PageTitle
        divContent.InnerHtml = objMainPage.PageContent
        MetaName = objMainPage.PageMetaName
        MetaContent = objMainPage.PageMetaContent
    End Sub
End Class
