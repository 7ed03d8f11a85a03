' Edits or creates a value record. The page text comes from the "ValueAdminEdit" record. On a
' first load with a nonzero id, the form is filled from the database and the name box is locked.
' The record id is carried across postbacks in txtID. Save passes that id, the text and the
' session's LoginID to SaveItem, shows a message for result 1 or 2, and otherwise redirects to
' List.aspx.
Imports CYDAFEN.Entities

Partial Class ValueEdit
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dbmain As New DAL.dbMainPage
        Dim entmain As entMainPage

        entmain = dbmain.GetPageDetails("ValueAdminEdit")
        Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entmain.PageTitle
        divContent.InnerHtml = entmain.PageContent
        MetaName = entmain.PageMetaName
        MetaContent = entmain.PageMetaContent

        ' Only on first load, so that postbacks keep the user's edits instead of reloading them
        ' from the database.
        If IsPostBack = False Then
            ' A missing or zero id means a new value, so the name stays editable.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                txtValueName.Enabled = True
            Else
                txtValueName.Enabled = False
                GetDetails(CInt(Request.QueryString("id")))
            End If
        End If
    End Sub

    Private Sub GetDetails(ByVal intID As Integer)
        Dim dbValue As New DAL.dbMainValue
        Dim entValue As entMainValue = dbValue.GetItem(intID)
        txtID.Value = CStr(entValue.ValueID)
        txtValueName.Text = entValue.ValueDesc
        txtValueText.Text = entValue.Valuetext
    End Sub


    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim dbValue As New DAL.dbMainValue
        Dim intValueID As Integer

        ' An empty txtID, as left for a new value, is saved with id 0.
        If txtID.Value = "" Then
            intValueID = 0
        Else
            intValueID = CInt(txtID.Value)
        End If

        'send to db
        Select Case dbValue.SaveItem(intValueID, txtValueText.Text, CInt(Session("LoginID")))
            Case 0
                Response.Redirect("List.aspx")
            Case 1
                'sent a message out on the divErrorPanel
                divErrorPanel.InnerHtml = "Error saving Value"
            Case 2
                'sent a message out on the divErrorPanel
                divErrorPanel.InnerHtml = "Valuename already exists"
            Case Else
                Response.Redirect("List.aspx")
        End Select
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Response.Redirect("List.aspx")
    End Sub
End Class
