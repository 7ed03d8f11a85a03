' This is the third step of editing a case study. It loads the categories and products linked to
' the case study named by the query-string id and shows them as checkboxes in two outer repeaters,
' each row holding its own product repeater. On save, it deletes all of those links and inserts
' them again from whatever is checked. Page_Load must fill the two selection lists before
' GetDetails binds the outer repeaters, because the ItemDataBound handlers read those lists to
' decide which category boxes to tick. Each ItemDataBound call binds that row's product repeater
' and then ticks the products already linked. InsertNewCategoriesAndProduct walks the same
' repeaters on save.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports FredCK.FCKeditorV2
Partial Public Class CaseStudyEdit3Control
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Holds the category IDs already linked under parent 2. Page_Load fills it and
    ''' CategoryRepeater_ItemDataBound reads it. As an instance field it starts empty on every
    ''' request, so it only has an effect during the first-load binding.
    ''' </summary>
    Dim lstOfSelectedSmallCategories As New List(Of Integer)
    Dim lstOfSelectedMediumCategories As New List(Of Integer)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The step links are rebuilt on every request, postbacks included, from the raw
        ' query-string id.
        hypPage1.NavigateUrl = "~/CaseStudyAdmin/edit1.aspx?id=" & Request.QueryString("id")
        hypPage2.NavigateUrl = "~/CaseStudyAdmin/edit2.aspx?id=" & Request.QueryString("id")
        If Not IsPostBack Then
            ' Without an id, nothing is loaded and the hidden txtID stays empty.
            If Request.QueryString("id") <> "" Then

                Dim dbCategory As New dbMainCategory
                Dim lstOfRelatedSmallCategories As List(Of entmainCategory)
                Dim lstOfRelatedMediumCategories As List(Of entmainCategory)


                ' GetRelatedCaseStudies is called with 2 and then 3. Their results become the
                ' selections for rptCategorySmall and rptCategoryMedium respectively.
                lstOfRelatedSmallCategories = dbCategory.GetRelatedCaseStudies(Convert.ToInt32(Request.QueryString("id")), 2)
                lstOfRelatedMediumCategories = dbCategory.GetRelatedCaseStudies(Convert.ToInt32(Request.QueryString("id")), 3)
                For Each item As entmainCategory In lstOfRelatedSmallCategories
                    lstOfSelectedSmallCategories.Add(item.CategoryID)
                Next

                For Each item As entmainCategory In lstOfRelatedMediumCategories
                    lstOfSelectedMediumCategories.Add(item.CategoryID)
                Next
                ' This must run after both lists are filled. DataBind inside GetDetails raises the
                ' ItemDataBound handlers at once, and they read these lists.
                GetDetails(CInt(Request.QueryString("id")))
            End If

        End If
        ' The back link uses the hidden case study ID that GetDetails writes, rather than the
        ' query string.
        btnBack.NavigateUrl = "~/CaseStudyAdmin/edit2.aspx?id=" & txtID.Value

    End Sub
    ''' <summary>
    ''' Fills the headline, ticks the three fixed category boxes and binds both category repeaters.
    ''' txtID is set first because every row's ItemDataBound converts it to an integer.
    ''' </summary>
    Private Sub GetDetails(ByVal intCaseStudyID As Integer)
        Dim dbMainCaseStudy As New dbMainCaseStudy
        Dim entCaseStudy As entMainCaseStudy = dbMainCaseStudy.GetItem(intCaseStudyID)

        txtID.Value = entCaseStudy.CaseStudyID
        txtCaseStudyHeadline.Text = entCaseStudy.CaseStudyHeadline
        Dim dbCategory As New dbMainCategory
        Dim lstOfRelatedCategories As List(Of entmainCategory)
        ' This call passes 0 and reads the id from the query string; the only caller passes that
        ' same value. Related IDs 1, 2 and 3 tick chkCategoryDrarania, chkCategorySmall and
        ' chkCategoryMedium. Any other ID is ignored.
        lstOfRelatedCategories = dbCategory.GetRelatedCaseStudies(Convert.ToInt32(Request.QueryString("id")), 0)
        For Each item As entmainCategory In lstOfRelatedCategories
            Select Case item.CategoryID
                Case 1
                    chkCategoryDrarania.Checked = True
                Case 2
                    chkCategorySmall.Checked = True
                Case 3
                    chkCategoryMedium.Checked = True
            End Select
        Next

        Dim lstOfCategories As List(Of entmainCategory)
        ' The filter and ordering are passed as SQL fragments starting with AND and ORDER BY. IDs
        ' 4 and 5 are kept out of both lists.
        lstOfCategories = dbCategory.GetAll(" AND ParentCategoryID = 2 AND ( CategoryID <> 4 AND CategoryID <> 5)", " ORDER BY CategoryName ASC")
        rptCategorySmall.DataSource = lstOfCategories
        ' Binding raises CategoryRepeater_ItemDataBound once per category row.
        rptCategorySmall.DataBind()


        Dim lstOfCategoriesMedium As List(Of entmainCategory)
        lstOfCategoriesMedium = dbCategory.GetAll(" AND ParentCategoryID = 3 AND ( CategoryID <> 4 AND CategoryID <> 5)", " ORDER BY CategoryName ASC")
        rptCategoryMedium.DataSource = lstOfCategoriesMedium
        rptCategoryMedium.DataBind()

    End Sub

    ''' <summary>
    ''' Header and footer rows fall outside the Select Case, so only data rows are processed.
    ''' </summary>
    Private Sub CategoryRepeater_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptCategorySmall.ItemDataBound
        Select Case e.Item.ItemType
            Case ListItemType.Item, ListItemType.AlternatingItem

                Dim hidItem As HiddenField = DirectCast(e.Item.FindControl("hid"), HiddenField)

                Dim checkBox As CheckBox = DirectCast(e.Item.FindControl("chkCategoryItemSmall"), CheckBox)
                Dim intMainCatId As Integer = Nothing

                Dim parts As Array
                ' The hidden value holds "categoryID,parentCategoryID", so "12,2" gives 12 here.
                ' The parent part is used later by InsertNewCategoriesAndProduct.
                parts = Split(hidItem.Value, ",")
                intMainCatId = Convert.ToInt32(parts(0))
                Dim dbRelatedProduct As New dbMainProduct
                Dim lstOfRelatedProducts As List(Of entMainProduct)
                Dim lstOfIDs = New List(Of Integer)

                ' Each row makes this query plus GetAllByCategoryID below, so N categories cost 2N
                ' product queries.
                lstOfRelatedProducts = dbRelatedProduct.GetRelatedCaseStudy(Convert.ToInt32(txtID.Value), intMainCatId)
                For Each item As entMainProduct In lstOfRelatedProducts
                    lstOfIDs.Add(item.ProductID)
                Next
                ' This has an effect only on first load; on a postback the list is empty and the
                ' checkbox keeps its posted state.
                If lstOfSelectedSmallCategories.Contains(intMainCatId) Then
                    checkBox.Checked = True
                End If

                Dim rptProducts As Repeater = DirectCast(e.Item.FindControl("rptCategorySmallProducts"), Repeater)

                Dim dbProducts As New dbMainProduct
                Dim lstOfProducts As List(Of entMainProduct)
                lstOfProducts = dbProducts.GetAllByCategoryID(intMainCatId)
                rptProducts.DataSource = lstOfProducts
                ' The inner repeater must be bound before its Items can be walked to tick
                ' products.
                rptProducts.DataBind()

                Dim itmcoll As RepeaterItemCollection = rptProducts.Items

                For Each rit As RepeaterItem In itmcoll

                    Dim checkBoxProduct As CheckBox = DirectCast(rit.FindControl("chkProductItemSmall"), CheckBox)
                    Dim hiddenFieldProduct As HiddenField = DirectCast(rit.FindControl("hidProduct"), HiddenField)
                    ' hidProduct carries the product ID. If it is not numeric, CInt throws and the
                    ' page fails.
                    If (lstOfIDs.Contains(CInt(hiddenFieldProduct.Value))) Then
                        checkBoxProduct.Checked = True
                    End If
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Mirrors CategoryRepeater_ItemDataBound for rptCategoryMedium. It differs only in its control
    ''' IDs and in reading lstOfSelectedMediumCategories.
    ''' </summary>
    Private Sub CategoryRepeaterMedium_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptCategoryMedium.ItemDataBound
        Select Case e.Item.ItemType
            Case ListItemType.Item, ListItemType.AlternatingItem

                Dim hidItem As HiddenField = DirectCast(e.Item.FindControl("hid"), HiddenField)

                Dim checkBox As CheckBox = DirectCast(e.Item.FindControl("chkCategoryItemMedium"), CheckBox)
                Dim intMainCatId As Integer = Nothing

                Dim parts As Array
                parts = Split(hidItem.Value, ",")
                intMainCatId = Convert.ToInt32(parts(0))
                Dim dbRelatedProduct As New dbMainProduct
                Dim lstOfRelatedProducts As List(Of entMainProduct)
                Dim lstOfIDs = New List(Of Integer)

                lstOfRelatedProducts = dbRelatedProduct.GetRelatedCaseStudy(Convert.ToInt32(txtID.Value), intMainCatId)
                For Each item As entMainProduct In lstOfRelatedProducts
                    lstOfIDs.Add(item.ProductID)
                Next
                If lstOfSelectedMediumCategories.Contains(intMainCatId) Then
                    checkBox.Checked = True
                End If

                Dim rptProducts As Repeater = DirectCast(e.Item.FindControl("rptCategoryMediumProducts"), Repeater)

                Dim dbProducts As New dbMainProduct
                Dim lstOfProducts As List(Of entMainProduct)
                lstOfProducts = dbProducts.GetAllByCategoryID(intMainCatId)
                rptProducts.DataSource = lstOfProducts
                rptProducts.DataBind()

                Dim itmcoll As RepeaterItemCollection = rptProducts.Items

                For Each rit As RepeaterItem In itmcoll

                    Dim checkBoxProduct As CheckBox = DirectCast(rit.FindControl("chkProductItemMedium"), CheckBox)
                    Dim hiddenFieldProduct As HiddenField = DirectCast(rit.FindControl("hidProduct"), HiddenField)
                    If (lstOfIDs.Contains(CInt(hiddenFieldProduct.Value))) Then
                        checkBoxProduct.Checked = True
                    End If
                Next
        End Select
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Sends the ID and the URL-encoded headline to Delete.aspx, with r=e.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtCaseStudyHeadline.Text) & "&r=e")

    End Sub
    ''' <summary>
    ''' Runs on btnExit.Click. Every link is deleted first and then rebuilt from the checkboxes, so
    ''' unticking a box removes its link. For example, if only chkCategoryMedium and one medium
    ''' product under category 12 are ticked, the result is rows (id,3,0), (id,12,parent) and
    ''' (id,12,product).
    ''' </summary>
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        'Insert Category             
        Dim dbCategory As New dbMainCategory
        Dim dbProduct As New dbMainProduct
        ' txtID must hold a number; if it is empty, CInt throws before anything is deleted.
        Dim intCaseStudyID As Integer = CInt(txtID.Value)
        'Delete All records
        dbCategory.DeleteAllRelatedCaseStudies(intCaseStudyID)
        ' Both link tables are cleared here, so saving with nothing ticked leaves the case study
        ' with no links.
        dbProduct.DeleteAllRelatedCaseStudies(intCaseStudyID)
        If chkCategoryDrarania.Checked Then
            ' Top-level categories are inserted with parent 0.
            dbCategory.InsertAllRelatedCaseStudies(intCaseStudyID, 1, 0)
        End If
        If chkCategoryMedium.Checked Then
            dbCategory.InsertAllRelatedCaseStudies(intCaseStudyID, 3, 0)
        End If

        'Insert New categories add the products

        Dim mainRepeaterCollection As RepeaterItemCollection = rptCategoryMedium.Items
        ' Medium links are inserted before the small top-level box is checked. Only the order of
        ' inserts differs from the small branch.
        InsertNewCategoriesAndProduct(mainRepeaterCollection, "rptCategoryMediumProducts", "chkCategoryItemMedium", "chkProductItemMedium", intCaseStudyID)


        If chkCategorySmall.Checked Then
            dbCategory.InsertAllRelatedCaseStudies(intCaseStudyID, 2, 0)
        End If

        mainRepeaterCollection = rptCategorySmall.Items
        InsertNewCategoriesAndProduct(mainRepeaterCollection, "rptCategorySmallProducts", "chkCategoryItemSmall", "chkProductItemSmall", intCaseStudyID)

        ' Redirecting ends the request, so nothing after this line runs.
        Response.Redirect("List.aspx")


    End Sub
    ''' <summary>
    ''' Walks one outer category repeater and inserts a link for each ticked category, then one for
    ''' each ticked product inside it. The control names are passed in so one routine serves both
    ''' the small and medium repeaters.
    ''' </summary>
    Private Sub InsertNewCategoriesAndProduct(ByVal mainRepeaterCollection As RepeaterItemCollection, _
                                              ByVal repeaterProductsName As String, _
                                              ByVal categoryCheckBoxName As String, _
                                              ByVal productCheckboxName As String, _
                                              ByVal caseStudyID As Integer)

        Dim repeaterItem As RepeaterItem
        Dim checkboxOuter As CheckBox

        Dim productsRepeaterCollectionItem As RepeaterItemCollection
        Dim checkboxInner As CheckBox
        Dim parts As Array
        Dim intCatId As Integer = Nothing
        Dim intParentCatID As Integer = Nothing
        Dim intProductID As Integer

        Dim productsRepeater As Repeater
        Dim productsRepeaterItem As RepeaterItem

        Dim dbProduct As New dbMainProduct
        Dim dbCategory As New dbMainCategory

        For Each repeaterItem In mainRepeaterCollection
            checkboxOuter = DirectCast(repeaterItem.FindControl(categoryCheckBoxName), CheckBox)
            ' Products ticked under an unticked category are skipped.
            If checkboxOuter.Checked Then

                parts = Split(DirectCast(repeaterItem.FindControl("hid"), HiddenField).Value, ",")
                intCatId = Convert.ToInt32(parts(0))
                ' With a hidden value of "12,2", category 12 is inserted with parent 2.
                intParentCatID = Convert.ToInt32(parts(1))
                'Insert new Category
                If intCatId > 0 Then
                    'Insert Category
                    dbCategory.InsertAllRelatedCaseStudies(caseStudyID, intCatId, intParentCatID)

                    ' Each outer row owns its own products repeater, found by the name passed in.
                    productsRepeater = DirectCast(repeaterItem.FindControl(repeaterProductsName), Repeater)
                    productsRepeaterCollectionItem = productsRepeater.Items
                    For Each productsRepeaterItem In productsRepeaterCollectionItem
                        ' Reset for each product row, so no ID carries over from the previous row.
                        intProductID = Nothing
                        checkboxInner = DirectCast(productsRepeaterItem.FindControl(productCheckboxName), CheckBox)
                        If checkboxInner.Checked Then
                            intProductID = CInt(DirectCast(productsRepeaterItem.FindControl("hidProduct"), HiddenField).Value)
                            ' The product link records the case study, the enclosing category and
                            ' the product, e.g. (id, 12, 57).
                            dbProduct.InsertAllRelatedCaseStudies(caseStudyID, intCatId, intProductID)
                        End If
                    Next
                End If
            End If
        Next
    End Sub
End Class
