' When the page loads, fetches the stored page record keyed "CaseStudyAdminEdit" and applies its
' title, HTML body and meta name and content to this page.
Imports System
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CaseStudyEdit1
    Inherits BasePage

#Region "change meta data"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim db As New CYDAFEN.DAL.dbMainPage
        Dim entMainPage As CYDAFEN.Entities.entMainPage
        ' The same key is used by the other two edit pages, so all three show one shared title,
        ' body and meta data.
        entMainPage = db.GetPageDetails("CaseStudyAdminEdit")
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMainPage.PageTitle()
        divContent.InnerHtml = entMainPage.PageContent
        Me.MetaName = entMainPage.PageMetaName
        Me.MetaContent = entMainPage.PageMetaContent
    End Sub
#End Region

End Class
