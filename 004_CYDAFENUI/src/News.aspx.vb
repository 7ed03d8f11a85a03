' Shows the news listing page by loading the "News" record through dbMainPage into the content
' area, title label and BasePage meta properties, then setting LimitNewslist to 0 on the
' latestnewslist control.
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration


Partial Public Class News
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
        entMP = mp.GetPageDetails("News")

        divContent.InnerHtml = entMP.PageContent
        labelPageTitle.Text = entMP.PageTitle
        MetaName = entMP.PageMetaName

        SetMetaData(entMP.PageMetaContent, ConfigurationManager.AppSettings("BrowserTitleCompanyName") + entMP.MetaTitle)

        latestnewslist.LimitNewslist = 0

    End Sub

    Sub SetMetaData(ByVal content As String, ByVal title As String)
        MetaTitle = title
        ' In VB, = treats Nothing as "", so a null or empty description keeps the existing
        ' MetaContent, while the title is always replaced.
        If Not (content = "") Then
            MetaContent = content
        End If
    End Sub

#End Region

End Class
