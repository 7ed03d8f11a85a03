Imports System.Web.UI

Partial Class CaseStudyDeleteControl
    Inherits UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' fill the hidden field with the item id
            txtID.Value = Request.QueryString("id")
            ' fill the label with the item name
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Call Deleteit(CInt(txtID.Value))
    End Sub

    Private Sub Deleteit(ByVal intID As Integer)
        ' initialise the data object to be used
        Dim objCaseStudyEntry As New CYDAFEN.DAL.dbMainCaseStudy

        ' call the delete item function
        If objCaseStudyEntry.DeleteItem(intID, Session("LoginID")) = True Then
            ' redirect to the list page when complete
            Response.Redirect("List.aspx")
        Else
            ' if it fails, display an error message
            divErrorPanel.InnerHtml = "Error deleting CaseStudy item"
        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' determine what page the user came from
        If Request.QueryString("r") = "e" Then
            ' if from the edit page
            Response.Redirect("edit1.aspx?id=" & txtID.Value)
        Else
            ' if from the list page
            Response.Redirect("List.aspx")
        End If

    End Sub
End Class
