Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Partial Public Class NewsListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Supplies ConvertDateToDBFormat, which BuildWhereClause uses to turn the typed search dates
    ''' into the format the date conditions need.
    ''' </summary>
    Private clsMisc As New miscFunctionsFormatString()
    ''' <summary>
    ''' These start empty on every request because fields are not kept between postbacks; Page_Load
    ''' rebuilds both from the raw search and sort values saved in ViewState.
    ''' </summary>
    Private strWHEREClause As String = "" : Private strORDERBYClause As String = ""
    Private intTotalPageCount As Integer

    ''' <summary>
    ''' Number of news rows shown on one page of the repeater.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    ''' <summary>
    ''' Width of the page-number link window that LoadData builds, not the number of rows per page.
    ''' </summary>
    Private Const m_PAGESIZE As Integer = 5

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            If Request.QueryString("pageid") <> "" Then
                ' The query string page number is 1-based and CurrentPage is 0-based, so pageid=3
                ' opens index 2.
                CurrentPage = (Request.QueryString("pageid") - 1)
            End If
        End If

        If ORDERBYClause = "" Then
            ' ViewState keeps the raw "field,direction" argument, for example "1,a", rather than
            ' the SQL text, so the clause is rebuilt here on each request.
            ORDERBYClause = BuildOrderByClause(CStr(ViewState("ORDERBYClause")))
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY NewsHeadline ASC"
            End If
        End If
        'If this is not the first time the page has been loaded then the search criteria should have been
        'saved in the ViewState object and WHEREClause is rebuilt from those saved values
        Dim arrSearch As String() = TryCast(ViewState("WHEREClause"), String())
        ' TryCast gives Nothing when btnSearchClear_Click has stored an empty string, which leaves
        ' the filter empty.
        If arrSearch IsNot Nothing Then WHEREClause = BuildWhereClause(arrSearch)

        ' This runs before any click handler, so TotalPageCount is already set when btnLast_Click
        ' reads it; a click handler then calls LoadData again with its new page or filter.
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim cnt As Integer

        'Declare a List Generic object to handle read data from a collection object
        Dim lstData As List(Of entMainNews)
        Dim displayLowerPageCount As Integer
        Dim displayUpperPageCount As Integer

        'Make the call to the method below to retrieve the data
        lstData = GetAll()
        'Create a New PagedDataSource object
        Dim pds As New PagedDataSource
        'Assign the DataSource of the PagedDataSource object  created to the Generic list retrieved
        pds.DataSource = lstData
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS

        pds.CurrentPageIndex = CurrentPage
        ' The Previous and Next buttons use the same first-page and last-page tests, so all four
        ' navigation buttons follow the page index.
        btnFirst.Enabled = CType(IIf(pds.IsFirstPage, False, True), Boolean)
        btnPrev.Enabled = Not pds.IsFirstPage
        btnNext.Enabled = Not pds.IsLastPage
        btnLast.Enabled = CType(IIf(pds.IsLastPage, False, True), Boolean)
        'Manage total page count
        TotalPageCount = pds.PageCount
        lblCurrentPage.Text = CurrentPage + 1 & " of " & TotalPageCount.ToString

        ' The window starts one page before the current page, for example page links 3 to 7 when
        ' index 4 (page 5) of 10 is shown.
        displayLowerPageCount = pds.CurrentPageIndex - 1

        'Get the lower range
        If (pds.CurrentPageIndex - 1) < 1 Then
            displayLowerPageCount = 1
        End If

        ' Near the end, the window is pulled back so it still shows m_PAGESIZE links: at index 9
        ' of 10 pages, 8 becomes 10-5+1 = 6.
        If displayLowerPageCount > (TotalPageCount - m_PAGESIZE) Then
            displayLowerPageCount = (TotalPageCount - m_PAGESIZE) + 1
        End If
        ' With fewer pages than m_PAGESIZE, the step above can go below 1, so the start is clamped
        ' here.
        If displayLowerPageCount < 1 Then displayLowerPageCount = 1

        displayUpperPageCount = pds.CurrentPageIndex + 3
        'Get the upper range
        If pds.CurrentPageIndex + 3 >= pds.PageCount Then
            displayUpperPageCount = pds.PageCount
        Else
            ' Near the start, the window is widened to m_PAGESIZE links: at index 0 of 10 pages, 3
            ' becomes 5, giving links 1 to 5.
            If displayUpperPageCount < m_PAGESIZE Then displayUpperPageCount = Math.Min(m_PAGESIZE, pds.PageCount)
        End If

        'Creates a List of link pages to be displayed
        Dim strPageLinks As String = ""

        For cnt = displayLowerPageCount To displayUpperPageCount

            Dim pageClass As String = ""

            If cnt - 1 = pds.CurrentPageIndex Then pageClass = "selected"
            ' Each link posts back to this control with its 1-based page number, which
            ' RaisePostBackEvent receives as eventArgument.
            strPageLinks &= "<a class=""alink " & pageClass & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(cnt)) & """>" & cnt & "</a>"
        Next

        divPageIndicator.InnerHtml = strPageLinks

        'Assign the paged data source to the Repeater object
        repRepeater.DataSource = pds
        'Bind the Repeater object
        repRepeater.DataBind()
    End Sub

    Private Function GetAll() As System.Collections.Generic.List(Of entMainNews)
        Dim theData As dbMainNews
        theData = New dbMainNews()
        ' Loads the full filtered and sorted list on every call, and PagedDataSource then picks
        ' out the rows for the current page.
        Return theData.GetAll(WHEREClause, ORDERBYClause, 0)
    End Function

    ''' <summary>
    ''' criteria holds headline, summary, date from, date to and active flag, in the order built by
    ''' btnSearch_Click. Each part starts with " AND ", so the result has no leading WHERE keyword.
    ''' </summary>
    Private Function BuildWhereClause(ByVal criteria As String()) As String
        Dim strWHERE As String = ""
        ' An array with fewer than five entries gives no filter.
        If criteria Is Nothing OrElse criteria.Length < 5 Then Return strWHERE

        strWHERE += IIf(criteria(0) = "", "", " AND NewsHeadline LIKE '%" & Replace(criteria(0), "'", "''") & "%'")
        strWHERE += IIf(criteria(1) = "", "", " AND NewsSummary LIKE '%" & Replace(criteria(1), "'", "''") & "%'")
        ' The from date gets 00:00:00 and the to date gets 23:59:59, so every record on both end
        ' days is included.
        If criteria(2) <> "" Then strWHERE &= " AND NewsDate >= '" & Replace(clsMisc.ConvertDateToDBFormat(criteria(2)), "'", "''") & " 00:00:00'"
        If criteria(3) <> "" Then strWHERE &= " AND NewsDate <= '" & Replace(clsMisc.ConvertDateToDBFormat(criteria(3)), "'", "''") & " 23:59:59'"
        ' Only "1" (active) and "2" (inactive) filter; any other value, such as the "3" set by the
        ' clear button, shows both.
        If criteria(4) = "1" Then strWHERE &= " AND Active = 1"
        If criteria(4) = "2" Then strWHERE &= " AND Active = 0"

        Return strWHERE
    End Function

    Public Sub btnSearch_Click() Handles btnSearch.Click
        Dim arrSearch As String() = New String() {txtSearchHeadline.Text, txtSearchSummary.Text, txtSearchDateFrom.Text, txtSearchDateTo.Text, radActive.SelectedValue}
        Dim strWHERE As String = BuildWhereClause(arrSearch)

        WHEREClause = strWHERE

        ' The raw criteria, not the SQL, go into ViewState so that Page_Load can rebuild the
        ' filter on later postbacks such as paging.
        ViewState.Add("WHEREClause", arrSearch)

        CurrentPage = 0
        LoadData()
    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click
        WHEREClause = ""
        ViewState("WHEREClause") = ""

        ORDERBYClause = " ORDER BY NewsHeadline ASC "
        ' "1,a" makes the next Page_Load rebuild a headline ascending sort.
        ViewState("ORDERBYClause") = "1,a"

        txtSearchHeadline.Text = ""
        txtSearchSummary.Text = ""
        txtSearchDateFrom.Text = ""
        txtSearchDateTo.Text = ""
        radActive.SelectedValue = "3"
        LoadData()
    End Sub


    Public Sub btnOrderBy_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)
        Dim strArgs As String
        ' The argument has the form "field,direction", the same form BuildOrderByClause parses and
        ' Page_Load reads back from ViewState.
        strArgs = e.CommandArgument.ToString

        Dim strORDERBY As String = BuildOrderByClause(strArgs)

        ORDERBYClause = strORDERBY

        ViewState.Add("ORDERBYClause", strArgs)
        CurrentPage = 0
        LoadData()
    End Sub

    ''' <summary>
    ''' Maps a field number and direction to SQL, for example "3,d" becomes "ORDER BY NewsDate
    ''' DESC". A null, empty or comma-less argument gives "", and Page_Load then falls back to the
    ''' headline sort.
    ''' </summary>
    Private Function BuildOrderByClause(ByVal strArgs As String) As String
        If String.IsNullOrEmpty(strArgs) Then Return ""

        Dim arrOrderByData As String() = strArgs.Split(","c)
        If arrOrderByData.Length < 2 Then Return ""
        Dim OrderByField As String = arrOrderByData(0)
        ' Any direction other than "a" sorts descending.
        Dim OrderByAscending As Boolean = IIf(arrOrderByData(1) = "a", True, False)
        Dim strORDERBY As String = "ORDER BY "

        ' OrderByField is a string, compared with the numeric Case values through implicit
        ' conversion.
        Select Case OrderByField

            Case 1
                strORDERBY &= "NewsHeadline "
            Case 2
                ' The text column is cast to varchar before it is sorted.
                strORDERBY &= "CAST(NewsText AS varchar(5000)) "
            Case 3
                strORDERBY &= "NewsDate "
            Case 4
                strORDERBY &= "NewsThumbImage "
            Case 5
                strORDERBY &= "NewsMainImage "
            Case 6
                strORDERBY &= "Active "
        End Select

        If OrderByAscending Then
            strORDERBY &= "ASC"
        Else
            strORDERBY &= "DESC"
        End If

        Return strORDERBY
    End Function

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        CurrentPage -= 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurrentPage += 1
        LoadData()
    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' TotalPageCount is not kept in ViewState; it is valid here only because Page_Load's
        ' LoadData has already set it on this request.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub

    'A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

    'Declare the Setter / Getter of properties
    'Use of the ViewState object to store value between post back

    Private Property CurrentPage() As Integer
        Get
            ' CInt of a missing ViewState entry is 0, so a first visit with no pageid shows the
            ' first page.
            Return CInt(ViewState("_CurrentPage"))
        End Get
        Set(ByVal Value As Integer)
            ViewState("_CurrentPage") = Value
        End Set
    End Property

    'Generic property to hold the total number of pages
    Private Property TotalPageCount() As Integer
        Get
            ' Set only by LoadData, and lost between requests.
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

    Private Property ORDERBYClause() As String
        Get
            Return strORDERBYClause
        End Get
        Set(ByVal Value As String)
            strORDERBYClause = Value
        End Set
    End Property

End Class
