' Shows a product category page for the "catid" query value under its parent category "cid". It
' fills the page title, summary and bullet list from the category, sets the breadcrumb and body
' class from the parent, extends the contact link and binds the category's products to a repeater.
' LoadData runs on every load, postbacks included, and reads everything from the query string each
' time. CurrentPage is kept in ViewState, while TotalPageCount and WHEREClause are plain fields
' that reset on each request.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Public Class CatalogueControl
    Inherits System.Web.UI.UserControl

    Protected WithEvents pnlCategoryContent As Panel
    Protected WithEvents divContent As HtmlGenericControl
    Protected WithEvents divBulletList As HtmlGenericControl
    Protected WithEvents pnlProducts As Panel
    Protected WithEvents rptProducts As Repeater
    Protected WithEvents hplContactUs As HyperLink

    Private strWHEREClause As String = ""
    Private intTotalPageCount As Integer
    Private Const m_DISPLAYEDROWS As Integer = 5
    Private Const m_PAGESIZE As Integer = 5

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim Cat As entmainCategory
        Dim intCatID As Integer
        ' Convert.ToInt32 returns 0 when "catid" is absent and throws on non-numeric text; the
        ' same applies to "cid" below.
        intCatID = System.Convert.ToInt32(Request.QueryString("catid"))

        Cat = GetCategory(intCatID)

        Dim catalogueCat As entmainCategory = Cat
        Dim content As ContentPlaceHolder
        ' The title label is looked up inside the master's ContentPlaceHolder1, so the page must
        ' use that placeholder name. TryCast gives Nothing instead of throwing if the control's
        ' type differs.
        content = TryCast(Me.Page.Master.FindControl("ContentPlaceHolder1"), ContentPlaceHolder)

        Dim lblcatpagetitle As Label
        lblcatpagetitle = TryCast(content.FindControl("lblCatPageTitle"), Label)


        Dim masterObj As main
        Dim objParentCat As entmainCategory
        Dim dbParentCat As dbMainCategory
        dbParentCat = New dbMainCategory

        objParentCat = dbParentCat.GetItem(System.Convert.ToInt32(Request.QueryString("cid")))
        ' The breadcrumb receives the parent as "id,name", plus the category name as the product
        ' link text.
        Dim link As String = objParentCat.CategoryID.ToString() & "," & objParentCat.CategoryName

        Dim ctrlBreadcrumb As Breadcrumb
        ctrlBreadcrumb = DirectCast(Me.Parent.FindControl("breadcrumb"), Breadcrumb)
        ctrlBreadcrumb.SetProductLinks(catalogueCat.CategoryName, link)

        masterObj = CType(Me.Page.Master, main)
        masterObj.BodyTag.Attributes.Add("class", objParentCat.DropDownValue.ToString)

        lblcatpagetitle.Text = catalogueCat.CategoryName
        divContent.InnerHtml = catalogueCat.CategorySummary
        divBulletList.InnerHtml = catalogueCat.BulletList

        ' Text and NavigateUrl are appended to the values set in markup. For example, for cid 3
        ' and category 12 the URL gains "?cid=3&catid=12&pid=", with an empty pid.
        hplContactUs.Text = hplContactUs.Text & " " & catalogueCat.CategoryName.ToString

        hplContactUs.NavigateUrl = hplContactUs.NavigateUrl & "?cid=" & Server.UrlEncode(Request.QueryString("cid")) & "&catid=" & catalogueCat.CategoryID.ToString + "&pid="


        ' Only this reference is cleared; Cat still refers to the same entity.
        catalogueCat = Nothing


        Dim lstProducts As List(Of entMainProduct)

        lstProducts = GetAllProducts(intCatID)

        rptProducts.DataSource = lstProducts
        rptProducts.DataBind()


    End Sub

    Private Function GetCategory(ByVal intCategoryID As Integer) As entmainCategory
        Dim db As New dbMainCategory

        Return db.GetItem(intCategoryID)

    End Function

    Private Function GetAll(ByVal strWHEREClause As String) As List(Of entMainProduct)
        Dim db As New dbMainProduct

        ' Passes the caller's filter text with a fixed ProductName sort and 0 as the final
        ' argument.
        Return db.GetAll(strWHEREClause, " ORDER BY ProductName", 0)

    End Function

    Private Function GetAllProducts(ByVal intCategoryID As Integer) As List(Of entMainProduct)
        Dim db As New dbMainProduct
        Return db.GetAllByCategoryID(intCategoryID)
    End Function

    ''' <summary>
    ''' Returns the input plus a line break, or an empty string for null or empty input.
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim strReturnString As String = ""
        If Not (strInput Is Nothing) AndAlso strInput <> "" Then
            strReturnString = strInput & "<br />"
        End If
        Return strReturnString
    End Function

    Function CleanUrlRewriter(ByVal strInput As String) As String
        Dim misc As New miscFunctions
        Return misc.CleanUrlString(strInput)
    End Function

    ''' <summary>
    ''' Persists across postbacks in ViewState, whereas TotalPageCount below is a field that starts
    ''' at 0 on each request.
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
            Return CInt(ViewState("_CurrentPage"))
        End Get
        Set(ByVal Value As Integer)
            ViewState("_CurrentPage") = Value
        End Set
    End Property

    Private Property TotalPageCount() As Integer
        Get
            Return intTotalPageCount
        End Get
        Set(ByVal Value As Integer)
            intTotalPageCount = Value
        End Set
    End Property

    Private Property WHEREClause() As String
        Get
            Return strWHEREClause
        End Get
        Set(ByVal Value As String)
            strWHEREClause = Value
        End Set
    End Property

End Class
