' When the page loads, fetches the stored page record keyed "CaseStudyAdminDelete" and copies its
' title, HTML body and meta name and content onto this BasePage-derived page.
Imports System
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CaseStudyDelete
    Inherits BasePage

#Region "change meta data"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim db As New CYDAFEN.DAL.dbMainPage
        Dim entMainPage As CYDAFEN.Entities.entMainPage
        entMainPage = db.GetPageDetails("CaseStudyAdminDelete")
        ' The browser title is the configured company-name setting followed directly by the
        ' record's title, with no separator inserted between them.
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMainPage.PageTitle()
        divContent.InnerHtml = entMainPage.PageContent
        Me.MetaName = entMainPage.PageMetaName
        Me.MetaContent = entMainPage.PageMetaContent
    End Sub
#End Region

End Class
