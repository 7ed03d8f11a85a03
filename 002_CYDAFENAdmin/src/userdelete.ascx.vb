Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class UserDeleteControl
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' On first load the id goes into a hidden field so it survives the delete button's postback,
    ''' and the display name is HTML-encoded before it is shown.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Deleteit(CInt(txtID.Value))
    End Sub

    ''' <summary>
    ''' DeleteItem gets the user id and the session's LoginID; a True result returns to the list,
    ''' otherwise the page stays and shows an error.
    ''' </summary>
    Private Sub Deleteit(ByVal intID As Integer)
        Dim oDB As New DAL.dbMainUser
        If oDB.DeleteItem(intID, CInt(Session("LoginID"))) Then
            Response.Redirect("List.aspx")
        Else
            divErrorPanel.InnerHtml = "Error deleting user"
        End If
    End Sub

    ''' <summary>
    ''' The edit control's delete button adds r=e, so only that path returns to the same user's edit
    ''' page.
    ''' </summary>
    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Request.QueryString("r") = "e" Then
            Response.Redirect("Edit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("List.aspx")
        End If

    End Sub

   
End Class
