' Edits which categories and products a news article is linked to. On a first load with an id in
' the query string, Page_Load collects the product IDs already linked under Small and Medium into
' the two field lists. GetDetails then ticks the category boxes and binds both product repeaters.
' Their ItemDataBound handlers tick each row whose product ID is in the matching list. Saving
' clears every category and product link for the article, re-inserts one link per ticked box, then
' redirects to the list page.
Imports System.Web.UI.WebControls

Public Class NewsEdit2Control
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Product IDs linked under category 2. Only Page_Load fills it, and only on a first request
    ''' with an id; the small repeater's row handler reads it during binding.
    ''' </summary>
    Dim lstOfSelectedSmallProduct As New List(Of Integer)
    Dim lstOfSelectedMediumProduct As New List(Of Integer)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Built from the raw query string on every request, so a missing id gives a link ending in
        ' "id=".
        hypPage1.NavigateUrl = "~/NewsAdmin/edit.aspx?id=" & Request.QueryString("id")
        If Not IsPostBack Then
            If Not Request.QueryString("id") = "" Then
                Dim objMainProduct As New DAL.dbMainProduct
                Dim lisOfDraraniaSmallProduct As List(Of Entities.entMainProduct)
                Dim lisOfDraraniaMediumProduct As List(Of Entities.entMainProduct)
                ' Convert.ToInt32 throws on a non-numeric id. The second argument is the category
                ' code, 2 for Small and 3 for Medium, as noted in GetDetails.
                lisOfDraraniaSmallProduct = objMainProduct.GetRelatedNews(Convert.ToInt32(Request.QueryString("id")), 2)
                lisOfDraraniaMediumProduct = objMainProduct.GetRelatedNews(Convert.ToInt32(Request.QueryString("id")), 3)

                For Each item In lisOfDraraniaSmallProduct
                    lstOfSelectedSmallProduct.Add(item.ProductID)
                Next
                For Each item In lisOfDraraniaMediumProduct
                    lstOfSelectedMediumProduct.Add(item.ProductID)
                Next

                ' Must follow the two loops: GetDetails binds the repeaters, and the row handlers
                ' check the lists at that moment. The query string is converted implicitly to the
                ' Integer parameter.
                GetDetails(Request.QueryString("id"))
            End If
        End If
        ' On a first load GetDetails has just set txtID; on postback it holds the value posted
        ' back from the form.
        btnBack.NavigateUrl = "~/NewsAdmin/edit.aspx?id=" & txtID.Value
    End Sub

    Private Sub GetDetails(ByVal intNewsId As Integer)
        Dim objNewsEnt As Entities.entMainNews
        Dim objNewsDB As New DAL.dbMainNews

        objNewsEnt = objNewsDB.GetItem(intNewsId)
        txtID.Value = objNewsEnt.NewsID
        txtNewsArticle.Text = objNewsEnt.NewsHeadline

        Dim lisOfNewsCat As List(Of Entities.entmainCategory)
        Dim objCatItem As New DAL.dbMainCategory
        ' Uses the query string again instead of intNewsId; on this only call path both give the
        ' same number.
        lisOfNewsCat = objCatItem.GetRelatedNews(Convert.ToInt32(Request.QueryString("id")), 0)

        ' Category 0 stands for General, 1 Drarania, 2 Small and 3 Medium.
        For Each item In lisOfNewsCat
            ' Each returned link ticks one box; codes other than 0 to 3 are ignored.
            Select Case item.CategoryID
                Case 1
                    chkCategoryDrarania.Checked = True
                Case 2
                    chkCategorySmall.Checked = True
                Case 3
                    chkCategoryMedium.Checked = True
                Case 0
                    chkBoxGeneral.Checked = True
            End Select
        Next
        Dim objMainProduct As New DAL.dbMainProduct
        Dim lisOfDraraniaSmallProduct As List(Of Entities.entMainProduct)
        Dim lisOfDraraniaMediumProduct As List(Of Entities.entMainProduct)
        ' Lists every product in categories 2 and 3, not only linked ones; linked ones are ticked
        ' during binding.
        lisOfDraraniaSmallProduct = objMainProduct.GetAllByCategoryID(2)
        lisOfDraraniaMediumProduct = objMainProduct.GetAllByCategoryID(3)

        rptCategoryMediumProducts.DataSource = lisOfDraraniaMediumProduct
        rptCategorySmallProducts.DataSource = lisOfDraraniaSmallProduct
        rptCategoryMediumProducts.DataBind()
        rptCategorySmallProducts.DataBind()
    End Sub

#Region "Popluate the products and select the ones already selected"
    Private Sub CategoryRepeater_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles rptCategorySmallProducts.ItemDataBound
        Select Case e.Item.ItemType
            ' Header, footer and separator rows have no product controls, so only data rows are
            ' handled.
            Case ListItemType.Item, ListItemType.AlternatingItem
                Dim rptInsideCheckbx As CheckBox = DirectCast(e.Item.FindControl("chkProductItemSmall"), CheckBox)
                Dim rptInsideHidProduct As HiddenField = DirectCast(e.Item.FindControl("hidProduct"), HiddenField)
                ' If the list holds 5 and 9, only rows whose hidProduct value is "5" or "9" are
                ' ticked; others keep their default state.
                If lstOfSelectedSmallProduct.Contains(CInt(rptInsideHidProduct.Value)) Then
                    rptInsideCheckbx.Checked = True
                End If
        End Select
    End Sub
    Private Sub CategoryRepeaterMedium_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles rptCategoryMediumProducts.ItemDataBound
        Select Case e.Item.ItemType
            Case ListItemType.Item, ListItemType.AlternatingItem
                Dim rptInsideCheckbx As CheckBox = DirectCast(e.Item.FindControl("chkProductItemMedium"), CheckBox)
                Dim rptInsideHidProduct As HiddenField = DirectCast(e.Item.FindControl("hidProduct"), HiddenField)
                If lstOfSelectedMediumProduct.Contains(CInt(rptInsideHidProduct.Value)) Then
                    rptInsideCheckbx.Checked = True
                End If
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Runs when btnExit is clicked.
    ''' </summary>
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Dim objCategoryItem As New DAL.dbMainCategory
        Dim objNewsItemToDelete As New DAL.dbMainProduct
        Dim intNewsArticleID As Integer = txtID.Value
        ' Removing all links first lets unticked boxes drop out; the inserts below rebuild the
        ' whole set from the form.
        objCategoryItem.DeleteAllRelatedNews(intNewsArticleID)
        objNewsItemToDelete.DeleteAllRelatedNews(intNewsArticleID)

        If chkBoxGeneral.Checked = True Then
            ' Category-only links are stored with product ID 0.
            objCategoryItem.InsertAllRelatedNews(intNewsArticleID, 0, 0)
        End If
        If chkCategoryDrarania.Checked = True Then
            objCategoryItem.InsertAllRelatedNews(intNewsArticleID, 1, 0)
        End If
        If chkCategoryMedium.Checked = True Then
            objCategoryItem.InsertAllRelatedNews(intNewsArticleID, 3, 0)
        End If

        Dim rptMedCollection As RepeaterItemCollection = rptCategoryMediumProducts.Items
        ' Runs whether or not chkCategoryMedium is ticked, so ticked medium products are saved on
        ' their own.
        InsertNewCategoriesAndProduct(rptMedCollection, 3, "chkProductItemMedium", intNewsArticleID)

        If chkCategorySmall.Checked = True Then
            objCategoryItem.InsertAllRelatedNews(intNewsArticleID, 2, 0)
        End If

        Dim rptSmallCollection As RepeaterItemCollection = rptCategorySmallProducts.Items
        InsertNewCategoriesAndProduct(rptSmallCollection, 2, "chkProductItemSmall", intNewsArticleID)
        ' Response.Redirect ends the request here by default.
        Response.Redirect("List.aspx")
    End Sub

    Private Sub InsertNewCategoriesAndProduct(ByVal mainRepeaterCollection As RepeaterItemCollection, ByVal categoryType As Integer, ByVal productCheckboxName As String, ByVal newsID As Integer)
        Dim objproduct As New DAL.dbMainProduct
        For Each rptCategoryItem As RepeaterItem In mainRepeaterCollection
            ' The checkbox ID differs per repeater, hence the parameter; the hidden field ID is
            ' the same in both.
            Dim checkbox As CheckBox = DirectCast(rptCategoryItem.FindControl(productCheckboxName), CheckBox)
            If checkbox.Checked Then
                Dim prodID As Integer = CInt(DirectCast(rptCategoryItem.FindControl("hidProduct"), HiddenField).Value)
                ' One link row per ticked product, for example news 12, category 3, product 9.
                objproduct.InsertAllRelatedNews(newsID, categoryType, prodID)
            End If
        Next
    End Sub
End Class
