' Runs the first page of a multi-page case study editor. On the first request, the id query value
' decides the mode. An empty or zero id starts a new item, which hides delete and disables the
' page 2 link. Any other id loads the stored record into the form. Saving checks the summary,
' saves through the data layer, rebuilds the case study XML file, and then redirects to the list
' or to page two. Delete only passes the ID and the headline on to a confirmation page.
Partial Class CaseStudyEdit1Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        hypPage2.NavigateUrl = "~/CaseStudyAdmin/edit2.aspx?id=" & Request.QueryString("id")
        hypPage3.NavigateUrl = "~/CaseStudyAdmin/edit3.aspx?id=" & Request.QueryString("id")

        txtCaseStudySummary.BaseHref = System.Configuration.ConfigurationManager.AppSettings("BaseHref") & "CaseStudyAdmin"
        txtCaseStudySummary.BasePath = System.Configuration.ConfigurationManager.AppSettings("BasePath")


        ' Fields are filled only on the first request, so on postback the user's edits are not
        ' overwritten by the stored values.
        If IsPostBack = False Then

            Dim newItem As Integer
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                'new item
                newItem = 1
            Else
                newItem = 0
            End If

            If newItem <> 0 Then
                'new item
                btnDelete.Visible = False
                hypPage2.Enabled = False

            Else

                btnDelete.Visible = True
                GetDetails(CInt(Request.QueryString("id")))

            End If


        End If
    End Sub

    Private Sub GetDetails(ByVal intCaseStudyID As Integer)

        Dim objdata As New DAL.dbMainCaseStudy

        Dim objItem As Entities.entMainCaseStudy = objdata.GetItem(intCaseStudyID)

        ' The hidden field carries the ID across postbacks; save and delete read it instead of the
        ' query string.
        txtID.Value = objItem.CaseStudyID

        txtCaseStudyHeadline.Text = objItem.CaseStudyHeadline
        txtCaseStudySummary.Value = objItem.CaseStudySummary
        txtDate.Text = objItem.CaseStudyDate

        ' Only a stored value of 1 checks the box; any other value leaves it unchecked.
        If objItem.Active = 1 Then
            chkActive.Checked = True
        Else
            chkActive.Checked = False
        End If

    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'delete will show page that will allow user to delete item or cancel deletion.
        ' Nothing is deleted here. The confirmation page receives the ID and the headline.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtCaseStudyHeadline.Text) & "&r=e")

    End Sub


    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click, btnExit.Click

        Dim itemID As Integer
        Dim rtn As Integer
        Dim dbCaseStudy As New DAL.dbMainCaseStudy

        Dim sum As String = txtCaseStudySummary.Value.ToString
        Dim categoryID As Integer

        'check summary string is not blank, empty paragraph tags included
        If (Len(Replace(Replace(sum, "<p>", ""), "</p>", "")) <= 0) Then
            CustomValidator1.IsValid = False
            CustomValidator1.ErrorMessage = "Case study summary - can not be blank"
            Exit Sub
        Else
            ' Every paragraph tag is removed from the saved summary, not just the outer pair.
            sum = Replace(sum, "<p>", "")
            sum = Replace(sum, "</p>", "")
        End If


        ' An empty hidden ID means a new item, which is saved with ID 0.
        If txtID.Value = "" Then
            itemID = 0
        Else
            itemID = CInt(txtID.Value)
        End If

        divErrorPanel.InnerHtml = ""
        ' The checkbox is stored as 1 or 0, and the session login value is converted to an
        ' integer.
        rtn = dbCaseStudy.SaveItemPage1(itemID, txtCaseStudyHeadline.Text, sum, txtDate.Text, IIf(chkActive.Checked = True, 1, 0), CInt(Session("LoginID")), 0)

        ' A return of 0 means the save failed; any other value is used as the item's ID in the
        ' redirect.
        Select Case rtn
            Case 0
                divErrorPanel.InnerHtml = "Error saving case study"

            Case Else

                Dim f As New miscFunctions
                f.BuildCaseStudyXMLFile()

                itemID = rtn
                categoryID = rtn


                'check category selected
                Select Case categoryID
                    Case 0
                        divErrorPanel.InnerHtml = "Error saving case study categories"
                    Case Else

                        'ok to go to next page
                        If sender.id = "btnBack" Or sender.id = "btnExit" Then
                            Response.Redirect("list.aspx")
                        Else
                            Response.Redirect("edit2.aspx?id=" & itemID)
                        End If

                End Select
        End Select

    End Sub

End Class
