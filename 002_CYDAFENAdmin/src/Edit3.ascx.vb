Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Public Class TestimonialEdit3Control
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Filled only on the first load and read by the ItemDataBound handlers, so they must be filled
    ''' before GetDetails binds the repeaters. On postback they stay empty, which is harmless
    ''' because nothing rebinds then.
    ''' </summary>
    Private lstOfSelectedSmallProduct As New List(Of Integer)
    Private lstOfSelectedMediumProduct As New List(Of Integer)
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        hypPage1.NavigateUrl = "~/TestimonialAdmin/edit1.aspx?id=" & Request.QueryString("id")
        hypPage2.NavigateUrl = "~/TestimonialAdmin/edit2.aspx?id=" & Request.QueryString("id")

        If Not IsPostBack Then
            '' check for the querystring and bind data is yes.
            If Request.QueryString("id") <> "" Then

                Dim dbProduct As dbMainProduct

                '' get the details of the selected item from the DB
                ''***LOAD PRODUCTS IF WE ARE EDITING
                dbProduct = New dbMainProduct
                Dim lstSmall As List(Of entMainProduct)
                Dim lstMedium As List(Of entMainProduct)

                ' Category 2 is the Small group and 3 the Medium group, matching the checkbox
                ' mapping in GetDetails.
                lstSmall = dbProduct.GetRelatedTestimonials(Convert.ToInt32(Request.QueryString("id")), 2)
                lstMedium = dbProduct.GetRelatedTestimonials(Convert.ToInt32(Request.QueryString("id")), 3)

                For Each prdInfo As entMainProduct In lstSmall
                    lstOfSelectedSmallProduct.Add(prdInfo.ProductID)
                Next
                For Each prdInfo As entMainProduct In lstMedium
                    lstOfSelectedMediumProduct.Add(prdInfo.ProductID)
                Next

                ' This must come after both lists are filled, because the DataBind calls inside it
                ' tick product boxes from those lists.
                GetDetails(Request.QueryString("id"))

            End If
        End If

        ' On the first load txtID is set by GetDetails; on postback it comes back from the hidden
        ' field. It stays empty when no id was given.
        btnBack.NavigateUrl = "~/testimonialadmin/edit2.aspx?id=" & txtID.Value

    End Sub
    Private Sub GetDetails(ByVal intCaseStudyID As Integer)


        '' instance DB and Item objects
        Dim dbTestimonial As New dbMainTestimonial
        Dim entTestimonial As entMainTestimonial

        '' display basic information

        entTestimonial = dbTestimonial.GetItem(intCaseStudyID)
        txtID.Value = entTestimonial.CaseStudyID
        txtCaseStudyHeadline.Text = entTestimonial.CaseStudyHeadline
        Dim dbCategory As New dbMainCategory
        Dim lstLinkCategory As List(Of entmainCategory)
        ''GET CATEGORIES AND CHOOSE for checkboxes----
        lstLinkCategory = dbCategory.GetRelatedTestimonials(Convert.ToInt32(Request.QueryString("id")), 0)

        For Each catInfo As entmainCategory In lstLinkCategory

            ' Only category IDs 1, 2 and 3 have a checkbox. Any other linked category is ignored
            ' here and is not re-saved on exit.
            Select Case catInfo.CategoryID
                Case Is = 1
                    chkCategoryDrarania.Checked = True
                Case Is = 2
                    chkCategorySmall.Checked = True
                Case Is = 3
                    chkCategoryMedium.Checked = True

            End Select
        Next
        Dim dbProduct As New dbMainProduct
        Dim lstSmallP As List(Of entMainProduct)
        Dim lstMediumP As List(Of entMainProduct)

        lstSmallP = dbProduct.GetAllByCategoryID(2)
        lstMediumP = dbProduct.GetAllByCategoryID(3)
        ''do the mediums
        rptCategoryMediumProducts.DataSource = lstMediumP
        rptCategorySmallProducts.DataSource = lstSmallP
        rptCategoryMediumProducts.DataBind()
        rptCategorySmallProducts.DataBind()

    End Sub
    Private Sub CategoryRepeater_ItemDataBound(ByVal sender As Object, _
       ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) _
       Handles rptCategorySmallProducts.ItemDataBound
        ' Only modify the row if the repeater item represents an item from the
        ' underlying data source (as opposed to the header, footer, separator)
        Select Case e.Item.ItemType
            ' The empty Item and AlternatingItem cases fall through to the code below. Header,
            ' footer and separator rows return.
            Case Is = ListItemType.Item
            Case Is = ListItemType.AlternatingItem
            Case Else
                ' Don't do anything.
                Return
        End Select

        Dim chkProduct As Web.UI.WebControls.CheckBox = e.Item.FindControl("chkProductItemSmall")
        Dim hidProductHidden As Web.UI.WebControls.HiddenField = e.Item.FindControl("hidProduct")

        ''check if the product is among the already selected ones. If so we will make sure that the selected box is checked
        If lstOfSelectedSmallProduct.Contains(CInt(hidProductHidden.Value)) Then
            chkProduct.Checked = True
        End If
    End Sub

    Private Sub CategoryRepeaterMedium_ItemDataBound(ByVal sender As Object, _
    ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) _
    Handles rptCategoryMediumProducts.ItemDataBound
        ' Only modify the row if the repeater item represents an item from the
        ' underlying data source (as opposed to the header, footer, separator)
        Select Case e.Item.ItemType
            Case Is = ListItemType.Item
            Case Is = ListItemType.AlternatingItem
            Case Else
                ' Don't do anything.
                Return
        End Select

        Dim chkProduct As Web.UI.WebControls.CheckBox = e.Item.FindControl("chkProductItemMedium")
        Dim hidProductHidden As Web.UI.WebControls.HiddenField = e.Item.FindControl("hidProduct")

        ''check if the product is among the already selected ones. If so we will make sure that the selected box is checked
        If lstOfSelectedMediumProduct.Contains(CInt(hidProductHidden.Value)) Then
            chkProduct.Checked = True
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Instance the object

        ' Only the headline is URL-encoded, since it is free text; the id is expected to be
        ' numeric.
        Response.Redirect("Delete.aspx?id=" & Me.txtID.Value & "&idtext=" & Server.UrlEncode(Me.txtCaseStudyHeadline.Text) & "&r=e")
    End Sub

    ''' <summary>
    ''' Only btnExit is wired to this handler.
    ''' </summary>
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ''get values from boxes

        Dim dbCat As dbMainCategory


        Dim dbProduct As dbMainProduct
        Dim intTestimonialID As Integer

        dbCat = New dbMainCategory
        dbProduct = New dbMainProduct

        ' An empty or non-numeric hidden ID throws here, before any links are deleted.
        intTestimonialID = CInt(Me.txtID.Value)

        ''Delete out current entries and then update
        dbCat.DeleteAllRelatedTestimonials(intTestimonialID)
        dbProduct.DeleteAllRelatedTestimonials(intTestimonialID)

        ''*********************************************
        ''The next few sections are a bit tricky. Basically the objective is to try to loop through and see if the 
        ''checboxes that are related to products are checked. If they are we will need to make some DB calls.
        ''*********************************************


        If chkCategoryDrarania.Checked = True Then
            ''Right now drarania is not considered a product...so we will just insert a value for the header
            ' The 0 in the product slot makes this a category-only row.
            dbCat.InsertAllRelatedTestimonials(intTestimonialID, 1, 0)
        End If

        If chkCategoryMedium.Checked = True Then
            ''call the procedure to insert header record

            dbCat.InsertAllRelatedTestimonials(intTestimonialID, 3, 0)

        End If

        ' On postback the repeater rebuilds its items from view state, and the checkbox states
        ' come from the posted form, so the ticks reflect the user's choice.
        Dim objRepeaterMedium As RepeaterItemCollection = Me.rptCategoryMediumProducts.Items
        InsertNewCategoriesAndProduct(objRepeaterMedium, 3, "chkProductItemMedium", intTestimonialID)


        If chkCategorySmall.Checked = True Then
            ''call the procedure to insert header record

            dbCat.InsertAllRelatedTestimonials(intTestimonialID, 2, 0)

        End If


        Dim objRepeaterSmall As RepeaterItemCollection = Me.rptCategorySmallProducts.Items


        InsertNewCategoriesAndProduct(objRepeaterSmall, 2, "chkProductItemSmall", intTestimonialID)


        ''*********************************************
        ''*********************************************

        Response.Redirect("List.aspx")
    End Sub


    Private Sub InsertNewCategoriesAndProduct(ByVal mainRepeaterCollection As RepeaterItemCollection, ByVal categoryType As Integer, ByVal productCheckboxName As String, ByVal testimonialID As Integer)
        Dim dbMainProductObject As New dbMainProduct

        For Each myItem As RepeaterItem In mainRepeaterCollection
            ''Find the check box and see if it is checked...if so we will add it
            Dim chkProduct As CheckBox = myItem.FindControl(productCheckboxName)
            If chkProduct.Checked = True Then
                Dim thisProductIDInteger As Integer = 0
                ''get the product id
                thisProductIDInteger = CInt(CType(myItem.FindControl("hidProduct"), HiddenField).Value)
                ''INSERT PRODUCT...

                dbMainProductObject.InsertAllRelatedTestimonials(testimonialID, categoryType, thisProductIDInteger)
            End If
        Next

    End Sub

End Class
