Imports System.Web.UI.WebControls

Public Partial Class TestimonialListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler
#Region "Constants"

    ''' <summary>
    ''' Rows shown per page in the repeater, used as the PagedDataSource page size, as opposed to
    ''' m_PAGESIZE, which is the width of the page-number link window.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    Private Const m_PAGESIZE As Integer = 5 ' PLEASE USE 5 AS PAGESIZE WHEN USING THIS GRIDVIEW TEMPLATE

#End Region

#Region "Local Variables"

    Dim clsMisc As New DAL.miscFunctionsFormatString

    'Follow this naming format: str + Variable Or object Name
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    ''' <summary>
    ''' Not kept in ViewState; it is refilled by every LoadData call, and the one in Page_Load runs
    ''' before btnLast_Click reads it.
    ''' </summary>
    Private intTotalPageCount As Integer

#End Region

#Region "Page Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            If Request.QueryString("pageid") <> "" Then
                ' The query string page number is 1-based, while CurrentPage is a 0-based index.
                CurrentPage = CInt(Request.QueryString("pageid") - 1)
            End If
        End If

        ' Fields start empty on each request, so the sort order is restored from ViewState,
        ' falling back to headline ascending when none was stored.
        If ORDERBYClause = "" Then
            ORDERBYClause = CStr(Me.ViewState("ORDERBYClause"))

            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY CaseStudyHeadline ASC"
            End If
        End If

        If Me.ViewState("WHEREClause") <> "" Then
            WHEREClause = CStr(Me.ViewState("WHEREClause"))
        End If

        ' This runs on every request before the button handlers, which then change the state and
        ' call LoadData again to rebind.
        LoadData()
    End Sub

#End Region

#Region "LoadData"

    Private Sub LoadData()
        Dim lst As List(Of Entities.entMainTestimonial)
        Dim pds As New PagedDataSource
        Dim StartPage As Integer
        Dim EndPage As Integer

        lst = GetAll()

        pds.DataSource = lst
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS

        ' CurrentPage reads 0 when ViewState holds no value yet.
        pds.CurrentPageIndex = CurrentPage

        ' At the first or last page, the buttons that would move past that edge are disabled, so
        ' btnPrev and btnNext need no range checks of their own.
        btnFirst.Enabled = IIf(pds.IsFirstPage, False, True)
        btnPrev.Enabled = Not (pds.IsFirstPage)
        btnNext.Enabled = Not (pds.IsLastPage)
        btnLast.Enabled = IIf(pds.IsLastPage, False, True)

        TotalPageCount = pds.PageCount

        lblCurrentPage.Text = (CurrentPage + 1) & " of " & TotalPageCount.ToString

        'Pages indicator
        StartPage = pds.CurrentPageIndex - 1
        ' The window starts one page before the current page, held at 1 or above and moved back so
        ' it can still show m_PAGESIZE links near the end. With 10 pages and index 7, StartPage is
        ' 6, since 6 is not greater than 5, and EndPage is 10, giving links 6 to 10.
        If pds.CurrentPageIndex - 1 < 1 Then StartPage = 1
        If StartPage > TotalPageCount - m_PAGESIZE Then StartPage = TotalPageCount - m_PAGESIZE + 1

        If StartPage < 1 Then StartPage = 1

        EndPage = pds.CurrentPageIndex + 3

        ' The window ends three pages past the index, capped at the page count. Near the start it
        ' is widened to m_PAGESIZE links: index 0 of 10 pages gives 3, raised to 5, so the links
        ' are 1 to 5.
        If pds.CurrentPageIndex + 3 >= pds.PageCount Then
            EndPage = pds.PageCount
        Else
            If EndPage < m_PAGESIZE Then EndPage = Math.Min(m_PAGESIZE, pds.PageCount)
        End If

        Dim strPageNav As String = ""
        For i As Integer = StartPage To EndPage
            Dim strSelected As String = ""
            ' i is a 1-based page number, while CurrentPageIndex is 0-based.
            If i - 1 = pds.CurrentPageIndex Then
                strSelected = "selected"
            End If
            ' Each link posts back to this control with i as the argument, which
            ' RaisePostBackEvent handles.
            strPageNav &= "<a class=""alink " & strSelected & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
        Next
        divPageIndicator.InnerHtml = strPageNav

        repRepeater.DataSource = pds
        repRepeater.DataBind()
    End Sub

#End Region

#Region "Get All"
    Private Function GetAll() As List(Of Entities.entMainTestimonial)
        Dim dbData As New DAL.dbMainTestimonial
        Return dbData.GetAll(WHEREClause, ORDERBYClause, 0)
    End Function
#End Region

#Region "btnSearch_Click"
    Sub btnSearch_Click() Handles btnSearch.Click
        Dim strSearchWHEREClause As String = ""

        If txtSearchDateFrom.Text <> "" Then
            ' Each condition begins with " AND ", and the two date bounds cover whole days from
            ' midnight to 23:59:59.
            strSearchWHEREClause += " AND CaseStudyDate >= '" & clsMisc.ConvertDateToDBFormat(txtSearchDateFrom.Text).Replace("'", "''") & " 00:00:00'"
        End If
        If txtSearchDateTo.Text <> "" Then
            strSearchWHEREClause += " AND CaseStudyDate <= '" & clsMisc.ConvertDateToDBFormat(txtSearchDateTo.Text).Replace("'", "''") & " 23:59:59'"
        End If
        ' Value "1" keeps only active rows and "2" only inactive rows; any other value, such as
        ' the "3" set by btnSearchClear_Click, adds no Active filter.
        If radActive.SelectedValue = "1" Then
            strSearchWHEREClause += " AND Active = 1"
        End If
        If radActive.SelectedValue = "2" Then
            strSearchWHEREClause += " AND Active = 0"
        End If

        WHEREClause = strSearchWHEREClause
        ' Kept in ViewState so Page_Load restores the filter on later postbacks. The page is reset
        ' because the filtered list can have fewer pages.
        Me.ViewState.Add("WHEREClause", strSearchWHEREClause)
        CurrentPage = 0
        LoadData()
    End Sub
#End Region

#Region "btnSearchClear_Click"
    Sub btnSearchClear_Click() Handles btnSearchClear.Click
        WHEREClause = ""
        Me.ViewState("WHEREClause") = ""
        ORDERBYClause = " ORDER BY CaseStudyHeadline ASC"
        Me.ViewState("ORDERBYClause") = ORDERBYClause
        txtSearchDateFrom.Text = ""
        txtSearchDateTo.Text = ""
        radActive.SelectedValue = "3"
        CurrentPage = 0
        LoadData()
    End Sub
#End Region

#Region "btnOrderBy_Click"
    ''' <summary>
    ''' CommandArgument is "column,direction", where column is 1 to 6 and direction "a" means
    ''' ascending and anything else descending; for example, "3,d" gives "ORDER BY CaseStudyDate
    ''' DESC".
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)

        Dim strArr() As String = e.CommandArgument.ToString.Split(",")
        Dim strColumn As String = strArr(0)
        Dim isAscending As Boolean = IIf(strArr(1) = "a", True, False)
        Dim ORDERBY As String = "ORDER BY "

        Select Case strColumn
            Case 1
                ORDERBY += "CaseStudyHeadline "
            Case 2
                ' The text column is cast to varchar(5000) so it can be ordered, which compares at
                ' most its first 5000 characters.
                ORDERBY += "CAST(CaseStudyText AS varchar(5000)) "
            Case 3
                ORDERBY += "CaseStudyDate "
            Case 4
                ORDERBY += "CaseStudyThumbImage "
            Case 5
                ORDERBY += "CaseStudyMainImage "
            Case 6
                ORDERBY += "Active "
        End Select

        If isAscending Then
            ORDERBY += "ASC"
        Else
            ORDERBY += "DESC"
        End If

        ORDERBYClause = ORDERBY
        Me.ViewState.Add("ORDERBYClause", ORDERBY)
        CurrentPage = 0
        LoadData()
    End Sub

#End Region

#Region "btnFirst_Click"
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()
    End Sub
#End Region

#Region "btnPrev_Click"
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        CurrentPage -= 1
        LoadData()
    End Sub
#End Region

#Region "btnNext_Click"
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurrentPage += 1
        LoadData()
    End Sub
#End Region

#Region "btnLast_Click"
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' This uses the page count set by the LoadData call in Page_Load during this request.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub
#End Region

#Region "Page number links"
    ' A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' The argument is the 1-based number from the link; the filter and sort already restored
        ' in Page_Load carry over.
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Stored in ViewState so the page index survives postbacks, while the clause properties only
    ''' wrap fields that Page_Load refills.
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
            Return Me.ViewState("_CurrentPage")
        End Get
        Set(ByVal value As Integer)
            Me.ViewState("_CurrentPage") = value
        End Set
    End Property

    Private Property TotalPageCount() As Integer
        Get
            Return intTotalPageCount
        End Get
        Set(ByVal value As Integer)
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
