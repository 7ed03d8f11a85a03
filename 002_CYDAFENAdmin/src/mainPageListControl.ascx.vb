#Region "System Namespaces"
Imports System
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.UI.WebControls
#End Region

#Region "Application Namespaces"
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
#End Region

Partial Class mainPageListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler
    Private clsMisc As New miscFunctions
    ''' <summary>
    ''' Holds the filter fragments for one request only; each request gets a new control instance,
    ''' so Page_Load refills this field from ViewState and btnSearch_Click replaces it.
    ''' </summary>
    Dim strWHEREClause As String = ""
    ''' <summary>
    ''' Like the filter, the sort clause lasts one request and is restored from ViewState in
    ''' Page_Load, falling back to title ascending.
    ''' </summary>
    Dim strORDERBYClause As String = ""
    Dim intTotalPageCount As Integer
    Private Const m_DISPLAYEDROWS = 20
    ''' <summary>
    ''' Number of page-number links LoadData aims to show around the current page.
    ''' </summary>
    Private Const m_PAGESIZE = 5
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On the first request, a 1-based pageid query value becomes the 0-based CurrentPage, so
        ' pageid=3 selects index 2.
        If Not IsPostBack Then
            If Request.QueryString("pageid") <> "" Then
                CurrentPage = Request.QueryString("pageid") - 1
            End If

        End If

        ' This runs on every request, postbacks included, so the repeater is bound before any
        ' click handler; handlers that change state call LoadData again.
        If ORDERBYClause = "" Then
            ORDERBYClause = ViewState("ORDERBYClause")
            If ORDERBYClause = "" Then ORDERBYClause = " ORDER BY PageMainTitle ASC"
        End If

        If ViewState("WHEREClause") <> "" Then WHEREClause = ViewState("WHEREClause")

        LoadData()

    End Sub


#Region "Sub"
    Private Sub LoadData()
        Dim j As Int32
        Dim strPageLinks As String
        Dim StartPage As Integer
        Dim EndPage As Integer
        Dim CssClass As String

        ' Every matching row is fetched, and PagedDataSource cuts out the current page in memory.
        Dim AllData As List(Of entMainPage) = GetAll()

        Dim pds As New PagedDataSource()

        pds.DataSource = AllData
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS
        pds.CurrentPageIndex = CurrentPage



        ' Disabling these at either end stops Prev and Next from moving CurrentPage before the
        ' first page or after the last.
        btnFirst.Enabled = IIf(pds.IsFirstPage, False, True)
        btnPrev.Enabled = Not pds.IsFirstPage
        btnNext.Enabled = Not pds.IsLastPage
        btnLast.Enabled = IIf(pds.IsLastPage, False, True)

        ' Saved for btnLast_Click, which runs later in the same request after Page_Load's LoadData
        ' has set it.
        TotalPageCount = pds.PageCount

        lblCurrentPage.Text = CurrentPage + 1 & " of " & TotalPageCount.ToString

        ' The link window runs from two pages before the current page to two after, and is shifted
        ' to keep five links near either end. With 10 pages, index 5 (page 6) gives links 4–8,
        ' index 0 gives 1–5 because EndPage is raised to m_PAGESIZE, and index 9 gives 6–10
        ' because StartPage is pulled back to TotalPageCount - 4.
        StartPage = pds.CurrentPageIndex - 1

        If (pds.CurrentPageIndex - 1) < 1 Then startPage = 1

        If StartPage > (TotalPageCount - m_PAGESIZE) Then StartPage = TotalPageCount - m_PAGESIZE + 1

        ' With fewer pages than m_PAGESIZE, the previous line can push StartPage to zero or below;
        ' for example, 3 pages gives -1.
        If StartPage < 1 Then StartPage = 1

        EndPage = pds.CurrentPageIndex + 3

        If (pds.CurrentPageIndex + 3) >= pds.PageCount Then
            EndPage = pds.PageCount
        Else
            If EndPage < m_PAGESIZE Then EndPage = Math.Min(m_PAGESIZE, pds.PageCount)
        End If

        strPageLinks = ""
        j = StartPage

        While j <= EndPage

            CssClass = ""

            ' j is a 1-based page number, while CurrentPageIndex is 0-based.
            If (j - 1) = pds.CurrentPageIndex Then CssClass = "selected"

            ' Each link posts back to this control with j as its argument, which
            ' RaisePostBackEvent handles.
            strPageLinks = strPageLinks & _
                "<a class=""alink " & CssClass & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(j)) & """>" & _
                j & "</a>"
            j += 1
        End While

        divPageIndicator.InnerHtml = strPageLinks

        repRepeater.DataSource = pds
        repRepeater.DataBind()

    End Sub

    Private Function GetAll() As List(Of entMainPage)
        Dim dbmainPage As New dbMainPage
        ' Every filter fragment begins with " AND", so the admin-visibility condition and the
        ' search terms join by plain concatenation.
        Dim strWHERE As String = WHEREClause & " AND PageViewInAdmin = 1"
        Return dbmainPage.GetAll(strWHERE, ORDERBYClause)
    End Function

#End Region

#Region "Control Clicks"

    Public Sub btnSearch_Click() Handles btnSearch.Click
        Dim strWHERE As String = ""

        ' Doubling apostrophes keeps the typed text inside the quoted LIKE pattern. An empty box
        ' adds no condition, so two empty boxes list every admin-visible page.
        strWHERE += IIf(txtPageMainTitle.Text = "", "", " AND PageMainTitle LIKE '%" & txtPageMainTitle.Text.Replace("'", "''") & "%'")

        strWHERE += IIf(txtPageMainContent.Text = "", "", " AND PageMainContent LIKE '%" & txtPageMainContent.Text.Replace("'", "''") & "%'")

        WHEREClause = strWHERE

        ' Saved so Page_Load restores the filter on later postbacks such as paging.
        ViewState.Add("WHEREClause", strWHERE)

        ' Always move to page 1 of results after a new search
        CurrentPage = 0

        LoadData()

    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click

        ' Clear the where clause
        WHEREClause = ""
        ViewState("WHEREClause") = ""

        ' Clear the order by clause
        ORDERBYClause = " ORDER BY PageMainTitle ASC "
        ViewState("ORDERBYClause") = ORDERBYClause

        ' Clear all the user selection options
        txtPageMainTitle.Text = ""
        txtPageMainContent.Text = ""

        ' Load all the data
        LoadData()

    End Sub

    ''' <summary>
    ''' CommandArgument is "column,direction", so "1,a" yields " ORDER BY  PageMainTitle  ASC ".
    ''' Column "1" is the only one mapped, and any direction other than "a" sorts descending.
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)

        Dim Args As String = e.CommandArgument.ToString
        Dim values() As String = Args.Split(",")
        Dim strColumn As String = values(0)
        Dim bolOption As Boolean = IIf(values(1)="a",true,false)
        Dim strORDERBY As String = " ORDER BY "

        Select Case strColumn
            case(1)
                strORDERBY &= " PageMainTitle "
        End Select

        If bolOption Then
            strORDERBY &= " ASC "
        Else
            strORDERBY &= " DESC "
        End If

        ORDERBYClause = strORDERBY

        ViewState.Add("ORDERBYClause", strORDERBY)

        ' Always move to page 1 of results after a new search
        CurrentPage = 0

        LoadData()

    End Sub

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
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub

    ' A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

#End Region


#Region "Public Property"

    ''' <summary>
    ''' The 0-based page index is kept in ViewState so it survives postbacks; it reads as 0 until a
    ''' value is stored.
    ''' </summary>
    Private Property CurrentPage() As Int32
        Get
            Return ViewState("_CurrentPage")
        End Get
        Set(ByVal value As Int32)
            ViewState("_CurrentPage") = value
        End Set
    End Property

    Private Property TotalPageCount() As Integer
        Get
            Return intTotalPageCount
        End Get
        Set(value As Integer)
            intTotalPageCount = value
        End Set
    End Property

    Private Property WHEREClause() As String
        Get
            Return strWHEREClause
        End Get
        Set(ByVal value As String)
            strWHEREClause = value
        End Set
    End Property

    Private Property ORDERBYClause() As String
        Get
            Return strORDERBYClause
        End Get
        Set(ByVal value As String)
            strORDERBYClause = value
        End Set
    End Property

#End Region
End Class
