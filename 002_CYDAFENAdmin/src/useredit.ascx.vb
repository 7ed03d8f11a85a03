Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class UserEditControl
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' The page-2 link is rebuilt on every request, including postbacks, and carries the id plus
    ''' n=1 when the incoming request had it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.QueryString("n") = 1 Then
            hypPage2.NavigateUrl = "~/UserAdmin/edit2.aspx?id=" & Request.QueryString("id") & "&n=1"
        Else
            hypPage2.NavigateUrl = "~/UserAdmin/edit2.aspx?id=" & Request.QueryString("id")
        End If

        If Not IsPostBack Then
            ' The dropdown must be filled before GetDetails runs, because GetDetails selects the
            ' stored user type by value among these items.
            PopulateddlUserType()
            ' An empty or zero id means a new user: there is no delete button or password section,
            ' and the login name is editable; an existing user's name is locked.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                btnDelete.Visible = False
                divPWD.Visible = False
                txtName.Enabled = True
            Else
                btnDelete.Visible = True
                txtName.Enabled = False
                GetDetails(CInt(Request.QueryString("id")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The loaded id is put in the hidden txtID, which btnSave_click later reads to decide which
    ''' record to save.
    ''' </summary>
    Private Sub GetDetails(ByVal intLoginID As Integer)
        Dim oDB As New DAL.dbMainUser
        Dim oEntity As Entities.entMainLoginDetails
        oEntity = oDB.GetItem(intLoginID)

        txtID.Value = CStr(oEntity.LoginID)
        txtName.Text = oEntity.LoginName
        txtFirstName.Text = oEntity.Firstname
        txtSurname.Text = oEntity.Surname
        ddlUserType.Items.FindByValue(oEntity.LoginType).Selected = True
        ' Only a stored value of 1 checks the active radio; any other value clears it.
        If oEntity.Active = 1 Then radActive.Checked = True Else radActive.Checked = False
    End Sub

    Private Sub PopulateddlUserType()
        Dim oDB As New DAL.dbMainFunctions
        Dim oItem As Entities.entMainDropDown
        Dim oItems As List(Of Entities.entMainDropDown)
        Dim liItem As ListItem
        oItems = oDB.GetDropDownReferenceUsertypes()
        For Each oItem In oItems
            liItem = New ListItem
            liItem.Text = oItem.TextDisplay
            liItem.Value = oItem.DropDownValue
            ddlUserType.Items.Add(liItem)
        Next
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The login name is URL-encoded so the delete page can show it, and r=e makes that page's
        ' back button return here.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtName.Text) & "&r=e")
    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oDB As New DAL.dbMainUser
        Dim intID As Integer
        ' A new user has an empty hidden id, which is sent to SaveItem as 0.
        If txtID.Value = "" Then intID = 0 Else intID = CInt(txtID.Value)
        ' SaveItem gets the active flag as 1 or 0; results 1 and 2 keep the form open with a
        ' message, and 0 or any other value returns to the list.
        Select Case oDB.SaveItem(intID, txtName.Text, txtFirstName.Text, txtSurname.Text, CInt(ddlUserType.SelectedValue), CInt(IIf(radActive.Checked, 1, 0)), CInt(Session("LoginID")))
            Case 0 ' Added OK
                Response.Redirect("List.aspx")
            Case 1 ' Error
                divErrorPanel.InnerHtml = "Error saving user"
            Case 2
                divErrorPanel.InnerHtml = "Username already exists"
            Case Else
                Response.Redirect("List.aspx")
        End Select
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("List.aspx")
    End Sub

 
End Class
