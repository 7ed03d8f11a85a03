Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Partial Class UserEdit2Control
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Query flag n=1 keeps the user on this page until a password is entered; otherwise the page
    ''' acts as an optional password step.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.QueryString("n") = 1 Then
            ' The first-page link keeps n=1 so the flag survives moving between the two edit
            ' pages.
            hypPage1.NavigateUrl = "~/UserAdmin/edit.aspx?id=" & Request.QueryString("id") & "&n=1"

        Else
            hypPage1.NavigateUrl = "~/UserAdmin/edit.aspx?id=" & Request.QueryString("id")

        End If
        ' The error panel is hidden on every load, so only a handler running in this request can
        ' show it.
        divErrorList.Visible = False
        If IsPostBack = False Then
            ' Details load only on the first request with a non-empty, nonzero id; later postbacks
            ' keep the values already in the controls.
            If Not Request.QueryString("id") = "" AndAlso Not Request.QueryString("id") = 0 Then
                GetDetails(CInt(Request.QueryString("id")))
            Else

            End If
        End If
    End Sub

    Private Sub GetDetails(ByVal intLoginID As Integer)
        Dim db As New dbMainUser
        Dim entity As entMainLoginDetails
        entity = db.GetItem(intLoginID)
        ' The hidden txtID holds the login id that btnSave_click later passes to SaveItemPassword.
        txtID.Value = entity.LoginID
        txtName.Text = entity.LoginName
    End Sub
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' When both boxes are blank, the password is left unchanged, which is refused only in n=1
        ' mode.
        If txtPassword.Text = "" And txtPassword2.Text = "" Then
            If Request.QueryString("n") = 1 Then
                divErrorList.Visible = True
                divErrorList.InnerHtml = "You must enter a password before the user will be able to log in"

            Else
                Response.Redirect("List.aspx")
            End If
        Else
            If Not txtPassword.Text = txtPassword2.Text Then
                divErrorList.Visible = True
                divErrorList.InnerHtml = "The password and re-entered password must match"

            Else
                Dim db As New dbMainUser
                ' A result of 1 shows an error and keeps the page open; 0 or any other value goes
                ' to the list.
                Select Case db.SaveItemPassword(CInt(txtID.Value), txtPassword.Text)
                    Case 0
                        Response.Redirect("List.aspx")
                    Case 1
                        divErrorList.Visible = True
                        divErrorList.InnerHtml = "Error saving password"
                    Case Else
                        Response.Redirect("List.aspx")
                End Select
            End If
        End If

    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' With n=1, Back is blocked just like Exit, so the password must be set first.
        If Request.QueryString("n") = 1 Then
            divErrorList.Visible = True
            divErrorList.InnerHtml = "You must enter a password before the user will be able to log in"
        Else
            Response.Redirect("edit.aspx?id=" & Request.QueryString("id"))
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If Request.QueryString("n") = 1 Then
            divErrorList.Visible = True
            divErrorList.InnerHtml = "You must enter a password before the user will be able to log in"
        Else
            Response.Redirect("list.aspx")
        End If
    End Sub
End Class
