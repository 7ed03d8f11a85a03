' Renders a content page chosen by the id query value. It loads the page record, with its category
' style, through dbMainUserPage, then either shows the stored invalid-page message or fills the
' title, content, bullet list, image, contact link and breadcrumb. The meta title, name and
' content are handed to BasePage, which writes them to the head at LoadComplete. The category's
' style value goes onto the master page's body tag.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Public Class UserPage
    Inherits BasePage

#Region "local vars"
    Dim objGlobals As New TheGlobals
#End Region
    Public ReadOnly Property Master() As main
        Get
            Return CType(MyBase.Master(), main)
        End Get

    End Property
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A missing id gives Nothing, which VB compares as equal to an empty string, so both skip
        ' the lookup and render the markup unchanged.
        Dim pageID As String = Request.QueryString("id")
        If pageID <> "" Then
            Dim objUserPage As New dbMainUserPage
            Dim enUserPage As entUserPage
            enUserPage = objUserPage.GetWithCategoryStyle(pageID)

            ' A PageID or Active of "0" means the page is not shown, and only the message replaces
            ' the content.
            If enUserPage.PageID = "0" OrElse enUserPage.Active = "0" Then
                Dim objMessage As New dbMainMessage
                divContent.InnerHtml = objMessage.GetMessage(objGlobals.Messages.Invaliduserpage)
            Else
                If enUserPage.BulletList.Trim = "" Then
                    divBulletList.Visible = False
                Else
                    divBulletList.InnerHtml = enUserPage.BulletList
                End If
                labelPageTitle.Text = enUserPage.PageTitle
                divContent.InnerHtml = enUserPage.PageContent

                If enUserPage.MainImage.ToString <> "" Then
                    imgProduct.Visible = True
                    ' Appends to the ImageUrl set in the markup, so that value is kept as a prefix
                    ' of the stored image name.
                    imgProduct.ImageUrl &= enUserPage.MainImage.ToString
                    imgProduct.AlternateText = enUserPage.PageTitle
                End If

                Me.MetaTitle = ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & enUserPage.MetaTitle
                Me.MetaName = enUserPage.PageMetaName
                Me.MetaContent = enUserPage.PageMetaContent

                ' Both the address and the text extend what the markup set; a CategoryID of 5, for
                ' example, adds "?cid=5".
                hplContactUs.NavigateUrl &= "?cid=" & enUserPage.CategoryID.ToString
                hplContactUs.Text &= " " & enUserPage.PageTitle

                ' FindControl returns Nothing if breadcrumb has no lnkPage control, and the next
                ' line would then throw.
                Dim hplBreadcrumbPage As HyperLink = breadcrumb.FindControl("lnkPage")
                hplBreadcrumbPage.Text = enUserPage.PageTitle

                Master.BodyTag.Attributes.Add("class", enUserPage.DropDownValue.ToString)
            End If
        End If
    End Sub
End Class
