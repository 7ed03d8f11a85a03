#Region "System Namespaces"
Imports System.Web.UI
Imports System.Web.UI.WebControls
#End Region

#Region "Application Namespaces"
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
#End Region

Partial Class userPageDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' The id and display name are read from the query string on the first load only; the
            ' hidden field carries the id through the Delete or Back postback.
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

#Region "Button Clicks"

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' The hidden field's string is converted to Integer when passed to Deleteit.
        Deleteit(txtID.Value)

    End Sub

#End Region


#Region "Sub"
    Private Sub Deleteit(ByVal intID As Integer)
        Dim dbuserPage As New dbMainUserPage
        ' The session's login id is passed with the delete. On success the user goes back to the
        ' list; otherwise an error is shown on this page.
        If dbuserPage.DeleteItem(intID, Session("LoginID")) Then

            Response.Redirect("userPagelist.aspx")
        Else
            divErrorPanel.InnerHtml = "Error deleting user page"
        End If


    End Sub

#End Region
    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' r=e marks arrival from the edit page, so Back returns there with the same id.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("userPageedit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("userPagelist.aspx")
        End If
    End Sub
End Class
