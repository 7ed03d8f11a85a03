' Loads the stored "CaseStudyArticle" page record, renders its HTML into the content div, and
' passes its meta content and company-prefixed title to SetMetaData.
Imports CYDAFEN.DAL
Public Class CaseStudyArticle
    Inherits BasePage
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Get the Page data
        Dim modCaseStudy As New dbMainPage
        Dim objPage As Entities.entMainPage

        objPage = modCaseStudy.GetPageDetails("CaseStudyArticle")

        divContent.InnerHtml = objPage.PageContent

        SetMetaData(objPage.PageMetaContent, System.Configuration.ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & objPage.MetaTitle)
    End Sub


    Public Sub SetMetaData(ByVal content As String, ByVal title As String)

        MetaTitle = title
        ' A record with empty meta content keeps whatever MetaContent already held.
        If content <> "" Then
            MetaContent = content
        End If
    End Sub
End Class
