' Loads, edits and saves a category record. Rich-text editor base paths are set from app settings
' on every request. On the first request the category drop-down is filled with active categories,
' then the form is either prepared for a new category (optionally under the parent given by cid)
' or filled from the record named by id. Save resolves the thumbnail, writes every field through
' the category data class and returns to the parent's list. Delete and Back redirect using the
' hidden id and parent values that loading filled in.
Imports System.Configuration
Partial Class CategoryEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'page 2
        hypPage2.NavigateUrl = "~/CategoryAdmin/edit2.aspx?id=" & Request.QueryString("id")
        'set base baths
        txtCaseStudySummary.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        txtCaseStudySummary.BasePath = ConfigurationManager.AppSettings("BasePath")
        txtBulletList.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        txtBulletList.BasePath = ConfigurationManager.AppSettings("BasePath")
        ' Filling only on the first request keeps postbacks from overwriting the user's edits and
        ' from adding the drop-down items a second time.
        if not ispostback then
            Populateddl()
            ' OrElse stops before the numeric test when id is empty, since comparing an empty
            ' string with 0 would fail its conversion.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                txtHiddenStyleID.Value = 0
                btnDelete.Visible = False
                'default text for drop down list
                If Request.QueryString("cid") = "" Then
                    txtParentCategory.Value = 0
                Else
                    txtParentCategory.Value = Request.QueryString("cid")
                    ' Setting SelectedValue to a value not in the list throws, so an unknown or
                    ' inactive parent leaves the default selection.
                    If ddlCategories.Items.FindByValue(Request.QueryString("cid")) IsNot Nothing Then ddlCategories.SelectedValue = Request.QueryString("cid")
                End If
            Else
                btnDelete.Visible = True
                GetDetails(Request.QueryString("id"))
            End If
        End If
    End Sub

    Private Sub Populateddl()
        Dim objCategory As New DAL.dbMainCategory
        Dim aColl As List(Of Entities.entmainCategory)
        ' Only active categories are listed, sorted by name, and each item's value is its
        ' CategoryID.
        aColl = objCategory.GetAll(" AND ( Active = 1  )", " ORDER BY CategoryName")

        For Each aitem In aColl
            ddlCategories.Items.Add(New ListItem(aitem.CategoryName, aitem.CategoryID))
        Next
    End Sub

   

    Private Sub GetDetails(ByVal intCategoryID As Integer)
        Dim dbo As New DAL.dbMainCategory
        Dim objRecord As Entities.entmainCategory
        objRecord = dbo.GetItem(intCategoryID)

        With objRecord
            txtID.Value = .CategoryID
            txtName.Text = .CategoryName
            txtParentCategory.Value = .ParentCategoryID
            txtCaseStudySummary.Value = .CategorySummary
            txtMetaDescription.Text = .MetaDescription
            txtMetaTitleText.Text = .MetaTitleBar
            txtBulletList.Value = .BulletList
            ' A style id of zero or less is stored as 0, so the CInt in save always gets a number.
            If .CategoryStyleID > 0 Then
                txtHiddenStyleID.Value = .CategoryStyleID
            Else
                txtHiddenStyleID.Value = 0
            End If

            ' A top-level category selects itself in the list, and a child selects its parent; an
            ' inactive one is not in the list and selects nothing.
            If .ParentCategoryID = 0 Then
                If ddlCategories.Items.FindByValue(.CategoryID) IsNot Nothing Then ddlCategories.SelectedValue = .CategoryID
            Else
                If ddlCategories.Items.FindByValue(.ParentCategoryID) IsNot Nothing Then ddlCategories.SelectedValue = .ParentCategoryID
            End If

            ' With no thumbnail, a placeholder image is shown and txtThumbnail stays blank, so
            ' saving without an upload keeps the name blank.
            If .ThumbImage = "" Then
                imgThumbnail.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
            Else
                Dim strPath As String = ConfigurationManager.AppSettings("UploadFileURL") & "images/"
                imgThumbnail.ImageUrl = strPath & .ThumbImage
                txtThumbnail.Value = .ThumbImage
            End If

            If .Active = 1 Then chkActive.Checked = True Else chkActive.Checked = False

        End With
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The name is URL-encoded because it is free text.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtName.Text) & "&cid=" & txtParentCategory.Value & "&r=e")
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("List.aspx?cid=" & txtParentCategory.Value)
    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click


        Dim objmisc As New miscFunctions
        Dim intItemID As Integer
        Dim dbo As New DAL.dbMainCategory

        'change blank id to 0
        If txtID.Value = "" Then intItemID = 0 Else intItemID = txtID.Value
        'UPLOAD the files
        Dim strFileThumb As String
        Dim boolContinueWithUpload As Boolean = False   'flag for a valid file 2 upload
        'find out if flagged for removal
        If chkRemoveThumbnailImage.Checked = True Then
            strFileThumb = ""
            boolContinueWithUpload = True
        Else
            strFileThumb = objmisc.UploadFile(filThumbnail, TheGlobals.UploadFileTypes.Image)
            If strFileThumb = "" Then
                strFileThumb = txtThumbnail.Value
                boolContinueWithUpload = True
            ElseIf Left(strFileThumb, 16) = "LorvatiaError:::" Then
                ' The message is appended so earlier errors stay visible. For example, a
                ' 23-character result keeps its last 7 characters after the prefix is dropped.
                divErrorPanel.InnerHtml = divErrorPanel.InnerHtml & "Thumb logo : " & Right(strFileThumb, Len(strFileThumb) - 16) & "<br />"
                boolContinueWithUpload = False
            Else
                boolContinueWithUpload = True
            End If
        End If
        'upload details if no errors
        If boolContinueWithUpload = True Then
            ' A result of 1 shows an error and stays on the page. Every other result returns to
            ' the parent's list. Active is stored as 1 or 0, and the session's LoginID is passed
            ' as the editor.
            Select Case dbo.SaveItem( _
                intItemID, _
                txtName.Text, _
                CInt(txtParentCategory.Value), _
                txtCaseStudySummary.Value.ToString, _
                strFileThumb, _
                IIf(chkActive.Checked, 1, 0), _
                CInt(Session("LoginID")), _
                txtMetaTitleText.Text.ToString, _
                txtMetaDescription.Text.ToString, _
                CInt(txtHiddenStyleID.Value), _
                txtBulletList.Value.ToString _
                )

                Case 0
                    Response.Redirect("List.aspx?cid=" & txtParentCategory.Value)
                Case 1
                    divErrorPanel.InnerHtml = "Error saving category item"
                Case Else
                    Response.Redirect("List.aspx?cid=" & txtParentCategory.Value)
            End Select
          
        End If


    End Sub

End Class
