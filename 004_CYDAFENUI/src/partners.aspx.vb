' Loads the "Partners" page record and fills the title label, content div and meta properties from
' it. It then marks the second header navigation link with the "n2s" class, gives the other two
' plain classes, and sets the breadcrumb link text to the page title.
Imports System.Configuration
Imports System.Web.UI.WebControls

Public Class Partners
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim objDBMainPage As New DAL.dbMainPage
        Dim objMainPageEnt As Entities.entMainPage

        objMainPageEnt = objDBMainPage.GetPageDetails("Partners")

        'Assign meta data
        MetaTitle = ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & objMainPageEnt.MetaTitle
        divContent.InnerHtml = objMainPageEnt.PageContent
        labelPageTitle.Text = objMainPageEnt.PageTitle
        MetaName = objMainPageEnt.PageMetaName
        MetaContent = objMainPageEnt.PageMetaContent

        'Setup page
        labelPageTitle.Text = objMainPageEnt.PageTitle

        'Highlight nav bar menu item
        Dim lnav As HyperLink = Me.Master.FindControl("header1").FindControl("nav1")
        Dim lnav2 As HyperLink = Me.Master.FindControl("header1").FindControl("nav2")
        Dim lnav3 As HyperLink = Me.Master.FindControl("header1").FindControl("nav3")

        ' Only nav1 is tested; the three classes are set only when the header contains it.
        If Not lnav Is Nothing Then
            lnav.CssClass = "n1"
            lnav2.CssClass = "n2s"
            lnav3.CssClass = "n3"
        End If

        ' The breadcrumb's lnkPage shows the page title taken from the record.
        Dim lnkPage As HyperLink = DirectCast(breadcrumb.FindControl("lnkPage"), HyperLink)
        lnkPage.Text = objMainPageEnt.PageTitle

    End Sub
End Class
