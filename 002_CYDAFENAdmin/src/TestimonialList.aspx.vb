' Each load fetches the page record keyed "TestimonialAdminlist" and copies its title, HTML body
' and meta fields onto the page, prefixing the title with the configured company name.
Imports CYDAFEN.Entities
Imports System.Web.UI
Imports FredCK.FCKeditorV2
Public Class TestimonialList
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dbmain As New DAL.dbMainPage
        Dim entmain As entMainPage

        entmain = dbmain.GetPageDetails("TestimonialAdminlist")

        Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entmain.PageTitle
        divContent.InnerHtml = entmain.PageContent
        MetaName = entmain.PageMetaName
        MetaContent = entmain.PageMetaContent
    End Sub

End Class
