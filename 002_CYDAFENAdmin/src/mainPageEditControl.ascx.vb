' Edits one main page record. On first load, the id in the query string is passed to GetDetails,
' which reads the record through dbMainPage and fills the editor fields. The hidden txtID and
' txtMainImage fields carry the page ID and the stored image name across the postback to
' btnSave_click. That handler picks the image value (cleared, newly uploaded, or the stored one)
' and sends every field plus the session LoginID to SaveItem.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Configuration


Partial Class mainPageEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'if we dont set the absolute path then images will not show in FCK editor
        txtPageContent.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        txtPageContent.BasePath = ConfigurationManager.AppSettings("BasePath")

        If Not IsPostBack Then

            ' An empty id or an id of 0 leaves the form blank, so txtID stays empty and a later
            ' save passes page ID 0.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
            Else
                GetDetails(Request.QueryString("id"))
            End If

        End If

    End Sub
    Private Sub GetDetails(ByVal intPageID As Integer)

        Dim objdbMainPage As New dbMainPage()
        Dim objentMainPage As entMainPage

        objentMainPage = objdbMainPage.GetItem(intPageID)

        txtID.Value = objentMainPage.PageID
        txtPageTitle.Text = objentMainPage.PageTitle
        txtPageContent.Value = objentMainPage.PageContent
        txtPageMetaName.Text = objentMainPage.PageMetaName
        txtPageMetaContent.Text = objentMainPage.PageMetaContent
        txtMetaTitle.Text = objentMainPage.MetaTitle

        ' With no stored image, a placeholder is shown and txtMainImage stays empty, so a save
        ' without an upload keeps the image empty.
        If objentMainPage.MainImage = "" Then
            imgMainImage.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
        Else
            Dim strFullFilePath As String = ConfigurationManager.AppSettings("UploadFileURL") + "images/"
            imgMainImage.ImageUrl = strFullFilePath & objentMainPage.MainImage
            txtMainImage.Value = objentMainPage.MainImage
        End If

    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objMisc As New miscFunctions
        Dim intPageID As Integer
        Dim objDB As New dbMainPage
        Dim strReturn As String
        Dim bolCanUpdate As Boolean

        If txtID.Value = "" Then
            intPageID = 0
        Else
            intPageID = CInt(txtID.Value)
        End If

        bolCanUpdate = False
        ' Ticking remove saves an empty image name and ignores any file chosen in filMainImage.
        If chkRemoveImage.Checked Then
            strReturn = ""
            bolCanUpdate = True
        Else
            'cal the upload function
            strReturn = objMisc.UploadFile(filMainImage, TheGlobals.UploadFileTypes.Image)

            ' An empty return means no file was stored, so the name kept in txtMainImage is saved
            ' unchanged.
            If strReturn = "" Then
                strReturn = txtMainImage.Value
                bolCanUpdate = True
            Else
                'if there is a file upload error then do not save
                If Left(strReturn, 16) = "LorvatiaError:::" Then
                    divErrorPanel.InnerHtml = Right(strReturn, Len(strReturn) - 16)
                    bolCanUpdate = False
                Else
                    bolCanUpdate = True
                End If

            End If
        End If

        If bolCanUpdate Then
            ' A result of 1 keeps the user on the form with an error; 0 or any other value goes
            ' back to the list.
            Select Case objDB.SaveItem(intPageID, txtPageTitle.Text, txtPageContent.Value.ToString, txtPageMetaName.Text, txtPageMetaContent.Text, txtMetaTitle.Text, strReturn, Session("LoginID"))
                Case 0
                    Response.Redirect("mainPagelist.aspx")
                Case 1
                    divErrorPanel.InnerHtml = "Error saving page details"
                Case Else
                    Response.Redirect("mainPagelist.aspx")
            End Select

        End If
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("mainPagelist.aspx")
    End Sub

End Class
