' Confirms and deletes one testimonial. The id and display name come from the query string on
' first load. The delete button passes the id and the session login to DeleteItem and returns to
' the list on success. Back returns to the edit page or to the list, depending on the r flag.
Imports CYDAFEN.DAL

Public Class TestimonialDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The hidden field's string value is converted to Integer when it is passed to Deleteit.
        Deleteit(txtID.Value)
    End Sub
    Private Sub Deleteit(ByVal intID As Integer)
        Dim dbTestimonial As New dbMainTestimonial
        If dbTestimonial.DeleteItem(intID, Session("LoginID")) = True Then
            Response.Redirect("List.aspx")
        Else
            divErrorPanel.InnerHtml = "Error deleting Testimonial item"
        End If
    End Sub
    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' r=e is set by the edit page's delete button, so Back reopens that same item's edit page.
        If Request.QueryString("r") = "e" Then Response.Redirect("edit1.aspx?id=" & Me.txtID.Value) Else Response.Redirect("List.aspx")
    End Sub
End Class
