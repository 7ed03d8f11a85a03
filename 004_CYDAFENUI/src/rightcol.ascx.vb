' Shows ucCaseStudy only when the query string has a non-empty catid or cid, or an id exactly
' equal to "1". Otherwise it hides the control.
Partial Class rightcol
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim b As Boolean
        b = 0

        If Request.QueryString("catid") <> "" Then
            b = 1
        End If

        If Request.QueryString("cid") <> "" Then
            b = 1
        End If

        If Request.QueryString("id") = "1" Then
            b = 1
        End If

        ucCaseStudy.Visible = b

    End Sub

End Class
