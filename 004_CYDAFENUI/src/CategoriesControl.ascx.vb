' Renders a category page from the cid query value. It loads the category and uses it to fill the
' master page's title label, the summary, the body class and the breadcrumb. It then binds the
' category's products to a repeater and lists its sub-categories as links. Nothing runs when cid
' is absent, so the page keeps its markup defaults. Each private helper creates a fresh
' data-access object per call. The contact links are built by appending query text to URLs already
' set in markup.
Imports System.Web.UI.WebControls
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Partial Public Class CategoriesControl
    Inherits System.Web.UI.UserControl
    Dim intLimit As Integer
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objCat As entmainCategory
        Dim intCatID As Integer
        If Not Request.QueryString("cid") Is Nothing Then
            ' A cid that is not a valid integer makes Convert.ToInt32 throw here, before anything
            ' on the page is set.
            intCatID = Convert.ToInt32(Request.QueryString("cid"))
            objCat = GetCategory(intCatID)

            Dim cph As ContentPlaceHolder = TryCast(Me.Page.Master.FindControl("ContentPlaceHolder1"), ContentPlaceHolder)
            ' Finds the title label inside the master page's ContentPlaceHolder1, so the master
            ' must contain both controls with these IDs.
            With TryCast(cph.FindControl("lblCatPageTitle"), Label)
                .Text = objCat.CategoryName
            End With
            divContent.InnerHtml = objCat.CategorySummary

            Dim masterObj As main = DirectCast(Me.Page.Master, main)
            ' The category's drop-down value is written as the body tag's class attribute.
            masterObj.BodyTag.Attributes.Add("class", objCat.DropDownValue.ToString)

            DirectCast(Me.Parent.FindControl("breadcrumb"), Breadcrumb).SetProductLinks(objCat.CategoryName, "")

            Dim arrProducts As List(Of entMainProduct)
            arrProducts = GetAllProducts(intCatID)
            rptProducts.DataSource = arrProducts
            rptProducts.DataBind()
            ' Each active sub-category links to its catalogue page, under the category shown here.
            For Each objSubCat As entmainCategory In GetAll(intCatID)
                Dim hplSubCat As New HyperLink
                hplSubCat.NavigateUrl = "~/Catalogue.aspx?catid=" & objSubCat.CategoryID & "&cid=" & intCatID
                hplSubCat.Text = objSubCat.CategoryName
                pnlSubCategories.Controls.Add(hplSubCat)
                pnlSubCategories.Controls.Add(New System.Web.UI.LiteralControl("<br />"))
            Next
            ' Appends to the URL set in markup: cid=7 gives ?cid=7&cat=&pid=, and the link text
            ' gets the category name after a space.
            hplContactUs.NavigateUrl &= "?cid=" & objCat.CategoryID.ToString & "&cat=&pid="
            hplContactUs.Text &= " " & objCat.CategoryName.ToString
            hplContactUsGeneralIT.NavigateUrl &= "?cid=" & Server.UrlEncode(Request.QueryString("cid")) & "&srv=t&catid=&pid="
        End If
    End Sub
    Private Function GetAll(ByVal intCategoryID As Integer) As List(Of entmainCategory)
        Dim objDb As New dbMainCategory
        ' Selects only active, non-unique children of the given category, sorted ascending by
        ' OrderBy.
        Return objDb.GetAll("  AND ParentCategoryID = " & intCategoryID & " AND mainCategory.Active = 1 AND IsUnique = 0", "ORDER BY OrderBy ASC")
    End Function
    Private Function GetCategory(ByVal intCategoryID As Integer) As entmainCategory
        Dim objDb As New dbMainCategory
        Return objDb.GetItem(intCategoryID)
    End Function
    Private Function GetAllProducts(ByVal intCategoryID As Integer) As List(Of entMainProduct)
        Dim objDb As New dbMainProduct
        Return objDb.GetAllByCategoryID(intCategoryID)
    End Function
    Public Function CleanUrlRewriter(ByVal strInput As String) As String
        Dim objMisc As New miscFunctions()
        Return objMisc.CleanUrlString(strInput)
    End Function
End Class
