Partial Public Class NLEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On first load only. An empty or zero id means a new recipient, so there is no delete and
        ' no lookup; the empty test comes first so the numeric compare never sees an empty string.
        If IsPostBack = False Then
            'get the value
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                'hide the delete
                btnDelete.Visible = False
            Else
                'show the delete
                btnDelete.Visible = True
                GetDetails(Request.QueryString("id"))
            End If
        End If
    End Sub
    Private Sub GetDetails(ByVal intNLRID As Integer)
        Dim objdbs As New CYDAFEN.DAL.dbMainNLR

        'get a populated object of data
        Dim objItem As Entities.entMainNewsLetterRecipients

        objItem = objdbs.GetItem(intNLRID)

        'get the details
        txtID.Value = objItem.NLRID
        ' The name is only held here so a save writes it back unchanged.
        txtName.Value = objItem.RecipientName
        txtEmail.Text = objItem.RecipientEmail
    End Sub
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        'Delete it
        ' r=e makes the delete screen's Back button return here.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtEmail.Text) & "&r=e")
    End Sub
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim intResult As Integer
        Dim intNLRID As Integer

        Dim objdbs As New CYDAFEN.DAL.dbMainNLR
        ' An empty id, as when adding, is sent as 0.
        If txtID.Value = "" Then
            intNLRID = 0
        Else
            intNLRID = txtID.Value
        End If
        intResult = objdbs.SaveItem(intNLRID, txtName.Value, txtEmail.Text, Session("LoginID"))

        Select Case intResult
            Case CYDAFEN.DAL.dbMainNLR.eSave.saved
                'Saved returns to the list page
                Response.Redirect("List.aspx")
            Case CYDAFEN.DAL.dbMainNLR.eSave.error
                'display error message
                divErrorPanel.InnerHtml = "Error saving newsletter recipient details"
            Case Else
                'Any other result returns to the list page
                Response.Redirect("List.aspx")
        End Select
    End Sub
    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Response.Redirect("List.aspx")
    End Sub

End Class
