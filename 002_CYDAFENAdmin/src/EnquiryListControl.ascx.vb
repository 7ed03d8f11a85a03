' Shows a paged, searchable and sortable list of enquiries of type 'S' in a repeater. Page_Load
' rebuilds the SQL filter and sort text from ViewState on every request, then LoadData fetches the
' rows through GetAll. LoadData also wraps the rows in a PagedDataSource and draws the navigation
' buttons and page-number links. The search, clear, sort and paging handlers run after Page_Load.
' Each changes the state, stores it in ViewState and calls LoadData again. Only the current page,
' the search fields and the sort choice live in ViewState, so every other field starts afresh on
' each request.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Web.UI.WebControls

Partial Class EnquiryListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    'Misc
    Private clsMisc As New CYDAFEN.DAL.miscFunctionsFormatString
    ''' <summary>
    ''' Starting filter: every query limits results to enquiries of type 'S'.
    ''' </summary>
    Private strWHEREClause As String = " AND EnquiryType LIKE 'S'"
    Private strORDERBYClause As String = ""

    'Paging Constants
    Private intTotalPageCount As Integer
    ''' <summary>
    ''' Rows shown on one page of the repeater.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    ''' <summary>
    ''' Width of the window of numbered page links drawn by LoadData.
    ''' </summary>
    Private Const m_PAGESIZE As Integer = 5

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' pageid in the URL is 1-based and is stored 0-based. It is read only on
            ' first load, so postbacks keep the page held in ViewState.
            If Request.QueryString("pageid") <> "" Then
                CurrentPage = CType(Request.QueryString("pageid"), Double) - 1
            End If
        End If

        ' The field starts empty on every request, so the sort is rebuilt from the ViewState
        ' column and direction, falling back to newest first.
        If ORDERBYClause = "" Then
            If ViewState("OrderByColumn") IsNot Nothing Then
                ORDERBYClause = BuildORDERBYClause(CStr(ViewState("OrderByColumn")), CBool(ViewState("OrderByAsc")))
            End If
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY CreatedDate DESC"
            End If
        End If

        ' The filter is rebuilt on every request from the stored search values. Missing values
        ' come through as empty strings and add no condition.
        WHEREClause = BuildWHEREClause(CStr(ViewState("SearchName")), CStr(ViewState("SearchDateFrom")), CStr(ViewState("SearchDateTo")))

        LoadData()
    End Sub

    ''' <summary>
    ''' Must run before any postback handler reads TotalPageCount, because that value is only set
    ''' here and is not kept in ViewState.
    ''' </summary>
    Private Sub LoadData()
        Dim intEndPage As Integer

        Dim lstEnquiries As List(Of CYDAFEN.Entities.entMainEnquiry) = GetAll()

        Dim objPage As PagedDataSource = New PagedDataSource
        objPage.DataSource = lstEnquiries
        objPage.AllowPaging = True
        objPage.PageSize = m_DISPLAYEDROWS
        objPage.CurrentPageIndex = CurrentPage

        ' Enable First, Last, Previous, Next buttons
        btnFirst.Enabled = IIf(objPage.IsFirstPage, False, True)
        btnPrev.Enabled = Not objPage.IsFirstPage
        btnNext.Enabled = Not objPage.IsLastPage
        btnLast.Enabled = IIf(objPage.IsLastPage, False, True)

        TotalPageCount = objPage.PageCount
        lblCurrentPage.Text = CStr(CurrentPage + 1) + " of " + TotalPageCount.ToString
        ' Picks up to five page links around the current page. With 10 pages: index 0 gives start
        ' -1, raised to 1, and end 3, raised to 5, so links 1–5 show. Index 9 gives start 8,
        ' lowered to 6, and end 12, capped at 10, so links 6–10 show. Index 4 gives links 3–7.
        Dim intStartPage As Integer = objPage.CurrentPageIndex - 1
        If objPage.CurrentPageIndex - 1 < 1 Then
            intStartPage = 1
        End If
        If intStartPage > TotalPageCount - m_PAGESIZE Then
            intStartPage = TotalPageCount - m_PAGESIZE + 1
        End If
        If intStartPage < 1 Then
            intStartPage = 1
        End If

        intEndPage = objPage.CurrentPageIndex + 3
        If objPage.CurrentPageIndex + 3 >= objPage.PageCount Then
            intEndPage = objPage.PageCount
        Else
            If intEndPage < m_PAGESIZE Then
                intEndPage = Math.Min(m_PAGESIZE, objPage.PageCount)
            End If
        End If
        Dim strHTML As String = ""
        ' The loop variable i is a 1-based page number. The link is marked selected when i - 1
        ' equals the 0-based current index.
        For i As Integer = intStartPage To intEndPage
            Dim strSelected As String = ""
            If (i - 1) = objPage.CurrentPageIndex Then
                strSelected = "selected"
            End If
            ' These links post back, so the ViewState search and sort carry over.
            strHTML &= "<a class=""alink " & strSelected & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
        Next
        divPageIndicator.InnerHtml = strHTML

        'Bind Repeater
        repRepeater.DataSource = objPage
        repRepeater.DataBind()
    End Sub

    Private Function GetAll() As List(Of CYDAFEN.Entities.entMainEnquiry)
        Dim clsdbMainEnquiry As New CYDAFEN.DAL.dbMainEnquiry
        Return clsdbMainEnquiry.GetAll(WHEREClause, ORDERBYClause)
    End Function

    ''' <summary>
    ''' Apostrophes in the name and in the converted dates are doubled so they stay inside the SQL
    ''' string literals. The date bounds cover whole days: from midnight of the start date to
    ''' 23:59:59 of the end date.
    ''' </summary>
    Private Function BuildWHEREClause(ByVal strName As String, ByVal strDateFrom As String, ByVal strDateTo As String) As String
        Dim strWHERE As String = ""
        strWHERE &= " AND EnquiryType LIKE 'S'"
        If Not String.IsNullOrEmpty(strName) Then
            strWHERE &= " AND EnquiryName LIKE '%" & strName.Replace("'", "''") & "%'"
        End If
        If Not String.IsNullOrEmpty(strDateFrom) Then
            strWHERE &= " AND CreatedDate >= '" & clsMisc.ConvertDateToDBFormat(strDateFrom).Replace("'", "''") & " 00:00:00'"
        End If
        If Not String.IsNullOrEmpty(strDateTo) Then
            strWHERE &= " AND CreatedDate <= '" & clsMisc.ConvertDateToDBFormat(strDateTo).Replace("'", "''") & " 23:59:59'"
        End If
        Return strWHERE
    End Function

    ''' <summary>
    ''' Column codes map 1 Name, 2 Email, 3 Telephone, 4 CreatedDate and 5 Status. The string code
    ''' is compared with the integer cases, so "4" with False gives "ORDER BY CreatedDate DESC".
    ''' </summary>
    Private Function BuildORDERBYClause(ByVal strColumn As String, ByVal blnASC As Boolean) As String
        Dim strReturn As String = "ORDER BY "
        Select Case strColumn
            Case 1
                strReturn &= "EnquiryName "
            Case 2
                strReturn &= "EnquiryEmail "
            Case 3
                strReturn &= "EnquiryTelephone "
            Case 4
                strReturn &= "CreatedDate "
            Case 5
                strReturn &= "EnquiryStatus "
        End Select
        If blnASC Then
            strReturn &= "ASC"
        Else
            strReturn &= "DESC"
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Page_Load has already built the filter from the old ViewState, so it is rebuilt here from
    ''' the text boxes. The values are then saved for later postbacks, and the list returns to the
    ''' first page.
    ''' </summary>
    Public Sub btnSearch_Click() Handles btnSearch.Click
        Dim strWHERE As String = BuildWHEREClause(txtSearchName.Text, txtSearchDateFrom.Text, txtSearchDateTo.Text)
        WHEREClause = strWHERE
        ViewState("SearchName") = txtSearchName.Text
        ViewState("SearchDateFrom") = txtSearchDateFrom.Text
        ViewState("SearchDateTo") = txtSearchDateTo.Text
        CurrentPage = 0

        LoadData()
    End Sub

    ''' <summary>
    ''' Clearing also resets the sort to Name ascending and stores that choice, so later requests
    ''' keep it.
    ''' </summary>
    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click
        strWHEREClause = " AND EnquiryType LIKE 'S'"
        ViewState.Remove("SearchName")
        ViewState.Remove("SearchDateFrom")
        ViewState.Remove("SearchDateTo")
        ORDERBYClause = " ORDER BY EnquiryName ASC "
        ViewState("OrderByColumn") = 1
        ViewState("OrderByAsc") = True
        txtSearchName.Text = ""
        txtSearchDateFrom.Text = ""
        txtSearchDateTo.Text = ""

        LoadData()
    End Sub

    ''' <summary>
    ''' CommandArgument has the form "column,direction". For example, "2,a" sorts by email
    ''' ascending. Any direction other than "a" sorts descending.
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)
        Dim strArgs As String = e.CommandArgument.ToString()
        Dim arr() As String = strArgs.Split(New Char() {","c})
        Dim strColumn As String = arr(0)
        Dim blnASC As Boolean = IIf(arr(1) = "a", True, False)

        Dim strReturn As String = BuildORDERBYClause(strColumn, blnASC)
        ORDERBYClause = strReturn
        ViewState("OrderByColumn") = strColumn
        ViewState("OrderByAsc") = blnASC
        CurrentPage = 0

        LoadData()
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Prev and Next are disabled on the first and last pages, so clicks cannot move the index
        ' out of range.
        CurrentPage -= 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurrentPage += 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' TotalPageCount holds the value that LoadData set during this request's Page_Load.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub

    ''' <summary>
    ''' A page-number link posts back with its 1-based page number.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

#Region " Properties "
    Private Property CurrentPage() As Integer
        Get
            ' When nothing is stored yet, the empty ViewState entry converts to 0, which is the
            ' first page.
            Return (CType(ViewState("_CurrentPage"), Integer))
        End Get
        Set(ByVal value As Integer)
            ViewState("_CurrentPage") = value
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
