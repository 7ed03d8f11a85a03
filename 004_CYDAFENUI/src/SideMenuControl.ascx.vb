''' <summary>
''' Its Load handler is empty, so this code-behind runs nothing when the control loads.
''' </summary>
Public Class SideMenuControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
