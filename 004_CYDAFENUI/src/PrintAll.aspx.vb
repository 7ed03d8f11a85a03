' Loads the stored "Home" page record from the data layer on each load and copies its title, meta
' tags and HTML body onto this page.
Imports System.Configuration

Public Class PrintAll
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objdbMainPage As New CYDAFEN.DAL.dbMainPage
        Dim objentMainPage As CYDAFEN.Entities.entMainPage

        objentMainPage = objdbMainPage.GetPageDetails("Home")

        ' The configured company name is joined directly to the record's title, with no separator
        ' added here.
        MyBase.MetaTitle = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objentMainPage.MetaTitle
        divContent.InnerHtml = objentMainPage.PageContent
        Me.MetaName = objentMainPage.PageMetaName
        Me.MetaContent = objentMainPage.PageMetaContent
    End Sub

End Class
