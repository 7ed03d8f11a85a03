' On each load, strips the configured SiteURL and every ".aspx" from the request URL into a local
' string.
Imports System.Web
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class footer
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strURL As String = Request.Url.ToString
        strURL = Replace(strURL, ConfigurationManager.AppSettings.Item("SiteURL"), "")
        strURL = Replace(strURL, ".aspx", "")

    End Sub

End Class
