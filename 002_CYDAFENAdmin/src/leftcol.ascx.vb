Partial Class leftcol
Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Runs on each load of the control and turns on the navigation links that match the role code
    ''' in session key LoginType; it only sets links visible, never hides any.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Role codes are compared as strings: "0" gets every link, "2" a subset and "3" none
        ' beyond logout.
        If Session("LoginType") = "0" Then
            ' ADMINISTRATOR
            ' make areas visible
            lnkMainPages.Visible = True
            lnkCatalogue.Visible = True
            lnkMessageAdmin.Visible = True
            lnkValueAdmin.Visible = True
            lnkLogout.Visible = True
            lnkUserAdmin.Visible = True
            lnkCaseStudies.Visible = True
            lnkTestimonials.Visible = True
            lnkNewsArticles.Visible = True
            lnkNewsletter.Visible = True
            lnkEnquiries.Visible = True
        ElseIf Session("LoginType") = "2" Then
            ' MANAGER
            ' make areas visible
            lnkUserAdmin.Visible = True
            lnkCaseStudies.Visible = True
            lnkNewsArticles.Visible = True
            lnkNewsletter.Visible = True
            lnkEnquiries.Visible = True
        ElseIf Session("LoginType") = "3" Then
            ' CONTRIBUTOR
        Else
            ' Reached for any LoginType value other than "0", "2" or "3".
            lnkHome.Visible = True
        End If

        ' Set after the branches so every role, including the unmatched case, gets the logout
        ' link.
        lnkLogout.Visible = True

    End Sub

End Class
