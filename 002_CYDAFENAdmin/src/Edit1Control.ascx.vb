' Edits the first page of a testimonial record: headline, date and active flag. Page_Load points
' the page 2 and page 3 links at the query-string id and, on first load with a nonzero id, fills
' the fields from the stored record. Saving passes the fields to SaveItemPage1, rebuilds the case
' study XML file on success, then redirects to the list or to page 2. Delete hands off to
' Delete.aspx, which can return here.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Public Class TestimonialEdit1Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        hypPage2.NavigateUrl = "~/TestimonialAdmin/edit2.aspx?id=" & Request.QueryString("id")
        hypPage3.NavigateUrl = "~/TestimonialAdmin/edit3.aspx?id=" & Request.QueryString("id")
        If Not IsPostBack Then

            ' An empty or zero id means a new item, so there is nothing to delete and page 2 stays
            ' disabled until the first save.
            If Request.QueryString("id") = "" OrElse CDbl(Request.QueryString("id")) = 0 Then
                btnDelete.Visible = False
                hypPage2.Enabled = False
            Else
                btnDelete.Visible = True
                GetDetails(Request.QueryString("id"))
            End If
        End If
    End Sub
    Private Sub GetDetails(ByVal intCaseStudyID As Integer)
        Dim dbTestimonial As New dbMainTestimonial
        Dim entItem As entMainTestimonial = dbTestimonial.GetItem(intCaseStudyID)
        ' The hidden field carries the id across postbacks; both save and delete read it back.
        txtID.Value = entItem.CaseStudyID
        txtCaseStudyHeadline.Text = entItem.CaseStudyHeadline
        txtDate.Text = entItem.CaseStudyDate
        ' Active is stored as the integer 1 or 0, so 1 maps to checked and anything else to
        ' unchecked.
        If entItem.Active = 1 Then
            chkActive.Checked = True
        Else
            chkActive.Checked = False
        End If
    End Sub
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The headline is URL-encoded as idtext for the confirmation page, and r=e lets that
        ' page's Back button return here.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtCaseStudyHeadline.Text) & "&r=e")
    End Sub
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click, btnExit.Click
        Dim intTestimonialID As Integer
        Dim intSavedID As Integer
        Dim dbTestimonial As New dbMainTestimonial
        If txtID.Value = "" Then
            intTestimonialID = 0
        Else
            intTestimonialID = CInt(txtID.Value)
        End If

        divErrorPanel.InnerHtml = ""
        ' SaveItemPage1 returns the saved id, and a return of 0 is treated as failure.
        intSavedID = dbTestimonial.SaveItemPage1(intTestimonialID, txtCaseStudyHeadline.Text, "", txtDate.Text, IIf(chkActive.Checked, 1, 0), Session("LoginID"), 0)
        Select Case intSavedID
            Case 0
                divErrorPanel.InnerHtml = "Error saving case study"
            Case Else
                Dim m As New miscFunctions
                m.BuildCaseStudyXMLFile()
                intTestimonialID = intSavedID

                Select Case intTestimonialID
                    Case 0
                        divErrorPanel.InnerHtml = "Error saving case study categories"
                    Case Else
                        ' Exit goes back to the list, while Save & Next continues to page 2; for
                        ' example, saved id 42 leads to edit2.aspx?id=42.
                        If sender.id = "btnBack" Or sender.id = "btnExit" Then
                            Response.Redirect("list.aspx")
                        Else
                            Response.Redirect("edit2.aspx?id=" & intTestimonialID)
                        End If
                End Select
        End Select
    End Sub
End Class
