' Loads the "Privacy" page record and fills the title label, content div, meta properties and
' breadcrumb link text from it.
Imports System.Configuration
Imports System.Web.UI.WebControls

Public Class Privacy
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim objDBMainPage As New DAL.dbMainPage
        Dim objMainPageEnt As Entities.entMainPage

        objMainPageEnt = objDBMainPage.GetPageDetails("Privacy")

        'Assign meta data
        MetaTitle = ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & objMainPageEnt.MetaTitle
        ' Content is assigned as InnerHtml, so markup stored in the record renders as HTML rather
        ' than text.
        divContent.InnerHtml = objMainPageEnt.PageContent
        labelPageTitle.Text = objMainPageEnt.PageTitle
        MetaName = objMainPageEnt.PageMetaName
        MetaContent = objMainPageEnt.PageMetaContent

        Dim lnkPage As HyperLink = DirectCast(breadcrumb.FindControl("lnkPage"), HyperLink)
        lnkPage.Text = objMainPageEnt.PageTitle

    End Sub
End Class
