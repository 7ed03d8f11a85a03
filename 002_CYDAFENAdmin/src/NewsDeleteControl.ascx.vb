' Confirms deletion of a news item: the first load keeps the query-string id in a hidden field and
' shows the HTML-encoded name, Delete removes the item through dbMainNews with the session login
' id, and Back returns to the editor or the list.
Imports CYDAFEN.DAL

Partial Class NewsDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Filled only on the first request, so later postbacks use the hidden field's posted id.
        If Not IsPostBack Then
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Deleteit(CInt(txtID.Value))
    End Sub

    Private Sub Deleteit(ByVal intID As Integer)
        Dim db As New dbMainNews
        ' On success the user leaves for the list; otherwise the page stays with an error message.
        If db.DeleteItem(intID, CInt(Session("LoginID"))) Then
            Response.Redirect("List.aspx")
        Else
            divErrorPanel.InnerHtml = "Error deleting news item"
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' An "r" value of "e" means the user came from the editor, so Back reopens that item
        ' there.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("edit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("List.aspx")
        End If
    End Sub
End Class
