' Shows one product picked by the pid and cid query values, loaded through the website-visible
' product lookup. Page_Load runs on every request, postbacks included, and puts the product into
' the breadcrumb, content block, page title, image, master page body class and a contact link.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Partial Public Class ProductControl
    Inherits System.Web.UI.UserControl

    Private intLimit As Integer

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim entCurrent As entMainProduct = GetProduct(CInt(Request.QueryString("pid")), CInt(Request.QueryString("cid")))
        With entCurrent

            DirectCast(Parent.FindControl("breadcrumb"), Breadcrumb).SetProductLinks(.ProductName, .CategoryTrail)

            divContent.InnerHtml = .ProductDesc2

            '//set page title of content pages
            Dim contentPH As ContentPlaceHolder = TryCast(Page.Master.FindControl("ContentPlaceHolder1"), ContentPlaceHolder)
            Dim lblPageTitle As Label = TryCast(contentPH.FindControl("labelPageTitle"), Label)
            lblPageTitle.Text = .ProductName

            If .ThumbImage <> "" Then
                ' Appends the thumbnail file to the ImageUrl already set on the control; a product
                ' without one hides the image.
                imgProduct.ImageUrl &= .ThumbImage.ToString
            Else
                imgProduct.Visible = False
            End If

            Dim ms As main = DirectCast(Page.Master, main)
            ms.BodyTag.Attributes.Add("class", .DropDownValue.ToString)

            ' Appends the category and product IDs to the contact link's existing URL, and the
            ' product name to its text.
            hplContactUs.NavigateUrl &= "?cid=" & Request.QueryString("cid") & "&pid=" & .ProductID.ToString
            hplContactUs.Text &= " " & .ProductName.ToString

            '//non-standard product request
            If CDbl(Request.QueryString("pid")) = 3 Or CDbl(Request.QueryString("pid")) = 18 Then
                divExtraProductList.Visible = True
            End If

        End With
    End Sub

    Private Function GetProduct(ByVal intProductID As Integer, ByVal intCategoryID As Integer) As entMainProduct
        Dim db As New dbMainProduct
        Return db.GetItemShowOnWebsite(intProductID, intCategoryID)
    End Function
End Class
