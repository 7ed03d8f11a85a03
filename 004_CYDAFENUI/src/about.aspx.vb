' Builds the About page from the "About" record, writing its content, title and meta values
' straight to the page. It then finds the header links in the master page and gives nav2 the
' selected style. Finally it copies the page title into the breadcrumb link.
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration
Imports System.Web.UI.WebControls

Partial Public Class about
    Inherits BasePage

#Region "LOAD PAGE"

    ''' <summary>
    ''' Page Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim mp As New dbMainPage()
        Dim entMP As entMainPage

        ' Load content data
        entMP = mp.GetPageDetails("About")
        MetaTitle = ConfigurationManager.AppSettings("BrowserTitleCompanyName") + entMP.MetaTitle
        divContent.InnerHtml = entMP.PageContent
        labelPageTitle.Text = entMP.PageTitle
        MetaName = entMP.PageMetaName
        ' This is assigned without an empty check, so an empty description from the record
        ' overwrites any earlier value.
        MetaContent = entMP.PageMetaContent


        ' HEADER MENU
        Dim nav1 As HyperLink = Master.FindControl("header1").FindControl("nav1")
        Dim nav2 As HyperLink = Master.FindControl("header1").FindControl("nav2")
        Dim nav3 As HyperLink = Master.FindControl("header1").FindControl("nav3")

        ' Only nav1 is checked. The other two links are assumed to exist whenever nav1 does.
        If Not (nav1 Is Nothing) Then        ' set menu header items
            nav1.CssClass = "n1"
            ' The "s" suffix marks this menu item as the current section.
            nav2.CssClass = "n2s"     ' Selected 
            nav3.CssClass = "n3"
        End If


        ' BREADCRUMB SET
        Dim lnkPage As HyperLink = breadcrumb.FindControl("lnkPage")
        ' The breadcrumb shows the same title as the on-page heading label.
        lnkPage.Text = entMP.PageTitle


    End Sub

#End Region

End Class
