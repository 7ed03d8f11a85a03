' Shows the small home-links block and hides the large one, except on printall.aspx, where both
' keep their markup state.
Partial Public Class NavSide
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.Url.AbsolutePath.Contains("printall.aspx") Then
            Exit Sub
        End If
        divHomeLinksLarge.Visible = False
        divHomeLinksSmall.Visible = True
    End Sub
End Class
