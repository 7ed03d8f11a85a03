' Confirms and deletes a category: the first load copies the query-string id, name and parent id
' into fields, and Delete passes them with the session login to dbMainCategory.DeleteItem.
Option Explicit On 
Option Strict On

Imports System.Data.SqlClient
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Partial Class CategoryDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Postbacks keep the hidden-field values instead of rereading the query string.
        If Not IsPostBack Then

            txtID.Value = Request.QueryString("id")
            ' HTML-encoded because query-string text goes straight into markup.
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
            txtParentCategory.Value = Request.QueryString("cid")

        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' CInt throws if the hidden field is empty or non-numeric.
        Deleteit(CInt(txtID.Value))
    End Sub

    Private Sub Deleteit(ByVal intID As Integer)
        Dim db As New dbMainCategory

        If db.DeleteItem(intID, CInt(txtParentCategory.Value), CInt(Session("LoginID"))) Then
            Response.Redirect("List.aspx?cid=" & Request.QueryString("cid"))
        Else
            divErrorPanel.InnerHtml = "Error deleting Category item"
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        ' r=e returns to this item's edit page, and anything else returns to the unfiltered list.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("Edit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("List.aspx")
        End If
    End Sub
End Class
