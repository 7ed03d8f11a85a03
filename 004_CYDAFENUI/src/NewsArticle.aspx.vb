' Sets up a single news article page from the "NewsArticle" record. The browser title and meta
' name come from that record's PageMetaName, and the breadcrumb link shows its PageTitle.
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration
Imports System.Web.UI.WebControls

Partial Public Class NewsArticle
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

        entMP = mp.GetPageDetails("NewsArticle")

        ' Unlike News, the title suffix here is PageMetaName, not MetaTitle. String.Concat treats
        ' a missing app setting as empty.
        SetMetaData(entMP.PageMetaContent.ToString(), String.Concat(ConfigurationManager.AppSettings("BrowserTitleCompanyName"), entMP.PageMetaName.ToString()))
        MetaName = entMP.PageMetaName


        Dim lnkPage As HyperLink = breadcrumb.FindControl("lnkPage")
        lnkPage.Text = entMP.PageTitle

    End Sub


    Sub SetMetaData(ByVal content As String, ByVal title As String)
        MetaTitle = title
        ' Both Nothing and "" fail this test, so MetaContent is left unchanged.
        If Not (content = "") Then
            MetaContent = content
        End If
    End Sub

#End Region

End Class
