''' <summary>
''' Authenticates an administrator and caps failed attempts within one session. A first visit resets
''' the session counter LoginCount and loads the "zoneLogin" page record. Each postback runs
''' CheckLogin, which asks DoLoginCheck to test the typed credentials against the user store. On
''' success it writes LoginID, LoginFullName and LoginType into the session and redirects to
''' Default.aspx. The master page then treats a non-empty LoginFullName as logged in.
''' </summary>
Public Class Login
    Inherits BasePage

    Protected WithEvents divContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divContent2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divErrorPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents valEditSave As Global.System.Web.UI.WebControls.ValidationSummary
    Protected WithEvents divFields As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblUID As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtUID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents lblPWD As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPwd As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents btnSubmit As Global.System.Web.UI.WebControls.Button

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Page content is loaded only on the first visit; a postback goes straight to the
        ' credential check.
        If IsPostBack Then
            CheckLogin()
        Else

            Session("LoginCount") = 0

            Dim objDB As New CYDAFEN.DAL.dbMainPage
            Dim objMain As Entities.entMainPage
            objMain = objDB.GetPageDetails("zoneLogin")

            Page.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMain.PageTitle
            divContent.InnerHtml = objMain.PageContent

            Me.MetaName = objMain.PageMetaName
            Me.MetaContent = objMain.PageMetaContent

        End If

    End Sub


    Private Sub CheckLogin()

        If Not DoLoginCheck() Then
            Session("LoginCount") += 1
            ' First failure makes LoginCount 1 and shows 4 attempts remaining, and the fourth
            ' shows 1. The fifth brings it to 5 and takes the disable branch.
            If Session("LoginCount") <= 4 Then
                divErrorPanel.InnerHtml = "Invalid username and password, " & 5 - Session("LoginCount") & " attempts remaining"
            Else
                DisableLogin()
                divErrorPanel.InnerHtml = "Invalid username and password, your login has been disabled, please contact your administrator"
            End If
        Else
            ' A success clears the failure count before leaving the page.
            Session("LoginCount") = 0
            Response.Redirect("Default.aspx")
        End If

    End Sub

    Private Function DoLoginCheck() As Boolean

        Try
            Dim objDB As New CYDAFEN.DAL.dbMainUser
            Dim oLogin As Entities.entMainLoginDetails = objDB.LoginCheck(Me.txtUID.Text, Me.txtPwd.Text)

            ' A LoginID of zero or less from LoginCheck means the credentials did not match.
            If oLogin.LoginID > 0 Then

                Session("LoginID") = oLogin.LoginID
                Session("LoginFullName") = oLogin.Firstname & " " & oLogin.Surname
                ' Trim removes the joining space when one name part is blank; for example, an
                ' empty first name with surname "Smith" gives "Smith".
                Session("LoginFullName") = Trim(Session("LoginFullName"))
                Session("LoginType") = oLogin.LoginType

                Return True

            End If

            Return False

        Catch ex As Exception
            ' A failed lookup is an error, not a wrong password, so it counts no attempt.
            Throw
        End Try

    End Function

    Private Sub DisableLogin()


    End Sub
End Class
