' Shows the stored "tc" page record on each load, putting its HTML body in the content div and its
' title in the heading label. It also copies the title onto the "lnkPage" link inside the
' breadcrumb.
Imports System.Configuration
Imports System.Web.UI.WebControls

Public Class tc
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objdbMainPage As New CYDAFEN.DAL.dbMainPage
        Dim objentMainPage As CYDAFEN.Entities.entMainPage

        objentMainPage = objdbMainPage.GetPageDetails("tc")

        MyBase.MetaTitle = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objentMainPage.MetaTitle
        divContent.InnerHtml = objentMainPage.PageContent
        labelPageTitle.Text = objentMainPage.PageTitle
        Me.MetaName = objentMainPage.PageMetaName
        Me.MetaContent = objentMainPage.PageMetaContent

        Dim lnkCurrentPage As HyperLink
        ' If the breadcrumb has no "lnkPage" control, FindControl returns Nothing and the next
        ' line throws. A control that is not a HyperLink makes CType throw instead.
        lnkCurrentPage = CType(breadcrumb.FindControl("lnkPage"), HyperLink)
        lnkCurrentPage.Text = objentMainPage.PageTitle

    End Sub

End Class
