' When the page loads, fetches the page record keyed "CaseStudyadminlist" and applies its title,
' HTML content and meta name and content to this page.
Imports System
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CaseStudyList
    Inherits BasePage

#Region "change meta data"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim db As New CYDAFEN.DAL.dbMainPage
        Dim entMainPage As CYDAFEN.Entities.entMainPage
        entMainPage = db.GetPageDetails("CaseStudyadminlist")
        ' The title is the company-name app setting joined directly to the record's title, so any
        ' spacing must already be present in one of the two values.
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMainPage.PageTitle()
        divContent.InnerHtml = entMainPage.PageContent
        Me.MetaName = entMainPage.PageMetaName
        Me.MetaContent = entMainPage.PageMetaContent
    End Sub
#End Region

End Class
