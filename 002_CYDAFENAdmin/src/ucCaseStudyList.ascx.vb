Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Partial Public Class CaseStudyListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Holds this request's search filter; Page_Load restores it from ViewState, because the field
    ''' starts empty on every request.
    ''' </summary>
    Private clsMisc As New miscFunctionsFormatString
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    Private intTotalPageCount As Integer


    ''' <summary>
    ''' Number of case studies shown per page of the repeater.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    ''' <summary>
    ''' Width of the window of numbered page links built in LoadData, not the number of rows per
    ''' page.
    ''' </summary>
    Private Const m_PAGESIZE As Integer = 5

    ''' <summary>
    ''' Runs before any button handler in the same request, so LoadData binds with the restored
    ''' filter, sort and page first; a handler that changes them calls LoadData again.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


#Region "Paging Settings"

        If Not IsPostBack Then

            ' The query-string page number is 1-based, so subtracting one gives the 0-based index
            ' that CurrentPage stores; it is read only on the first request.
            If Not Request.QueryString("pageid") = "" Then
                CurrentPage = Request.QueryString("pageid") - 1D
            End If
        End If

        ' The sort falls back to ViewState and then to headline ascending, so a first visit and a
        ' postback with no chosen sort both get a defined order.
        If ORDERBYClause = "" Then
            ORDERBYClause = ViewState("ORDERBYClause")
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY CaseStudyHeadline ASC"
            End If
        End If

        If Not ViewState("WHEREClause") = "" Then
            WHEREClause = ViewState("WHEREClause")
        End If


#End Region

        Call LoadData()
    End Sub

    ''' <summary>
    ''' Loads the whole filtered list, pages it in memory, enables or disables the navigation
    ''' buttons, builds the numbered links and binds the current page to the repeater.
    ''' </summary>
    Private Sub LoadData()

        Dim intStartIndex As Integer
        Dim intLastIndex As Integer

        Dim lCaseStudies As List(Of entMainCaseStudy) = GetAll()
        Dim objPds As PagedDataSource = New PagedDataSource()

        objPds.DataSource = lCaseStudies
        objPds.AllowPaging = True
        objPds.PageSize = m_DISPLAYEDROWS
        ' With no page in ViewState yet, CurrentPage reads as 0, which is the first page.
        objPds.CurrentPageIndex = CurrentPage

        btnFirst.Enabled = IIf(objPds.IsFirstPage, False, True)
        btnPrev.Enabled = Not (objPds.IsFirstPage)
        btnNext.Enabled = Not (objPds.IsLastPage)
        btnLast.Enabled = IIf(objPds.IsLastPage, False, True)


        ' btnLast_Click reads this value, and it is set only here during Page_Load, because the
        ' property is not kept across postbacks.
        TotalPageCount = objPds.PageCount
        lblCurrentPage.Text = CurrentPage + 1 & " of " & TotalPageCount.ToString

        ' Window start: with 12 pages and index 6, the start is 5 and the end is 9. At index 0,
        ' the start is clamped to 1 and the end is raised to 5. At index 11, the start is pulled
        ' back to 8 and the end is capped at 12.
        intStartIndex = objPds.CurrentPageIndex - 1
        If (objPds.CurrentPageIndex - 1) < 1 Then
            intStartIndex = 1
        End If

        If (intStartIndex > (TotalPageCount - m_PAGESIZE)) Then
            intStartIndex = (TotalPageCount - m_PAGESIZE) + 1
        End If

        ' Fewer pages than the window width can push the start below 1, for example to -2 with 2
        ' pages, so it is clamped back to 1.
        If (intStartIndex < 1) Then
            intStartIndex = 1
        End If


        intLastIndex = objPds.CurrentPageIndex + 3
        If (objPds.CurrentPageIndex + 3) >= objPds.PageCount Then
            intLastIndex = objPds.PageCount
        Else
            If intLastIndex < m_PAGESIZE Then
                intLastIndex = Math.Min(m_PAGESIZE, objPds.PageCount)
            End If

        End If


        Dim str As String = ""
        Dim strVal As String
        For i As Integer = intStartIndex To intLastIndex
            strVal = ""

            ' The loop counts 1-based page numbers and CurrentPageIndex is 0-based, so the link
            ' for the current page is marked selected.
            If (i - 1) = objPds.CurrentPageIndex Then
                strVal = "selected"
            End If

            ' Each link is a client postback to this control that carries its page number, and
            ' RaisePostBackEvent receives it.
            str = str & "<a class=""alink " & strVal & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
        Next

        divPageIndicator.InnerHtml = str

        repRepeater.DataSource = objPds
        repRepeater.DataBind()


    End Sub

    Private Function GetAll() As List(Of entMainCaseStudy)
        Dim db As New dbMainCaseStudy
        Return db.GetAll(WHEREClause, ORDERBYClause, 0)

    End Function

    Public Sub btnSearch_Click() Handles btnSearch.Click
        Dim strWHERE As String = ""

        ' Every condition starts with " AND ", so an empty string means no filter. Single quotes
        ' are doubled so that the text stays inside the SQL literal.
        strWHERE += IIf(txtSearchHeadline.Text = "", "", " AND CaseStudyHeadline LIKE '%" & txtSearchHeadline.Text.Replace("'", "''") & "%'")
        strWHERE += IIf(txtSearchSummary.Text = "", "", " AND CaseStudySummary LIKE '%" & txtSearchSummary.Text.Replace("'", "''") & "%'")

        If Not txtSearchDateFrom.Text = "" Then
            ' The from-date starts at midnight and the to-date ends at 23:59:59, so both chosen
            ' days are included in full.
            strWHERE += " AND CaseStudyDate >= '" & Replace(clsMisc.ConvertDateToDBFormat(txtSearchDateFrom.Text), "'", "''") & " 00:00:00'"
        End If

        If Not txtSearchDateTo.Text = "" Then
            strWHERE += " AND CaseStudyDate <= '" & Replace(clsMisc.ConvertDateToDBFormat(txtSearchDateTo.Text), "'", "''") & " 23:59:59'"
        End If

        ' A value of "1" keeps only active rows and "2" only inactive ones; any other value, such
        ' as "3", adds no condition.
        If radActive.SelectedValue = "1" Then
            strWHERE += " AND Active = 1"
        End If

        If radActive.SelectedValue = "2" Then
            strWHERE += " AND Active = 0"
        End If

        ' The field serves this request and ViewState serves later postbacks. The page resets to
        ' the first one because the number of results may change.
        WHEREClause = strWHERE
        ViewState.Add("WHEREClause", strWHERE)

        CurrentPage = 0

        Call LoadData()

    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click

        WHEREClause = ""
        ViewState("WHEREClause") = ""

        ORDERBYClause = " ORDER BY CaseStudyHeadline ASC"
        ViewState("ORDERBYClause") = ORDERBYClause

        txtSearchHeadline.Text = ""
        txtSearchSummary.Text = ""
        txtSearchDateFrom.Text = ""
        txtSearchDateTo.Text = ""
        radActive.SelectedValue = "3"

        CurrentPage = 0

        Call LoadData()

    End Sub

    ''' <summary>
    ''' The argument is "column,direction". For example, "3,d" builds "ORDER BY CaseStudyDate DESC",
    ''' and only "a" gives ascending.
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)

        Dim strArgument As String = e.CommandArgument.ToString()
        Dim strSplit() As String = strArgument.Split(",")

        Dim strColumn As String = strSplit(0)
        Dim boolAscending As Boolean = IIf(strSplit(1) = "a", True, False)
        Dim strOrderBy As String = "ORDER BY "

        Select Case strColumn
            Case 1
                strOrderBy += "CaseStudyHeadline "
            Case 2
                ' The column is cast to varchar(5000) before sorting, so the order depends on at
                ' most its first 5000 characters.
                strOrderBy += "CAST(CaseStudyText AS varchar(5000)) "
            Case 3
                strOrderBy += "CaseStudyDate "
            Case 4
                strOrderBy += "CaseStudyThumbImage "
            Case 5
                strOrderBy += "CaseStudyMainImage "
            Case 6
                strOrderBy += "Active "
        End Select

        If boolAscending Then strOrderBy += "ASC" Else strOrderBy += "DESC"

        ORDERBYClause = strOrderBy
        ViewState.Add("ORDERBYClause", strOrderBy)

        CurrentPage = 0

        Call LoadData()

    End Sub

#Region "Button Controls"
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        Call LoadData()
    End Sub
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        ' No bounds check here; the button is disabled on the first page by LoadData.
        CurrentPage -= 1
        Call LoadData()

    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        CurrentPage += 1
        Call LoadData()

    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Uses the page count from the LoadData call made in Page_Load earlier in this request.
        CurrentPage = (TotalPageCount - 1)
        Call LoadData()
    End Sub
    ' A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        Call LoadData()
    End Sub

    ''' <summary>
    ''' 0-based page index, kept in ViewState so that it survives postbacks.
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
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
        Set(ByVal intValue As Integer)
            intTotalPageCount = intValue
        End Set
    End Property

    Private Property WHEREClause() As String
        Get
            Return strWHEREClause
        End Get
        Set(ByVal strWC As String)
            strWHEREClause = strWC
        End Set
    End Property

    Private Property ORDERBYClause() As String
        Get
            Return strORDERBYClause
        End Get
        Set(ByVal strOB As String)
            strORDERBYClause = strOB
        End Set
    End Property

#End Region

End Class
