' When the page loads, takes its title, HTML body and meta data from the shared
' "CaseStudyAdminEdit" page record, the same record the other edit pages use.
Imports System
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CaseStudyEdit3
    Inherits BasePage

#Region "change meta data"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim db As New CYDAFEN.DAL.dbMainPage
        Dim entMainPage As CYDAFEN.Entities.entMainPage
        entMainPage = db.GetPageDetails("CaseStudyAdminEdit")
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMainPage.PageTitle()
        divContent.InnerHtml = entMainPage.PageContent
        ' The meta name and content go into BasePage's MetaName and MetaContent properties rather
        ' than being written to the markup here.
        Me.MetaName = entMainPage.PageMetaName
        Me.MetaContent = entMainPage.PageMetaContent
    End Sub
#End Region

End Class
