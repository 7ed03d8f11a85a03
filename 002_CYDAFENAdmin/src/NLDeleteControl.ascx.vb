' Confirms and deletes one newsletter recipient. On first load it keeps the query-string id in a
' hidden field and shows the encoded display text. Delete sends that id and the session login id
' to the data layer, then goes to the list on success or shows an error. Back goes to the edit
' page or the list.
Partial Public Class NLDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            txtID.Value = Request.QueryString("id")
            ' The text comes straight from the query string, so it is encoded before being shown
            ' as label content.
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        'delete item
        Deleteit(txtID.Value)
    End Sub

    Private Sub Deleteit(ByVal intID As Integer)
        'perform delete
        Dim objdbs As New CYDAFEN.DAL.dbMainNLR()
        Dim blnDeleted As Boolean

        blnDeleted = objdbs.DeleteItem(intID, Session("LoginID"))

        If blnDeleted = True Then
            'redirect to list page
            Response.Redirect("List.aspx")
        Else
            'display error message
            divErrorPanel.InnerHtml = "Error deleting newsletter recipient"
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        ' The edit screen adds r=e to its delete link, so Back returns to that record's edit page.
        ' A missing or other value goes to the list.
        If Request.QueryString("r") = "e" Then
            Response.Redirect("Edit.aspx?id=" & txtID.Value)
        Else
            Response.Redirect("List.aspx")
        End If
    End Sub

End Class
