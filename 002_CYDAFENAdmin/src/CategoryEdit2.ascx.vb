''' <summary>
''' Runs a category edit form: on first load it fills hidden id and parent fields from the query
''' string or, for an existing category, from the data layer; Delete and Back then redirect using
''' those stored fields.
''' </summary>
Public Class CategoryEdit2Control
  Inherits System.Web.UI.UserControl

  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Set on every request, postbacks included, from the current query-string id.
    hypPage2.NavigateUrl = "~/CategoryAdmin/edit.aspx?id=" & Request.QueryString("id")
    If Not IsPostBack Then
      ' An id of 0 or no id means a new category, so Delete is hidden; with no cid the parent is
      ' the top level (0), otherwise it comes from "cid".
      If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
        btnDelete.Visible = False
        If Request.QueryString("cid") = "" Then
          txtParentCategory.Value = 0
        Else
          txtParentCategory.Value = Request.QueryString("cid")
        End If
      Else
        btnDelete.Visible = True
        GetDetails(Request.QueryString("id"))
      End If

    End If

  End Sub

  ''' <summary>
  ''' Copies the stored category's id, name and parent into the form; reached only for a nonzero id.
  ''' </summary>
  Private Sub GetDetails(ByVal intCategoryID As Integer)
    Dim myDbs = New DAL.dbMainCategory
    Dim myEntity As Entities.entmainCategory = myDbs.GetItem(intCategoryID)
    With myEntity
      txtID.Value = .CategoryID
      txtName.Text = .CategoryName


      txtParentCategory.Value = .ParentCategoryID


    End With


  End Sub

  Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click

    ' The name is URL-encoded since it is free text that could break the query string.
    Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtName.Text) & "&cid=" & txtParentCategory.Value & "&r=e")
  End Sub

  Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click

    ' Returns to the parent's list, e.g. a top-level category gives List.aspx?cid=0.
    Response.Redirect("List.aspx?cid=" & txtParentCategory.Value)
  End Sub

  Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
  End Sub

End Class
