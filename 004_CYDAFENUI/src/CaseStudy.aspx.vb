' Loads the stored "CaseStudy" page record through the data layer on each request and renders its
' HTML into the content div. It then sets the meta title (the configured company name plus the
' record's title), the meta name and the meta content. Finally it sets the latest case study
' list's limit to 0 and shows the page title in the breadcrumb's link.
Imports CYDAFEN.DAL
Imports System.Configuration

Public Class CaseStudy
    Inherits BasePage
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Get the Page data
        Dim modCaseStudy As New dbMainPage
        Dim objPage As Entities.entMainPage

        objPage = modCaseStudy.GetPageDetails("CaseStudy")

        divContent.InnerHtml = objPage.PageContent

        MetaTitle = System.Configuration.ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & objPage.MetaTitle
        MetaName = objPage.PageMetaName
        MetaContent = objPage.PageMetaContent

        latestCaseStudylist.LimitCaseStudylist = 0

        'Miscelleneous

        Dim lnkPage As Web.UI.WebControls.HyperLink = breadcrumb.FindControl("lnkPage")
        lnkPage.Text = objPage.PageTitle


    End Sub

    Public Sub SetMetaData(ByVal content As String, ByVal title As String)

        MetaTitle = title
        ' An empty content string leaves MetaContent as it was, while the title is always
        ' replaced.
        If content <> "" Then
            MetaContent = content
        End If
    End Sub
End Class
