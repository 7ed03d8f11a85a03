Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration

Partial Class header
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim pageUrl As String = Request.Url.ToString()

        ' Removes every occurrence of the SiteURL setting, so a request for that root plus
        ' "news.aspx" leaves "news.aspx".
        pageUrl = Replace(pageUrl, ConfigurationManager.AppSettings("SiteURL"), "")
        ' Then drops the extension, leaving "news".
        pageUrl = Replace(pageUrl, ".aspx", "")
    End Sub

End Class
