Imports System.Web.UI.WebControls
Partial Class mainPageDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' The id is kept in a hidden field so it is still available on postbacks such as the
            ' Back click.
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        ' When r=e the user returns to the edit page for the same id, and otherwise to the list.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("mainPageedit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("mainPagelist.aspx")
        End If
    End Sub

End Class
