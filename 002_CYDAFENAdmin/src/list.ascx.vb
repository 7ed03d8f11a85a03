Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class NLListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Shared formatter; btnSearch_Click uses it to turn the typed search dates into the form
    ''' placed in the date filters.
    ''' </summary>
    Dim clsMisc As New CYDAFEN.DAL.miscFunctionsFormatString
    ''' <summary>
    ''' Holds the filter for this request only: a new control instance starts empty, so Page_Load
    ''' copies it back from ViewState before LoadData runs.
    ''' </summary>
    Dim strWHEREClause As String = ""
    Dim strORDERBYClause As String = ""
    Dim intTotalPageCount As Integer


    ''' <summary>
    ''' Rows shown per page of the repeater.
    ''' </summary>
    Const m_DISPLAYEDROWS As Integer = 20
    ''' <summary>
    ''' Width of the numbered-link window in the pager, e.g. pages 6 to 10 of 10 when on the last
    ''' page.
    ''' </summary>
    Const m_PAGESIZE As Integer = 5

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            If Request.QueryString("pageid") <> "" Then
                ' The query string page number is 1-based, and CurrentPage is a 0-based index, so
                ' pageid=3 gives index 2; this applies only on the first request.
                CurrentPage = CInt(Request.QueryString("pageid") - 1)
            End If
        End If

        ' The sort text lives only in ViewState between requests, so it is restored here, falling
        ' back to name ascending when none was stored.
        If ORDERBYClause = "" Then
            ORDERBYClause = ViewState("ORDERBYClause")
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY NLRName ASC"
            End If
        End If

        If ViewState("WHEREClause") <> "" Then
            WHEREClause = ViewState("WHEREClause")
        End If

        ' Button handlers run after Load, so on a postback they change the state and call LoadData
        ' again with it.
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim arrlstNewsLetter As List(Of CYDAFEN.Entities.entMainNewsLetterRecipients) = GetAll()

        Dim DTSource As PagedDataSource = New PagedDataSource
        DTSource.DataSource = arrlstNewsLetter
        DTSource.AllowPaging = True
        DTSource.PageSize = m_DISPLAYEDROWS
        ' A request beyond the last page is left to PagedDataSource, which supplies the current
        ' page's rows.
        DTSource.CurrentPageIndex = CurrentPage

        'BUTTON DISABLE
        btnFirst.Enabled = IIf(DTSource.IsFirstPage, False, True)
        btnPrev.Enabled = Not DTSource.IsFirstPage
        btnNext.Enabled = Not DTSource.IsLastPage
        btnLast.Enabled = IIf(DTSource.IsLastPage, False, True)

        ' Kept in a plain field, so btnLast_Click reads the count set by the LoadData call that
        ' Page_Load made earlier in the same request.
        TotalPageCount = DTSource.PageCount
        lblCurrentPage.Text = (CurrentPage + 1).ToString + " of " + TotalPageCount.ToString

        'PAGER
        Dim intDisplayLowPageIndex As Integer = DTSource.CurrentPageIndex - 1
        ' Window traced with 10 pages: index 0 gives links 1 to 5, index 4 gives 3 to 7, and index
        ' 9 gives 6 to 10.
        If DTSource.CurrentPageIndex - 1 < 1 Then
            intDisplayLowPageIndex = 1
        End If
        ' Near the end the window is shifted back so it still shows five links when that many
        ' pages exist.
        If intDisplayLowPageIndex > TotalPageCount - m_PAGESIZE Then
            intDisplayLowPageIndex = TotalPageCount - m_PAGESIZE + 1
        End If
        If intDisplayLowPageIndex < 1 Then
            intDisplayLowPageIndex = 1
        End If

        Dim intDisplayHighPageIndex As Integer = DTSource.CurrentPageIndex + 3
        ' The top link is capped at the page count, and near the start it is raised to five links,
        ' or to all pages when there are fewer.
        If DTSource.CurrentPageIndex + 3 >= DTSource.PageCount Then
            intDisplayHighPageIndex = DTSource.PageCount
        Else
            If intDisplayHighPageIndex < m_PAGESIZE Then
                intDisplayHighPageIndex = Math.Min(m_PAGESIZE, DTSource.PageCount)
            End If
        End If

        Dim strPageRange As String = ""
        For i As Integer = intDisplayLowPageIndex To intDisplayHighPageIndex
            'COMPARE THE PAGER NUMBER WITH THE DISPLAYED PAGE TO SET BORDER
            Dim strSelected As String = ""
            ' Links are 1-based and the index is 0-based, so link 3 is selected when the index is
            ' 2.
            If (i - 1) = DTSource.CurrentPageIndex Then
                strSelected = "selected"
            End If
            ' Each link posts back to this control with its number as the argument, which
            ' RaisePostBackEvent receives.
            strPageRange &= "<a class=""alink " & strSelected & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
        Next
        divPageIndicator.InnerHtml = strPageRange

        'REPEATER
        repRepeater.DataSource = DTSource
        repRepeater.DataBind()

    End Sub

    Private Function GetAll() As List(Of CYDAFEN.Entities.entMainNewsLetterRecipients)
        Dim dbNLR As New CYDAFEN.DAL.dbMainNLR
        Return dbNLR.GetAll(WHEREClause, ORDERBYClause)
    End Function

    Sub btnSearch_Click() Handles btnSearch.Click

        Dim strWHEREClause As String = ""

        ' Each filter starts with AND, so the filters all combine, and single quotes are doubled
        ' to keep the text inside the SQL string literal.
        strWHEREClause &= IIf(txtRecipientEmail.Text = "", "", " AND NLREmail LIKE '%" & Replace(txtRecipientEmail.Text, "'", "''") & "%'")

        If txtSearchDateFrom.Text <> "" Then
            ' Dates are widened to the whole day: From starts at 00:00:00 and To ends at 23:59:59,
            ' so records on the To date are included.
            strWHEREClause &= " AND CreatedDate >= '" & Replace(clsMisc.ConvertDateToDBFormat(txtSearchDateFrom.Text), "'", "''") & " 00:00:00'"
        End If

        If txtSearchDateTo.Text <> "" Then
            strWHEREClause &= " AND CreatedDate <= '" & Replace(clsMisc.ConvertDateToDBFormat(txtSearchDateTo.Text), "'", "''") & " 23:59:59'"
        End If

        Me.WHEREClause = strWHEREClause
        ViewState.Add("WHEREClause", strWHEREClause)
        ' A new filter changes the result set, so paging restarts at the first page.
        CurrentPage = 0
        LoadData()

    End Sub

    Sub btnSearchClear_Click() Handles btnSearchClear.Click
        ' The filter and sort are cleared in both the fields and ViewState, because Page_Load
        ' would otherwise restore the old values on the next postback.
        Me.WHEREClause = ""
        ViewState("WHEREClause") = ""
        ORDERBYClause = " ORDER BY NLRName ASC "
        ViewState("ORDERBYClause") = ORDERBYClause

        txtRecipientEmail.Text = ""
        txtSearchDateFrom.Text = ""
        txtSearchDateTo.Text = ""

        LoadData()
    End Sub

    Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)
        Dim strCMD As String = e.CommandArgument.ToString
        ' The argument is "field,direction", e.g. "2,d" gives ORDER BY NLREmail DESC, where field
        ' 1 is name, 2 is email and 3 is created date.
        Dim strCMDSplit() As String = strCMD.Split(",")
        Dim strFieldType As String = strCMDSplit(0)
        ' Only "a" means ascending, and any other direction text sorts descending.
        Dim blnOrderType As Boolean = IIf(strCMDSplit(1) = "a", True, False)

        Dim strOB As String = "ORDER BY "

        Select Case strFieldType
            Case 1
                strOB &= "NLRName "
            Case 2
                strOB &= "NLREmail "
            Case 3
                strOB &= "CreatedDate "
        End Select

        If blnOrderType Then
            strOB &= "ASC"
        Else
            strOB &= "DESC"
        End If

        Me.ORDERBYClause = strOB
        ViewState.Add("ORDERBYClause", strOB)
        CurrentPage = 0

        LoadData()

    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' LoadData disables Prev on the first page and Next on the last, which keeps these steps
        ' inside the page range.
        CurrentPage -= 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurrentPage += 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        CurrentPage = (TotalPageCount - 1)
        LoadData()
    End Sub

    'A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

    Private Property CurrentPage() As Integer
        Get
            ' When ViewState has no value yet, the Nothing it returns converts to 0, the first
            ' page.
            Return ViewState("_CurrentPage")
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
End Class
