' Runs the middle edit page for a case study, between the edit1 and edit3 pages. On first load it
' fetches the record for the query-string id into the form. Save buttons write the body text back
' and redirect according to the clicked button. The hidden ID field, filled once, feeds the back
' link, delete redirect and save call.
Imports System.Configuration

Public Class CaseStudyEdit2Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtCaseStudytext.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "CaseStudyAdmin"
        txtCaseStudytext.BasePath = ConfigurationManager.AppSettings("BasePath")

        hypPage1.NavigateUrl = "~/CaseStudyAdmin/edit1.aspx?id=" & Request.QueryString("id")
        hypPage3.NavigateUrl = "~/CaseStudyAdmin/edit3.aspx?id=" & Request.QueryString("id")

        ' Loading only on the first request keeps posted edits intact, so the save handler reads
        ' the user's text rather than the stored copy.
        If Not IsPostBack Then
            GetDetails(Request.QueryString("id"))
        End If

        ' txtID keeps its value across postbacks, so this link stays correct after saves.
        btnBack.NavigateUrl = "~/CaseStudyAdmin/edit1.aspx?id=" & txtID.Value

    End Sub
    Private Sub GetDetails(ByVal intCaseStudyID As Integer)
        Dim db As New DAL.dbMainCaseStudy
        Dim entCaseStudy As Entities.entMainCaseStudy

        entCaseStudy = db.GetItem(intCaseStudyID)

        With entCaseStudy
            txtID.Value = .CaseStudyID
            txtCaseStudyHeadline.Text = .CaseStudyHeadline
            txtCaseStudytext.Value = .CaseStudyText
        End With
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtCaseStudyHeadline.Text) & "&r=e")

    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click, btnSaveNext.Click
        Dim intStatus As Integer
        Dim db As New DAL.dbMainCaseStudy

        divErrorPanel.InnerHtml = ""
        ' Only the body text is saved here, with two empty strings. A status of 0 means failure.
        intStatus = db.SaveItemPage2(CInt(txtID.Value), _
                txtCaseStudytext.Value.ToString(), _
                "", _
                "", _
                Session("LoginID"))

        Select Case intStatus
            Case 0
                divErrorPanel.InnerHtml = "Error saving case study"
            Case Else
                If sender.id = "btnBack" Then
                    Response.Redirect("edit1.aspx?id=" & txtID.Value)
                    Exit Sub
                End If
                ' The exit button returns to the list. Save-and-next falls through to edit3.
                If sender.id = "btnExit" Then
                    Response.Redirect("list.aspx")
                    Exit Sub
                End If
                Response.Redirect("edit3.aspx?id=" & txtID.Value)
        End Select

    End Sub

End Class
