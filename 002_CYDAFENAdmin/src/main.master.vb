''' <summary>
''' Guards every page that uses this master. Unless the requested path contains "login.aspx", a
''' session without a non-empty LoginFullName is sent to the login page; only a successful login
''' sets that value.
''' </summary>
Public Class main
    Inherits System.Web.UI.MasterPage

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents Table2 As Global.System.Web.UI.WebControls.Table
    Protected WithEvents TableRow2 As Global.System.Web.UI.WebControls.TableRow
    Protected WithEvents divleftcol As Global.System.Web.UI.WebControls.TableCell
    Protected WithEvents leftcol1 As Global.CYDAFEN.Admin.leftcol
    Protected WithEvents divcontainer As Global.System.Web.UI.WebControls.TableCell
    Protected WithEvents ContentPlaceHolder1 As Global.System.Web.UI.WebControls.ContentPlaceHolder

    Private objGlobals As TheGlobals = New TheGlobals

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' InStr returns 0 when the text is absent, and lowering the path makes the match
        ' case-insensitive. Logout.aspx does not match, so it stays guarded.
        If InStr(Me.Page.Request.CurrentExecutionFilePath.ToLower, "login.aspx") = 0 Then
            If Me.Session("LoginFullName") Is Nothing OrElse Me.Session("LoginFullName").ToString = "" Then
                Me.Response.Redirect("~/login.aspx")
            End If
        End If

    End Sub

End Class
