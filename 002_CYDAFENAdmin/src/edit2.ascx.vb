' Second page of a three-page testimonial editor: it loads one testimonial by the query-string id
' into form fields, holds that id in a hidden field across postbacks, and links to pages one and
' three. Saving writes the fields through dbMainTestimonial and then redirects based on the button
' pressed.
Imports System.Web.UI
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Partial Public Class TestimonialEdit2Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        hypPage1.NavigateUrl = "~/TestimonialAdmin/edit1.aspx?id=" & Request.QueryString("id")
        hypPage3.NavigateUrl = "~/TestimonialAdmin/edit3.aspx?id=" & Request.QueryString("id")

        If Not IsPostBack Then
            GetDetails(Request.QueryString("id"))
        End If

        ' This runs after GetDetails, so on the first request txtID already holds the loaded id.
        btnBack.NavigateUrl = "~/TestimonialAdmin/edit1.aspx?id=" & txtID.Value
    End Sub

    ''' <summary>
    ''' The Integer parameter receives the raw query-string text, so a missing or non-numeric id
    ''' fails conversion before any lookup.
    ''' </summary>
    Private Sub GetDetails(ByVal intCaseStudyID As Integer)
        Dim dbExp As New dbMainTestimonial
        Dim entExp As entMainTestimonial = dbExp.GetItem(intCaseStudyID)

        With entExp
            txtID.Value = .CaseStudyID
            txtCaseStudyHeadline.Text = .CaseStudyHeadline
            txtTestimonial.Text = .Testimonial
            txtTestimonialSignature.Text = .TestimonialSignature
        End With

    End Sub
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' The headline is URL-encoded so spaces or ampersands cannot break the query string.
        Response.Redirect("Delete.aspx?id=" + txtID.Value + "&idtext=" + Server.UrlEncode(txtCaseStudyHeadline.Text) + "&r=e")
    End Sub
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click, btnExit.Click


        Dim returnCode As Integer

        Dim dbExp As New dbMainTestimonial

        divErrorPanel.InnerHtml = ""

        returnCode = dbExp.SaveItemPage2(txtID.Value, txtTestimonial.Text, txtTestimonial.Text, txtTestimonialSignature.Text, Session("LoginID"))

        ' A return code of zero keeps the user here with the message; any other value redirects.
        Select Case returnCode
            Case 0
                divErrorPanel.InnerHtml = "Error saving testimonial"
            Case Else
                If sender.id = "btnBack" Then
                    Response.Redirect("edit1.aspx?id=" + txtID.Value)
                Else
                    If sender.id = "btnExit" Then
                        Response.Redirect("list.aspx")
                    Else
                        Response.Redirect("edit3.aspx?id=" + txtID.Value)
                    End If
                End If
        End Select

    End Sub

End Class
