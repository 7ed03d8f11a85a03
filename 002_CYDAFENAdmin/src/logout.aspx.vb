''' <summary>
''' Signs the administrator out. A postback blanks the login-related session values, clears the
''' whole session and redirects to Default.aspx, while a plain visit shows the "zoneLogout" page
''' record.
''' </summary>
Public Class Logout
    Inherits BasePage

    Protected WithEvents divContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divContent2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnSubmit As Global.System.Web.UI.WebControls.Button

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If IsPostBack Then

            Session("LoginFullName") = ""
            Session("LoginType") = ""
            Session("dewali") = ""

            Session.Clear()

            ' Response.Redirect ends the request here, so the content loading below runs only on
            ' non-postback visits.
            Response.Redirect("Default.aspx")

        End If

        Dim objDB As New CYDAFEN.DAL.dbMainPage
        Dim objMain As Entities.entMainPage
        objMain = objDB.GetPageDetails("zoneLogout")

        Page.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMain.PageTitle
        divContent.InnerHtml = objMain.PageContent

        Me.MetaName = objMain.PageMetaName
        Me.MetaContent = objMain.PageMetaContent

    End Sub

End Class
