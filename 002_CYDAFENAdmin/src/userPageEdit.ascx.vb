' Lets an admin create or edit one user page. On first load the category list is filled with
' active categories, then the form either gets defaults for a new page (id missing or 0) or is
' filled from the stored page. The hidden txtID carries the page ID across the postback, and
' saving sends 0 for a new page. btnSave_click settles the image file name before calling
' SaveItem, and a successful save or Back returns to the page list.
Imports System.Net, System.Web.UI, System.Web.UI.WebControls
Imports CYDAFEN.Entities, CYDAFEN.DAL

Partial Public Class userPageEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These run on every load, postbacks included, so both editors always get the configured
        ' base href with "PageEdit" appended.
        Me.txtPageContent.BaseHref = System.Configuration.ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        Me.txtPageContent.BasePath = System.Configuration.ConfigurationManager.AppSettings("BasePath")
        Me.txtBulletList.BaseHref = System.Configuration.ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        Me.txtBulletList.BasePath = System.Configuration.ConfigurationManager.AppSettings("BasePath")

        If Not IsPostBack Then
            ' Must come before GetDetails, which looks up and selects the page's category in this
            ' list.
            Call BuildDropDowns()
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                imgMainImage.ImageUrl = System.Configuration.ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
                txtPageMetaName.Text = "Description"
            Else
                Call GetDetails(Request.QueryString("id"))
            End If

        End If
    End Sub

    Private Sub GetDetails(ByVal intPageID As Integer)
        Dim _dba As New dbMainUserPage
        Dim _lentity As entUserPage
        Dim _filename As String
        
        _lentity = _dba.GetItem(intPageID)

        With _lentity
            txtID.Value = .PageID
            txtPageTitle.Text = .PageTitle
            txtPageContent.Value = .PageContent
            txtBulletList.Value = .BulletList
            txtPageMetaName.Text = .PageMetaName
            txtPageMetaContent.Text = .PageMetaContent
            txtMetaTitle.Text = .MetaTitle
            ' A category made inactive since is not in the list, so it is added to keep the page in it.
            If ddlCategories.Items.FindByValue(.CategoryID) Is Nothing Then ddlCategories.Items.Add(New ListItem(New dbMainCategory().GetItem(.CategoryID).CategoryName, .CategoryID))
            ddlCategories.SelectedValue = .CategoryID
            ' With no stored image, txtMainImage stays empty, so a save that uploads nothing keeps
            ' no image.
            If _lentity.MainImage = "" Then
                imgMainImage.ImageUrl = System.Configuration.ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
            Else
                _filename = System.Configuration.ConfigurationManager.AppSettings("UploadFileURL") & "images/"
                imgMainImage.ImageUrl = _filename & .MainImage
                txtMainImage.Value = .MainImage
            End If


            ' Active is stored as a number, and only 1 ticks the box.
            If .Active = 1 Then
                chkActive.Checked = True
            Else
                chkActive.Checked = False
            End If
            ' For page 12 this shows SiteURL followed by "Page.aspx?id=12".
            txtPageURL.Text = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & "Page.aspx?id=" & .PageID
        End With
    End Sub

    Protected Sub btnSave_click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Dim _misc As New miscFunctions
        Dim _intPageID As Integer
        Dim _errorMSG As String
        Dim _returnVal As Integer
        Dim _dba As New dbMainUserPage
        Dim _blnPass As Boolean

        ' An empty hidden ID means the page is new and is saved with ID 0.
        If txtID.Value = "" Then
            _intPageID = 0
        Else
            _intPageID = CInt(txtID.Value)
        End If

        _blnPass = False
        ' _errorMSG also carries the image name passed to SaveItem. Removing the image passes "".
        ' An empty upload result means no new file, so the current name is kept. A result starting
        ' with the 16-character "LorvatiaError:::" is an error, and the save is skipped. Any other
        ' result is passed on as the image name.
        If chkRemoveImage.Checked Then
            _errorMSG = ""
            _blnPass = True
        Else
            _errorMSG = _misc.UploadFile(filMainImage, TheGlobals.UploadFileTypes.Image)
            If _errorMSG = "" Then
                _errorMSG = txtMainImage.Value
                _blnPass = True
            ElseIf Left(_errorMSG, 16) = "LorvatiaError:::" Then
                ' For "LorvatiaError:::Bad type", the panel shows "Bad type".
                Me.divErrorPanel.InnerHtml = Right(_errorMSG, Len(_errorMSG) - 16)
                _blnPass = False
            Else
                _blnPass = True
            End If
        End If


        If _blnPass Then
            _returnVal = _dba.SaveItem(_intPageID, txtPageTitle.Text, txtPageContent.Value.ToString _
                    , txtPageMetaName.Text _
                    , txtPageMetaContent.Text _
                    , Me.txtMetaTitle.Text _
                    , _errorMSG _
                    , IIf(chkActive.Checked, 1, 0) _
                    , CInt(Session("LoginID")) _
                    , Convert.ToInt32(Me.ddlCategories.SelectedValue.ToString) _
                    , txtBulletList.Value.ToString)

            ' Only a return of 1 keeps the user on the form. 0 and any other value go back to the
            ' list.
            Select Case _returnVal
                Case 0
                    Response.Redirect("userPagelist.aspx")
                Case 1
                    Me.divErrorPanel.InnerHtml = "Error saving page details"
                Case Else
                    Response.Redirect("userPagelist.aspx")
            End Select
        End If

    End Sub

    Protected Sub btnBack_click(sender As Object, e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("userPagelist.aspx")
    End Sub

    Private Sub BuildDropDowns()
        Dim _dba As New dbMainCategory
        Dim _lentList As List(Of entmainCategory)
        Dim _lent As entmainCategory

        ' Entries are sorted by CategoryPageTitle, but each one shows CategoryAdminTitle.
        _lentList = _dba.GetAll(" AND ( Active = 1  )", " ORDER BY CategoryPageTitle ")
        For Each _lent In _lentList
            ddlCategories.Items.Add(New ListItem(_lent.CategoryAdminTitle, _lent.CategoryID))
        Next

    End Sub

End Class
