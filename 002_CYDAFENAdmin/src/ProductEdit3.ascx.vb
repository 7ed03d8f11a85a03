' Edits a product's thumbnail image and top-level categories. On first load it reads the product
' named by the "id" query value, fills the name, the thumbnail preview and a hidden copy of the
' image name, and loads the category selector. The hidden txtID then carries the id through
' postbacks. On save, the thumbnail is removed, replaced by an upload or kept, and the product's
' image is stored before its categories. The page then redirects to the list or reloads itself.
Imports System.IO
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Public Class ProductEdit3Control
    Inherits System.Web.UI.UserControl

#Region " Declarations "

    Protected WithEvents hypPage1 As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents divctlContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divErrorPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents valEditSave As Global.System.Web.UI.WebControls.ValidationSummary
    Protected WithEvents txtID As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lblProductname As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtProductName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ctlCategories As Global.CYDAFEN.Admin.SelectorBox
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkRemoveProdCatalogue As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtThumbnail As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents filThumbnail As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkRemoveThumbnailImage As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents imgThumbnail As Global.System.Web.UI.WebControls.Image
    Protected WithEvents btnBack As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents btnDelete As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSaveNext As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnExit As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnCancel As Global.System.Web.UI.WebControls.HyperLink

#End Region

    ''' <summary>
    ''' The hypPage1 link is rebuilt on every request, but the fields and selector are filled only
    ''' on the first request. Postbacks rely on the controls' view state to keep their values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        hypPage1.NavigateUrl = "~/ProductAdmin/edit1.aspx?id=" & Request.QueryString("id")

        If Not IsPostBack Then
            If Request.QueryString("id") <> "" Then
                ' CInt throws if "id" is not numeric. With no "id", nothing is loaded and txtID
                ' stays empty.
                GetDetails(CInt(Request.QueryString("id")))

                'prepare selector box "Categories"
                Dim arrItems As ListItemCollection
                Dim arrAlreadySelected As ListItemCollection
                Dim dbCH As dbMainSelectorBox
                dbCH = New dbMainSelectorBox()

                ' The extra " AND ParentCategoryID = 0 " condition limits the choices to
                ' categories with no parent.
                arrItems = dbCH.GetChoices("MainCategory", "CategoryID", "CategoryName", " AND ParentCategoryID = 0 ")
                ' The product's existing category links are read for this id and matched against
                ' arrItems, so the selector opens with its current categories marked.
                arrAlreadySelected = dbCH.GetSelected("MainProduct_Category", "MainProduct_CategoryID", "ProductID", "CategoryID", CInt(Request.QueryString("id")), arrItems, "MainCategory", "CategoryID", "CategoryName")

                ctlCategories.TheChoices = arrItems
                ctlCategories.TheSelected = arrAlreadySelected


            End If
        End If
        ' This runs after GetDetails on first load, so the back link gets the id just stored in
        ' txtID.
        btnBack.NavigateUrl = "~/ProductAdmin/edit1.aspx?id=" & txtID.Value

    End Sub


    ''' <summary>
    ''' txtThumbnail is filled only when the product has an image. btnSave_click falls back to it
    ''' when no new file is uploaded.
    ''' </summary>
    Private Sub GetDetails(ByVal intProductID As Integer)
        Dim db As New dbMainProduct

        Dim obj As entMainProduct = db.GetItem(intProductID)

        txtID.Value = CStr(obj.ProductID)
        txtProductName.Text = obj.ProductName
        '-------------------------------------------
        '          Get Thumbnail Image 
        '-------------------------------------------
        If obj.ThumbImage = "" Then
            ' An empty ThumbImage shows the site's noimage.png placeholder. The hidden field is
            ' left empty, so a later save keeps "" as the image.
            imgThumbnail.ImageUrl = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & "images/noimage.png"
        Else
            Dim strFullPathToProdImage As String = ConfigurationManager.AppSettings("UploadFileURL") & "/images/"
            imgThumbnail.ImageUrl = strFullPathToProdImage & obj.ThumbImage
            txtThumbnail.Value = obj.ThumbImage

        End If

    End Sub
    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click

        ' The product name is URL-encoded so spaces or "&" in it cannot break the query string.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtProductName.Text) & "&r=e")


    End Sub
    ''' <summary>
    ''' Both buttons share this handler, and sender.id picks where to redirect once the save
    ''' succeeds.
    ''' </summary>
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNext.Click, btnExit.Click
        Dim objCls As New miscFunctions

        Dim db As New dbMainProduct
        Dim intSaveResult As Integer

        divErrorPanel.InnerHtml = ""
        Dim boolContinueWithUpload As Boolean = False

        '---------------------------------------------------
        '          file upload for Thumbnail start
        '---------------------------------------------------
        Dim strthumbImageFullPath As String
        ' A ticked remove box wins over any chosen file and saves an empty image name.
        If chkRemoveThumbnailImage.Checked = True Then
            strthumbImageFullPath = ""

            boolContinueWithUpload = True   'Because the checkbox has been marked
        Else
            ' UploadFile returns "" when no file was sent, an error text prefixed with
            ' "LorvatiaError:::", or the stored path.
            strthumbImageFullPath = objCls.UploadFile(filThumbnail, TheGlobals.UploadFileTypes.Image)

            If strthumbImageFullPath = "" Then
                strthumbImageFullPath = txtThumbnail.Value
                boolContinueWithUpload = True
            ElseIf Left(strthumbImageFullPath, 16) = "LorvatiaError:::" Then
                ' The 16-character prefix is cut off, so "LorvatiaError:::Bad type" shows as
                ' "Thumb logo : Bad type". The save is then skipped entirely.
                divErrorPanel.InnerHtml = divErrorPanel.InnerHtml & "Thumb logo : " & Right(strthumbImageFullPath, Len(strthumbImageFullPath) - 16) & "<br />"
                boolContinueWithUpload = False
            Else
                boolContinueWithUpload = True
            End If
        End If
        '---------------------------------------------------
        '          file upload for  Thumb Image    ends
        '---------------------------------------------------

        If boolContinueWithUpload = True Then
            ' Categories are saved only when this call returns 1, and their result then replaces
            ' intSaveResult.
            intSaveResult = db.SaveItemPage3(CInt(txtID.Value), "", "", strthumbImageFullPath, CInt(Session("LoginID")))
            ' The selector joins values with Chr(167), so selected values 3 and 7 are passed as
            ' "3,7".
            If intSaveResult = 1 Then intSaveResult = db.SaveItemCategories(CInt(txtID.Value), Replace(ctlCategories.TheSelectedValuesCSV, Chr(167), ","))
            Select Case intSaveResult
                Case 0
                    '---- some error
                    divErrorPanel.InnerHtml = "Error saving product"
                Case 1
                    '---- saved: exit to the list or reload this last step
                    If sender.id = "btnExit" Then
                        Response.Redirect("list.aspx")
                    Else
                        ' Reloading with the same id makes Page_Load read back what was just
                        ' saved.
                        Response.Redirect("edit3.aspx?id=" & txtID.Value)
                    End If
            End Select
        End If
    End Sub

End Class
