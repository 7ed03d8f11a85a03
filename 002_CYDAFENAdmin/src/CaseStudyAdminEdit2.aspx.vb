' When the page loads, reads the "CaseStudyAdminEdit" page record and copies its title, HTML
' content and meta name and content onto this page.
Imports System
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CaseStudyEdit2
    Inherits BasePage

#Region "change meta data"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim db As New CYDAFEN.DAL.dbMainPage
        Dim entMainPage As CYDAFEN.Entities.entMainPage
        entMainPage = db.GetPageDetails("CaseStudyAdminEdit")
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMainPage.PageTitle()
        ' PageContent is assigned as the inner HTML of divContent, so any markup stored in the
        ' record is rendered as markup rather than as text.
        divContent.InnerHtml = entMainPage.PageContent
        Me.MetaName = entMainPage.PageMetaName
        Me.MetaContent = entMainPage.PageMetaContent
    End Sub
#End Region

End Class
