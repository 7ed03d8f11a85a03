' Each load fetches the page record keyed "ValueAdminDelete", sets the title to the configured
' company name followed by the record's title, and copies its HTML body and meta fields.
Imports CYDAFEN.Entities
Imports System.Web.UI

Partial Class ValueDelete
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dbMain As New DAL.dbMainPage
        Dim entMain As entMainPage

        entMain = dbMain.GetPageDetails("ValueAdminDelete")

        'form page items
        Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMain.PageTitle
        divContent.InnerHtml = entMain.PageContent
        MetaName = entMain.PageMetaName
        MetaContent = entMain.PageMetaContent
    End Sub
End Class
