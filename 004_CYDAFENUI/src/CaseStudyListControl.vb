' Renders one page of case studies for the type given by the "cst" query value, with matching
' pager controls above and below the list. Page_Load points every pager button at the case-study
' URL and, on the first request only, seeds the page index from "pageid" before calling LoadData.
' Later requests reach LoadData through the button handlers, which move the index first. LoadData
' fetches the type's category and case studies, fills the heading, breadcrumb and body class,
' binds the current page through a PagedDataSource and writes numbered page links. The page index
' and page count live in ViewState, so they survive postbacks.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Public Class CaseStudyListControl
    Inherits System.Web.UI.UserControl

    Protected WithEvents divCaseStudyList As HtmlGenericControl
    Protected WithEvents lblCurrentPage As Label
    Protected WithEvents btnFirst As ImageButton
    Protected WithEvents btnPrev As ImageButton
    Protected WithEvents divPageIndicator As HtmlGenericControl
    Protected WithEvents btnNext As ImageButton
    Protected WithEvents btnLast As ImageButton
    Protected WithEvents rptCaseStudies As Repeater
    Protected WithEvents lblCurrentPageBottom As Label
    Protected WithEvents btnFirstBottom As ImageButton
    Protected WithEvents btnPrevBottom As ImageButton
    Protected WithEvents divPageIndicatorBottom As HtmlGenericControl
    Protected WithEvents btnNextBottom As ImageButton
    Protected WithEvents btnLastBottom As ImageButton

    Private intLimit As Integer
    Private intTotalPageCount As Integer
    Private Const m_DISPLAYEDROWS As Integer = 7
    Private Const m_PAGESIZE As Integer = 7
    Private clsMisc As New CYDAFEN.DAL.miscFunctionsFormatString

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The type is URL-encoded before it goes into the button URLs, so its characters are
        ' escaped within the query string.
        Dim strCaseStudyType As String = Server.UrlEncode(Request.QueryString("cst"))

        ' Each pager button posts to the case-study URL with the same type, so the list type is
        ' kept while paging.
        btnFirst.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnLast.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnNext.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnPrev.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType


        btnFirstBottom.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnLastBottom.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnNextBottom.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType
        btnPrevBottom.PostBackUrl = "~/CaseStudies.html?cst=" & strCaseStudyType

        If (Not IsPostBack) Then
            ' Links carry a 1-based "pageid" while CurrentPage is 0-based, hence the minus one.
            ' With no "pageid", CurrentPage reads an empty ViewState entry, which CInt turns into
            ' 0, the first page.
            If Request.QueryString("pageid") <> "" Then
                CurrentPage = (Request.QueryString("pageid")) - 1
            End If
            LoadData()
        End If
    End Sub

    Private Sub LoadData()

        Dim masterObj As main
        Dim lblTitle As Label
        Dim ctrlBreadcrumb As UserControl
        Dim hplContentLink As HyperLink
        Dim intCaseStudyType As Integer
        ' Without "cst" the type stays 0, and that is the id the category lookup receives. The
        ' implicit string-to-integer conversion throws on non-numeric text.
        If Request.QueryString("cst") <> "" Then
            intCaseStudyType = Request.QueryString("cst")
        End If
        Dim dbCat As New dbMainCategory
        Dim Cat As entMainCategory
        Dim lstCaseStudys As List(Of entMainCaseStudy)
        Cat = dbCat.GetItem(intCaseStudyType)

        ' Assumes the hosting page is a CaseStudy and its master is main; either cast throws
        ' otherwise.
        CType(Me.Page, CaseStudy).SetMetaData("", Cat.CategoryName.ToString & " Case Studies")
        masterObj = CType(Me.Page.Master, main)
        masterObj.BodyTag.Attributes.Add("class", Cat.DropDownValue.ToString)

        ' The parent must contain controls named "breadcrumb" and "labelPageTitle", and the
        ' breadcrumb must contain "lnkPage".
        ctrlBreadcrumb = DirectCast(Me.Parent.FindControl("breadcrumb"), Breadcrumb)

        hplContentLink = ctrlBreadcrumb.FindControl("lnkPage")
        hplContentLink.Text = Cat.CategoryName.ToString & " Case Studies"

        lblTitle = CType(Me.Parent.FindControl("labelPageTitle"), Label)
        lblTitle.Text = Cat.CategoryName.ToString & " Case Studies"

        lstCaseStudys = GetByTypeID(intCaseStudyType)

        If lstCaseStudys.Count > 0 Then

            Dim clsPages As New PagedDataSource()
            Dim intFirstPage As Integer
            Dim intLastPage As Integer

            Dim intPointer As Integer

            Dim strPages As String

            'Populate the datasource for the pager control
            clsPages.DataSource = lstCaseStudys
            clsPages.AllowPaging = True
            clsPages.PageSize = m_PAGESIZE
            ' PagedDataSource uses this index to pick the seven items the repeater sees. For
            ' example, 20 items at index 2 yield items 15 to 20, six in all.
            clsPages.CurrentPageIndex = CurrentPage

            ' Populate case study repeater
            rptCaseStudies.DataSource = clsPages
            rptCaseStudies.DataBind()

            ' First and Previous are disabled on the first page, and Next and Last on the last, on
            ' both pager bars. A single page disables all four.
            btnFirst.Enabled = IIf(clsPages.IsFirstPage, False, True)
            btnPrev.Enabled = Not clsPages.IsFirstPage
            btnNext.Enabled = Not clsPages.IsLastPage
            btnLast.Enabled = IIf(clsPages.IsLastPage, False, True)

            btnFirstBottom.Enabled = IIf(clsPages.IsFirstPage, False, True)
            btnPrevBottom.Enabled = Not clsPages.IsFirstPage
            btnNextBottom.Enabled = Not clsPages.IsLastPage
            btnLastBottom.Enabled = IIf(clsPages.IsLastPage, False, True)

            ' Kept in ViewState so btnLast_Click can compute the last index on a later postback
            ' before LoadData runs again.
            TotalPageCount = clsPages.PageCount

            ' Shows the 1-based page number; for example, index 2 of 3 pages shows "3 of 3".
            lblCurrentPage.Text = (CurrentPage + 1) & " of " & TotalPageCount.ToString
            lblCurrentPageBottom.Text = (CurrentPage + 1) & " of " & TotalPageCount.ToString

            ' The link window starts one before the current index, clamped to 1, and is pulled
            ' back near the end so the last seven pages show. It ends three past the index, capped
            ' at the page count, and is widened to seven near the start. With 20 pages, index 0
            ' gives links 1 to 7, index 9 gives 8 to 12, and index 19 gives 14 to 20.
            intFirstPage = clsPages.CurrentPageIndex - 1
            If clsPages.CurrentPageIndex - 1 < 1 Then intFirstPage = 1

            If intFirstPage > (TotalPageCount - m_DISPLAYEDROWS) Then
                intFirstPage = (TotalPageCount - m_DISPLAYEDROWS) + 1
            End If

            If intFirstPage < 1 Then intFirstPage = 1

            intLastPage = clsPages.CurrentPageIndex + 3
            If clsPages.CurrentPageIndex + 3 >= clsPages.PageCount Then
                intLastPage = clsPages.PageCount
            Else
                ' Near the start the window is widened to m_DISPLAYEDROWS links, or to the last page
                ' when there are fewer.
                If intLastPage < m_DISPLAYEDROWS Then
                    intLastPage = Math.Min(m_DISPLAYEDROWS, clsPages.PageCount)
                End If

            End If

            strPages = ""
            'build the page numbers
            For intPointer = intFirstPage To intLastPage
                ' The link whose 1-based number matches the current index gets the "yellow" class;
                ' the others get an empty class. Each link passes its number as "pageid", which
                ' Page_Load converts back on a fresh request.
                Dim strClass As String = ""
                If intPointer - 1 = clsPages.CurrentPageIndex Then
                    strClass = "yellow"
                End If
                strPages = strPages & "<a href=""CaseStudies.html?cst=" & intCaseStudyType & "&pageid=" & intPointer & """" & " class=""" & strClass & """>" & intPointer & "</a>"
            Next

            ' The same link markup is written to both pager bars.
            divPageIndicator.InnerHtml = strPages
            divPageIndicatorBottom.InnerHtml = strPages

        Else
            Dim strNoResults As String
            strNoResults = "<div id=""divCatalogueRow"" class=""divCatalogueRow"">" & "Sorry no news articles were found" & "</div>"
        End If


    End Sub

    ''' <summary>
    ''' Fetches active case studies and passes LimitCaseStudylist as the last argument; the limit is
    ''' 0 unless a caller has set it.
    ''' </summary>
    Private Function GetAll() As List(Of entMainCaseStudy)
        Dim db As New dbMainCaseStudy
        Return db.GetAll(" AND Active = 1 AND isCaseStudy=true", "", LimitCaseStudylist)
    End Function

    ''' <summary>
    ''' Supplies LoadData's list; all filtering by type happens in the data-layer call.
    ''' </summary>
    Private Function GetByTypeID(ByVal caseStudyTypeID As Integer) As List(Of entMainCaseStudy)
        Dim db As New dbMainCaseStudy
        Return db.GetItemsByType(caseStudyTypeID)
    End Function

    ''' <summary>
    ''' Returns the input followed by a line break, or an empty string for null or empty input, so
    ''' no blank line is emitted.
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim strReturnString As String = ""
        If Not (strInput Is Nothing) AndAlso strInput <> "" Then
            strReturnString = strInput & "<br />"
        End If
        Return strReturnString
    End Function

    ''' <summary>
    ''' Delegates to miscFunctions.CleanUrlString, creating a new instance on each call.
    ''' </summary>
    Function CleanUrlRewriter(ByVal strInput As String) As String
        Dim misc As New miscFunctions
        Return misc.CleanUrlString(strInput)
    End Function

    Property LimitCaseStudylist As Integer
        Get
            Return intLimit
        End Get
        Set(ByVal value As Integer)
            intLimit = value
        End Set
    End Property

    ''' <summary>
    ''' 0-based page index kept in ViewState; an unset entry reads as 0.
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
            Return CInt(ViewState("_TotalPageCount"))
        End Get
        Set(ByVal Value As Integer)
            ViewState("_TotalPageCount") = Value
        End Set
    End Property

    ''' <summary>
    ''' Each handler serves both the top and the bottom button. It moves CurrentPage and then
    ''' rebinds. Previous and Next depend on the button enabling in LoadData to keep the index
    ''' between 0 and the last page.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click, btnFirstBottom.Click
        CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click, btnPrevBottom.Click
        CurrentPage = CurrentPage - 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnNextBottom.Click
        CurrentPage = CurrentPage + 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click, btnLastBottom.Click
        ' Uses the page count stored in ViewState by the previous LoadData.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub

End Class
