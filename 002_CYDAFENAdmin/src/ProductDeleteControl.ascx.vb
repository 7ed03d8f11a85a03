Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security
Imports CYDAFEN.DAL



''' <summary>
''' Confirms and carries out the deletion of one product or, when the query string has type=C, one
''' training course. On the first request the item id and the HTML-encoded display name come from
''' the query string into the form. The delete button passes that id, the query-string cid and the
''' session LoginID to dbMainProduct.DeleteItem. Success redirects to the matching list page, and
''' failure shows a message in the error panel. The back button returns to the edit page when r=e,
''' and otherwise to the list.
''' </summary>
Public Class ProductDeleteControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' The id is stored in a form field only on the first request so that it survives
            ' postbacks, where the delete and back handlers read it back.
            txtID.Value = Request.QueryString("id")
            lblName.Text = Server.HtmlEncode(Request.QueryString("idtext"))
        End If

        ' This runs on every load, not only the first, so the course heading and the session flag
        ' are set again after each postback.
        If Request.QueryString("type") = "C" Then
            Session("txtProductType") = "C"
            lblNameHeader.Text = "Training course to be deleted"
        End If
    End Sub

#Region "Delete"
    '-------------------------------------------------------
    ' Clicked on Delete Click
    '-------------------------------------------------------
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' The id string is converted implicitly to Integer, and Convert.ToInt32 gives 0 when cid
        ' is absent from the query string.
        Deleteit(txtID.Value, Convert.ToInt32(Request.QueryString("cid")))
    End Sub

    '-------------------------------------------------------
    ' Delete
    '-------------------------------------------------------
    Private Sub Deleteit(ByVal intID As Integer, ByVal intCategoryID As Integer)

        Dim db As New dbMainProduct

        ' A redirect happens only when DeleteItem returns True; otherwise the user stays on this
        ' page and sees the error text.
        If db.DeleteItem(intID, intCategoryID, Session("LoginID")) = True Then
            If Request.QueryString("type") = "C" Then
                Response.Redirect("listCourse.aspx")
            Else
                Response.Redirect("list.aspx")
            End If
        Else
            If Request.QueryString("type") = "C" Then
                divErrorPanel.InnerHtml = "Error deleting training course"
            Else
                divErrorPanel.InnerHtml = "Error deleting product"
            End If
        End If
    End Sub
#End Region

#Region "Back"
    '-------------------------------------------------------
    ' Clicked on back Click
    '-------------------------------------------------------
    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        If Request.QueryString("r") = "e" Then
            If Request.QueryString("type") = "C" Then
                Response.Redirect("editCourse.aspx?id=" + txtID.Value)
            Else
                Response.Redirect("edit1.aspx?id=" + txtID.Value)
            End If

        Else
            If Request.QueryString("type") = "C" Then
                Response.Redirect("listCourse.aspx")
            Else
                Response.Redirect("list.aspx")
            End If
        End If
    End Sub
#End Region

End Class
