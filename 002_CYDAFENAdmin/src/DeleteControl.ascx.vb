Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Public Class EnquiryDeleteControl
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Runs only on the first request, so the id from the query string is stored in the hidden
    ''' txtID field and stays available when the delete or back button posts back. The display text
    ''' is HTML-encoded before it is shown.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Deleteit(txtID.Value)
    End Sub

    ''' <summary>
    ''' Passes the id and the session's LoginID to dbMainEnquiry.DeleteItem. On success the browser
    ''' goes back to the list; otherwise the page stays put and shows an error in divErrorPanel.
    ''' </summary>
    Private Sub Deleteit(ByVal intID As Integer)
        Dim objDb As New dbMainEnquiry()
        Dim blnResult As Boolean = objDb.DeleteItem(intID, Session("LoginID"))
        If blnResult = True Then
            Response.Redirect("list.aspx")
        Else
            divErrorPanel.InnerHtml = "Error deleting Enquiry item"
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' A query value of r=e sends Back to the edit page for the same id; any other value
        ' returns to the list.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("edit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("list.aspx")
        End If
    End Sub
End Class
