' Lists news articles for a category as a paged list, with first, previous, next and last buttons
' above and below it and a row of numbered page links. On a first request, Page_Load points every
' pager button at the listing URL with the n and ns query values, turns the one-based pageid into
' the zero-based CurrentPage and calls LoadData. Each click handler moves CurrentPage and calls
' LoadData again, which reads the category, fills the breadcrumb, title and meta data, and binds
' one page of results. CurrentPage and TotalPageCount are kept in ViewState, so the last-page
' button relies on the count saved by the previous LoadData.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Partial Public Class NewsListControl
    Inherits System.Web.UI.UserControl

#Region " Member Variables"
    Private intLimit As Integer
    Private intTotalPageCount As Integer
    ''' <summary>
    ''' Width of the numbered page-link window built in LoadData; it is used separately from the
    ''' page size even though both are seven.
    ''' </summary>
    Const m_DISPLAYEDROWS As Integer = 7
    ''' <summary>
    ''' Number of articles bound to the repeater per page.
    ''' </summary>
    Const m_PAGESIZE As Integer = 7
    Dim clsMisc As New miscFunctionsFormatString

#End Region


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the main (n) and sub (ns) category in the URL the pager buttons post to, so paging
        ' stays within the same listing; all eight buttons get the same URL.
        Me.btnFirst.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnLast.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnNext.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnPrev.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")

        Me.btnFirstBottom.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnLastBottom.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnNextBottom.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")
        Me.btnPrevBottom.PostBackUrl = "~/news/lastestnews.html?n=" & Request.QueryString("n") & "&ns=" & Request.QueryString("ns")

        If Not IsPostBack Then
            ' pageid is one-based, as written by the numbered links in LoadData, so pageid=3 gives
            ' CurrentPage 2; without it CurrentPage reads 0 from empty ViewState.
            If Request.QueryString("pageid") <> "" Then CurrentPage = CInt(CDbl(Request.QueryString("pageid")) - 1)
            LoadData()
        End If
    End Sub

    Private Sub LoadData()
        Dim strOut As String

        '//1.0 Get main category record
        Dim iMainCategoryID As Integer = Nothing
        ' An absent n leaves the ID at 0, which is still passed to GetItem and later selects the
        ' General News branch.
        If Request.QueryString("n") <> "" Then iMainCategoryID = CInt(Request.QueryString("n"))
        Dim dbCategory As New dbMainCategory
        Dim entCategory As entmainCategory
        entCategory = dbCategory.GetItem(iMainCategoryID)

        '//1.1 Breadcrumb
        Dim ctrBreadcrumbUC As UserControl = DirectCast(Parent.FindControl("breadcrumb"), Breadcrumb)
        Dim lnkPage As HyperLink = DirectCast(ctrBreadcrumbUC.FindControl("lnkPage"), HyperLink)
        Dim lblPageTitle As Label = DirectCast(Parent.FindControl("labelPageTitle"), Label)
        ' Only a positive category ID uses the fetched category for the title, meta data and
        ' master page body class.
        If iMainCategoryID > 0 Then
            DirectCast(Page(), News).SetMetaData("", entCategory.CategoryName.ToString & " News")
            Dim ms As main = DirectCast(Page.Master, main)
            ms.BodyTag.Attributes.Add("class", entCategory.DropDownValue.ToString)
            lnkPage.Text = entCategory.CategoryName.ToString & " News"
            lblPageTitle.Text = entCategory.CategoryName.ToString & " News"
        Else
            DirectCast(Page(), News).SetMetaData("", "General News")
            lnkPage.Text = "General News"
            lblPageTitle.Text = "General News"
        End If

        '//2.0 Get the latest news via mainCategory or TypeID.
        Dim iSubCategoryID As Integer = Nothing
        If Request.QueryString("ns") <> "" Then iSubCategoryID = CInt(Request.QueryString("ns"))
        Dim result As List(Of CYDAFEN.Entities.entMainNews)
        ' The sub-category wins when both are given; with neither, items for type 0 are requested.
        If iSubCategoryID > 0 Then
            result = GetByTypeID(iSubCategoryID)
        Else
            result = GetByTypeID(iMainCategoryID)
        End If

        If result.Count > 0 Then
            Dim PDS As PagedDataSource = New PagedDataSource
            PDS.DataSource = result
            PDS.AllowPaging = True
            PDS.PageSize = m_PAGESIZE
            ' CurrentPage is zero-based, matching PagedDataSource.CurrentPageIndex.
            PDS.CurrentPageIndex = CurrentPage
            rptNews.DataSource = PDS
            rptNews.DataBind()

            ' Top and bottom pagers share the same enabled state: first and previous are off on
            ' page one, and next and last are off on the final page, which keeps the click
            ' handlers from moving CurrentPage below 0 or past the last page.
            Me.btnFirst.Enabled = CBool(IIf(PDS.IsFirstPage = True, False, True))
            Me.btnPrev.Enabled = Not PDS.IsFirstPage
            Me.btnNext.Enabled = Not PDS.IsLastPage
            Me.btnLast.Enabled = CBool(IIf(PDS.IsLastPage = True, False, True))

            Me.btnFirstBottom.Enabled = CBool(IIf(PDS.IsFirstPage = True, False, True))
            Me.btnPrevBottom.Enabled = Not PDS.IsFirstPage
            Me.btnNextBottom.Enabled = Not PDS.IsLastPage
            Me.btnLastBottom.Enabled = CBool(IIf(PDS.IsLastPage = True, False, True))

            ' Saved to ViewState so btnLast_Click can work out the last index on the next
            ' postback.
            TotalPageCount = PDS.PageCount

            lblCurrentPage.Text = CStr(CurrentPage + 1) & " of " & TotalPageCount.ToString
            lblCurrentPageBottom.Text = CStr(CurrentPage + 1) & " of " & TotalPageCount.ToString

            Dim intStart, intEnd As Integer
            ' The window normally starts at the current page number minus one, so index 9 of 20
            ' pages (page 10) starts at 8.
            intStart = PDS.CurrentPageIndex - 1 'to ensure temp starts on start of the page
            If (PDS.CurrentPageIndex - 1) < 1 Then intStart = 1 'to ensure temp is higher that the first page.
            ' Near the end the window is pulled back to show the last seven pages: index 19 of 20
            ' gives 18, which becomes 14.
            If intStart > (TotalPageCount - m_DISPLAYEDROWS) Then intStart = TotalPageCount - m_DISPLAYEDROWS + 1 'to ensure navigation indicator is properly aligned.
            If intStart < 1 Then intStart = 1 'ensure tempStart is never less than 1 for page number

            ' The end is two pages past the current page number and is capped at the last page;
            ' near the start it widens to seven pages, so index 0 of 20 shows 1 to 7 and index 9
            ' shows 8 to 12.
            intEnd = PDS.CurrentPageIndex + 3 'to ensure temp ends on the end of the page
            If (PDS.CurrentPageIndex + 3) >= PDS.PageCount Then
                intEnd = PDS.PageCount 'to ensure temp is higher that the last page.
            Else
                If intEnd < m_DISPLAYEDROWS Then intEnd = Math.Min(m_DISPLAYEDROWS, PDS.PageCount) 'ensure tempend is never less than m_DISPLAYEDROWS for page number, nor past the last page
            End If

            Dim strColor As String
            strOut = ""
            For i As Integer = intStart To intEnd
                strColor = ""
                ' Link numbers are one-based, so link i is the current page when i - 1 equals the
                ' zero-based index, and that link gets the yellow class.
                If (i - 1) = PDS.CurrentPageIndex Then strColor = "yellow"
                ' Each link requests the listing again with the parsed main category ID (0 when n
                ' was absent), the one-based pageid read by Page_Load and the raw ns value.
                strOut = strOut & "<a href=""lastestnews.html?n=" & iMainCategoryID & "&pageid=" & i & "&ns=" & Request.QueryString("ns") & """ class=""" & strColor & """>" & i & "</a>"
            Next i

            divPageIndicator.InnerHtml = strOut
            divPageIndicatorBottom.InnerHtml = strOut

        Else
            strOut = "<div id=""divCatalogueRow"" class=""divCatalogueRow"">Sorry no news articles were found</div>"
        End If
    End Sub

    Private Function GetAll() As List(Of entMainNews)
        Dim dbNews As New dbMainNews
        ' Filters to active articles and passes LimitNewslist to the data layer as the limit.
        Return dbNews.GetAll(" AND Active = 1 ", "", Me.LimitNewslist)
    End Function

    ''' <summary>
    ''' Empty input returns an empty string; otherwise the text is cast to DateTime, so unparseable
    ''' text throws, and the result is the DayOfWeek name, a space and the culture's long date.
    ''' </summary>
    Private Function ConvertDateToLongDisplayFormat(ByVal strInputDate As String) As String
        If strInputDate = "" Then Return ""
        Dim dtmInputDate As DateTime = CType(strInputDate, DateTime)
        Dim strDisplayDate As String = ""
        strDisplayDate = strDisplayDate & dtmInputDate.DayOfWeek.ToString & " "
        strDisplayDate = strDisplayDate & dtmInputDate.ToLongDateString
        Return strDisplayDate
    End Function

    Private Function GetByTypeID(ByVal newsTypeID As Integer) As List(Of entMainNews)
        Dim dbNews As New dbMainNews
        ' LoadData calls this for both main and sub-category IDs.
        Return dbNews.GetItemsByType(newsTypeID)
    End Function

    ''' <summary>
    ''' Nothing or empty gives an empty string; anything else gets a trailing HTML line break, so
    ''' "Tel" becomes "Tel&lt;br /&gt;".
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim strOutput As String = ""
        If strInput Is Nothing OrElse strInput = "" Then
        Else
            strOutput = strInput & "<br />"
        End If
        Return strOutput
    End Function

    Public Function CleanUrlRewriter(ByVal strInput As String) As String
        Dim cFunc As New miscFunctions
        ' Creates a new miscFunctions instance on each call and returns its CleanUrlString result.
        Return cFunc.CleanUrlString(strInput)
    End Function

    ''' <summary>
    ''' Limit handed to the data layer by GetAll; it stays 0 unless set.
    ''' </summary>
    Public Property LimitNewslist() As Integer
        Get
            Return intLimit
        End Get
        Set(ByVal Value As Integer)
            intLimit = Value
        End Set
    End Property

#Region "Paging Code"
    ''' <summary>
    ''' Zero-based page index kept in ViewState; an unset entry converts to 0.
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
            Return CType(Me.ViewState("_CurrentPage"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me.ViewState("_CurrentPage") = value
        End Set
    End Property
    Private Property TotalPageCount() As Integer
        Get
            Return CType(Me.ViewState("_TotalPageCount"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me.ViewState("_TotalPageCount") = value
        End Set
    End Property
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click, btnFirstBottom.Click
        CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click, btnPrevBottom.Click
        CurrentPage -= 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnNextBottom.Click
        CurrentPage += 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click, btnLastBottom.Click
        ' Turns the saved page count into a zero-based index, so 5 pages give index 4.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub
#End Region

End Class
