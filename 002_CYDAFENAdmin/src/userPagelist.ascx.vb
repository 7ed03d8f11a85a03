Imports System
Imports System.collections.generic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

''' <summary>
''' Lists active user pages in a repeater, twenty rows at a time, with title and content search,
''' column sorting and a numbered pager. Its state is kept in ViewState: current page, search text,
''' sort column and direction. Page_Load rebuilds the WHERE and ORDER BY fragments from that state
''' on every request, then LoadData fetches through dbMainUserPage.GetAll and binds a
''' PagedDataSource. Click handlers run after Page_Load, so each one changes the state and calls
''' LoadData again to rebind. Page-number links post back to this control, and RaisePostBackEvent
''' turns their 1-based argument into the 0-based CurrentPage.
''' </summary>
Public Class userPageListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    Private clsMisc As miscFunctions = New miscFunctions
    ''' <summary>
    ''' Search conditions, each starting with " AND" so they can be appended after other conditions;
    ''' rebuilt on every load because fields are not persisted between requests.
    ''' </summary>
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    ''' <summary>
    ''' Set only by LoadData and not kept in ViewState, so it is valid only after LoadData has run
    ''' in the current request; Page_Load always runs it first.
    ''' </summary>
    Private intTotalPageCount As Integer

    
    Const m_DISPLAYEDROWS As Int32 = 20 ' 20 display rows
    ''' <summary>
    ''' The pager aims to show this many page links: the current page plus two on each side, with
    ''' the window shifted to stay within the page count.
    ''' </summary>
    Const m_PAGESIZE As Int32 = 5   ' first and last page and selected page +/-2 pages

    '----------------------------------------------------------------------------------------
    ' Page Load function
    '----------------------------------------------------------------------------------------    
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only LoginType "1" makes the repeater's edit link visible; otherwise it keeps its markup
        ' setting.
        If (Session("LoginType") = "1") Then
            repHypEdit.Visible = True
        End If


        If Not IsPostBack Then

            ' pageid is 1-based, while CurrentPage is the 0-based PagedDataSource index, so
            ' pageid=3 gives CurrentPage 2. It applies only on the first request; later requests
            ' take the page from ViewState.
            If Request.QueryString("pageid") <> "" Then
                ' set page selector to current page
                CurrentPage = Request.QueryString("pageid") - 1
            End If
        End If

        ' On each request the saved sort is restored from ViewState, with title ascending used
        ' when nothing was saved.
        If ORDERBYClause = "" Then
            ' if sorting not tunned on from page, check whether this has happened previously
            If ViewState("OrderColumn") IsNot Nothing Then
                Me.ORDERBYClause = BuildOrderByClause(CStr(ViewState("OrderColumn")), CBool(ViewState("OrderAsc")))
            End If
            If ORDERBYClause = "" Then
                Me.ORDERBYClause = " ORDER BY PageUserTitle ASC"
            End If
        End If

        ' CStr of a missing ViewState entry yields an empty string, which BuildSearchClause treats
        ' as no filter.
        Dim strSearchTitle As String = CStr(Me.ViewState("SearchTitle"))
        Dim strSearchContent As String = CStr(Me.ViewState("SearchContent"))
        ' if a search used to be passed, then keep it; the category from the query string always applies
        Me.WHEREClause = BuildSearchClause(strSearchTitle, strSearchContent)

        LoadData()
    End Sub

    '-----------------------------------------------------------------------
    ' LOADDATA
    '-----------------------------------------------------------------------
    Private Sub LoadData()
        Dim intStart As Integer
        Dim intEnd As Integer
        ' The whole filtered list is fetched, and PagedDataSource slices the current page out of
        ' it in memory.
        Dim lst As List(Of entUserPage) = Me.GetAll()
        Dim pds As PagedDataSource = New PagedDataSource()
        pds.DataSource = lst
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS
        pds.CurrentPageIndex = Me.CurrentPage

        ' set up control states
        Me.btnFirst.Enabled = IIf(pds.IsFirstPage, False, True)
        Me.btnPrev.Enabled = IIf(pds.IsFirstPage, False, True)
        Me.btnNext.Enabled = IIf(pds.IsLastPage, False, True)
        Me.btnLast.Enabled = IIf(pds.IsLastPage, False, True)

        Me.TotalPageCount = pds.PageCount
        Me.lblCurrentPage.Text = CStr(Me.CurrentPage + 1) + " of " + Me.TotalPageCount.ToString()

        '-----------------------------------------------------
        ' Select page selector area
        '-----------------------------------------------------
        intStart = (pds.CurrentPageIndex - 1)
        ' Example with 10 pages and CurrentPageIndex 4 (page 5): start is 3. At index 9, start 8
        ' exceeds 10-5, so it moves to 6. At index 0, start -1 is raised to 1.
        If (pds.CurrentPageIndex - 1) < 1 Then
            intStart = 1
        End If
        If (intStart > (Me.TotalPageCount - m_PAGESIZE)) Then
            intStart = (Me.TotalPageCount - m_PAGESIZE) + 1
        End If
        If (intStart < 1) Then
            intStart = 1
        End If

        ' Matching end values: index 4 gives 7, index 9 gives 12, capped at 10, and index 0 gives
        ' 3, raised to min(5, 10) = 5. So the links shown are 3–7, 6–10 and 1–5.
        intEnd = pds.CurrentPageIndex + 3
        If (pds.CurrentPageIndex + 3) >= pds.PageCount Then
            intEnd = pds.PageCount
        Else
            If intEnd < m_PAGESIZE Then
                intEnd = Math.Min(m_PAGESIZE, pds.PageCount)
            End If
        End If

        Dim strPagerHTML As String = ""
        For i As Integer = intStart To intEnd
            Dim strSELECTEDSTYLE As String = ""
            If (i - 1) = pds.CurrentPageIndex Then
                strSELECTEDSTYLE = "selected"
            End If
            ' Each link posts back to this control with its page number as the argument; the link
            ' for the current page also gets the "selected" class.
            strPagerHTML = strPagerHTML + "<a class=""alink " + strSELECTEDSTYLE + """ href=""" + Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) + """>" + CStr(i) + "</a>"
        Next
        Me.divPageIndicator.InnerHtml = strPagerHTML

        Me.repRepeater.DataSource = pds
        Me.repRepeater.DataBind()

    End Sub

    '------------------------------------------------------------
    ' GET ALL
    '------------------------------------------------------------
    Private Function GetAll() As List(Of entUserPage)
        ' " AND Active = 1" is always appended, so only active pages are listed whatever the
        ' search.
        Dim strWHERE As String = Me.strWHEREClause + " AND Active = 1"
        Dim db As New dbMainUserPage()
        Return db.GetAll(strWHERE, Me.ORDERBYClause)
    End Function


    '------------------------------------------------------------
    ' SEARCH functionality
    '------------------------------------------------------------
    Public Sub btnSearch_Click() Handles btnSearch.Click
        Me.WHEREClause = BuildSearchClause(Me.txtPageMainTitle.Text, Me.txtPageMainContent.Text)
        Me.ViewState("SearchTitle") = Me.txtPageMainTitle.Text
        Me.ViewState("SearchContent") = Me.txtPageMainContent.Text
        Me.CurrentPage = 0
        Me.LoadData()
    End Sub

    Private Function BuildSearchClause(ByVal strTitle As String, ByVal strContent As String) As String
        Dim strSQL As String = ""
        ' Single quotes are doubled before the text goes into the LIKE pattern, and empty inputs
        ' add no condition. cid is added only when it parses as an integer.
        strSQL = strSQL + IIf(strTitle = "", "", " AND PageUserTitle LIKE '%" + Replace(strTitle, "'", "''") + "%'")
        strSQL = strSQL + IIf(strContent = "", "", " AND PageUserContent LIKE '%" + Replace(strContent, "'", "''") + "%'")
        Dim intCID As Integer
        If Request.QueryString("cid") <> "" AndAlso Integer.TryParse(Request.QueryString("cid"), intCID) Then
            strSQL = strSQL + " AND CategoryID = " + intCID.ToString()
        End If
        Return strSQL
    End Function

    '------------------------------------------------------------
    ' SEARCH CLEAR functionality
    '------------------------------------------------------------
    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click
        ' The category filter survives clearing because BuildSearchClause still reads cid from the
        ' query string.
        Me.WHEREClause = BuildSearchClause("", "")
        Me.ViewState("SearchTitle") = ""
        Me.ViewState("SearchContent") = ""
        ' The sort is reset in ViewState as well, so the next Page_Load restores title ascending.
        Me.ORDERBYClause = " ORDER BY PageUserTitle ASC "
        Me.ViewState("OrderColumn") = "1"
        Me.ViewState("OrderAsc") = True
        Me.txtPageMainTitle.Text = ""
        Me.txtPageMainContent.Text = ""
        Me.LoadData()
    End Sub


    '----------------------------------------------------------------
    ' Select the order in which records are displayed
    '----------------------------------------------------------------
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)
        ' arg will TRUE for ASC or FALSE for DESC based on sort direction
        Dim strORDERBY As String
        Dim strCOLUMN As String
        Dim blnASC As Boolean

        ' CommandArgument is expected as "column,direction", so "2,d" gives ORDER BY Active DESC.
        ' Any direction other than "a" means descending.
        Dim params As String = e.CommandArgument.ToString()

        ' Parse params
        Dim delimStr As String = ","
        Dim delimiter As Char() = delimStr.ToCharArray()
        Dim parameters As String() = params.Split(delimiter)

        strCOLUMN = parameters(0)
        blnASC = IIf(parameters(1) = "a", True, False)

        strORDERBY = BuildOrderByClause(strCOLUMN, blnASC)

        Me.ORDERBYClause = strORDERBY
        ' save sort column and direction for next time loading of data occurs
        Me.ViewState("OrderColumn") = strCOLUMN
        Me.ViewState("OrderAsc") = blnASC
        ' A new sort order returns the list to the first page.
        Me.CurrentPage = 0

        LoadData()

    End Sub

    Private Function BuildOrderByClause(ByVal strCOLUMN As String, ByVal blnASC As Boolean) As String
        Dim strORDERBY As String = "ORDER BY "

        ' The string column is compared with integer cases, so "1" selects PageUserTitle and "2"
        ' selects Active.
        Select Case strCOLUMN
            Case 1
                strORDERBY = strORDERBY + "PageUserTitle "
            Case 2
                strORDERBY = strORDERBY + "Active "
        End Select

        If blnASC = True Then
            strORDERBY = strORDERBY + "ASC"
        Else
            strORDERBY = strORDERBY + "DESC"
        End If

        Return strORDERBY
    End Function

    '----------------------------------------------------------------
    ' Page first
    '----------------------------------------------------------------
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        btnFirst.Enabled = False
        Me.CurrentPage = 0
        LoadData()
    End Sub

    '----------------------------------------------------------------
    ' Page previous
    '----------------------------------------------------------------
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        ' This depends on LoadData having disabled the button on the first page, which keeps
        ' CurrentPage from going negative.
        Me.CurrentPage = Me.CurrentPage - 1
        LoadData()
    End Sub

    '----------------------------------------------------------------
    ' Page next
    '----------------------------------------------------------------
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        Me.CurrentPage = Me.CurrentPage + 1
        LoadData()
    End Sub

    '----------------------------------------------------------------
    ' Page last
    '----------------------------------------------------------------
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
        ' TotalPageCount was set by the LoadData call in this request's Page_Load, which runs
        ' before this handler.
        Me.CurrentPage = Me.TotalPageCount - 1
        LoadData()
    End Sub

    '----------------------------------------------------------------
    ' Page number link: posts back with its 1-based page number
    '----------------------------------------------------------------
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' eventArgument is the 1-based page number written into the pager link, so "4" selects
        ' index 3.
        Me.CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

    '--------------------------------------------------------
    ' Current page property
    '--------------------------------------------------------    
    Private Property CurrentPage() As Int32
        Get
            ' A missing entry is Nothing, which converts to 0, so the first page is the default.
            Return Me.ViewState("_CurrentPage")
        End Get
        Set(ByVal Value As Int32)
            Me.ViewState("_CurrentPage") = Value
        End Set
    End Property

    '--------------------------------------------------------
    ' Total Page Count property
    '--------------------------------------------------------
    Private Property TotalPageCount() As Int32
        Get
            Return intTotalPageCount
        End Get
        Set(ByVal Value As Int32)
            intTotalPageCount = Value
        End Set
    End Property

    '--------------------------------------------------------
    ' WHERE clause property
    '--------------------------------------------------------
    Private Property WHEREClause() As String
        Get
            Return strWHEREClause
        End Get
        Set(ByVal Value As String)
            strWHEREClause = Value
        End Set
    End Property

    '--------------------------------------------------------
    ' ORDER by clause property
    '--------------------------------------------------------
    Private Property ORDERBYClause() As String
        Get
            Return strORDERBYClause
        End Get
        Set(ByVal Value As String)
            strORDERBYClause = Value
        End Set
    End Property


End Class
