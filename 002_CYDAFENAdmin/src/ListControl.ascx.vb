Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Web.UI.WebControls

Partial Class CategoryListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Backs WHEREClause; it is empty at the start of every request and rebuilt in Page_Load, while
    ''' the saved search and sort survive postbacks only through ViewState. Each fragment begins
    ''' with " AND " and is passed with the ORDER BY text to dbMainCategory.GetAll.
    ''' </summary>
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    Private intTotalPageCount As Integer
    ''' <summary>
    ''' Rows shown per page. m_PAGESIZE is the width of the numbered page-link window, not a row
    ''' count.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    Private Const m_PAGESIZE As Integer = 5

#Region "Events"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'DETERMINE PARENT CATEGORY
        If Request.QueryString("cid") = "" OrElse Request.QueryString("cid") = 0 Then

            ' Top level: only root categories are shown, the link back to a parent is hidden and
            ' the breadcrumb level restarts at 1.
            WHEREClause = strWHEREClause & " AND ParentCategoryID = 0"
            hypParentCategory.Visible = False

            Me.ViewState("BreadCrumbLevel") = 1

        Else 'not 0

            WHEREClause = strWHEREClause & " AND ParentCategoryID = " & CInt(Request.QueryString("cid")).ToString()
            hypParentCategory.Visible = True

            ' This runs on every load that carries a cid, postbacks included, so the stored level
            ' grows with each request.
            Me.ViewState("BreadCrumbLevel") = Me.ViewState("BreadCrumbLevel") + 1

        End If 'CAT=0

        If Not IsPostBack Then
            ' The query string "id" is a 1-based page number and is stored 0-based, so "id=3"
            ' opens index 2. On postbacks the page comes from ViewState instead.
            If Request.QueryString("id") <> "" Then CurrentPage = CInt(Request.QueryString("id") - 1)


        End If

        ' The field is always empty here, so the sort is restored from ViewState and defaults to
        ' name ascending.
        If ORDERBYClause = "" Then
            ORDERBYClause = Me.ViewState("ORDERBYClause")
            If ORDERBYClause = "" Then ORDERBYClause = " ORDER BY CategoryName ASC"
        End If

        ' A saved search narrows the current level.
        If Me.ViewState("WHEREClause") <> "" Then
            ' The saved search goes after the parent filter, e.g. " AND ParentCategoryID = 0 AND
            ' Active = 1".
            WHEREClause &= Me.ViewState("WHEREClause")
        End If

        ' Button handlers run after Load and call LoadData again with their new state, so a
        ' postback can bind twice.
        LoadData()

    End Sub

    Private Sub LoadData()

        'VARS
        Dim intStart As Integer
        Dim intEnd As Integer

        Dim lstCategories As List(Of entmainCategory) = GetAll()

        'RESULTS
        Dim pds As New PagedDataSource()
        pds.DataSource = lstCategories

        'SET PAGING      
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS
        ' PagedDataSource uses a 0-based index.
        pds.CurrentPageIndex = CurrentPage

        'SET NAVIGATION BUTTONS
        btnFirst.Enabled = CBool(IIf(pds.IsFirstPage, False, True))
        btnPrev.Enabled = Not pds.IsFirstPage
        btnNext.Enabled = Not pds.IsLastPage
        btnLast.Enabled = CBool(IIf(pds.IsLastPage, False, True))
        ' TotalPageCount is not kept in ViewState. btnLast relies on this line having run in
        ' Page_Load of the same request.
        Me.TotalPageCount = pds.PageCount
        Me.lblCurrentPage.Text = CStr(CurrentPage + 1) & " of " & Me.TotalPageCount.ToString

        'PAGE INDICATOR
        intStart = pds.CurrentPageIndex - 1
        If (pds.CurrentPageIndex - 1) < 1 Then intStart = 1

        ' Pulls the window back near the last page. With fewer than five pages this goes below 1,
        ' and the next line clamps it.
        If (intStart > Me.TotalPageCount - m_PAGESIZE) Then intStart = Me.TotalPageCount - m_PAGESIZE + 1
        If intStart < 1 Then intStart = 1

        intEnd = pds.CurrentPageIndex + 3

        ' Near the end the window stops at the last page. Near the start it is widened to five
        ' links, or to all pages if there are fewer.
        If (pds.CurrentPageIndex + 3) >= pds.PageCount Then : intEnd = pds.PageCount
        ElseIf intEnd < m_PAGESIZE Then : intEnd = Math.Min(m_PAGESIZE, pds.PageCount)
        End If

        Dim sTMP As String = ""

        For index As Integer = intStart To intEnd

            Dim sCURRENT As String = ""

            ' index is 1-based while CurrentPageIndex is 0-based.
            If (index - 1) = pds.CurrentPageIndex Then sCURRENT = "selected"

            sTMP &= "<a class=""alink " & sCURRENT & """ "

            ' Each link posts back to RaisePostBackEvent with its 1-based page number as the
            ' argument.
            sTMP &= "href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(index)) & """>" & index & "</a>"

        Next

        divPageIndicator.InnerHtml = sTMP

        'ASSIGNMENTS
        repRepeater.DataSource = pds
        repRepeater.DataBind()


    End Sub
    ''' <summary>
    ''' Rebuilds the filter only when a search or clear handler has emptied WHEREClause. It also
    ''' points the parent link and the hidden field at the grandparent of the shown level.
    ''' </summary>
    Private Function GetAll() As List(Of entmainCategory)

        Dim oCat As New dbMainCategory
        Dim intParentID As Integer
        Dim strTMP As String

        'DETERMINE PARENT CATEGORY
        If WHEREClause = "" Then
            If Request.QueryString("cid") = "" Then
                WHEREClause = strWHEREClause & " AND ParentCategoryID = 0 " & Me.ViewState("WHEREClause")
            Else
                WHEREClause = strWHEREClause & " AND ParentCategoryID = " & CInt(Request.QueryString("cid")).ToString() & Me.ViewState("WHEREClause")
            End If 'CAT=0
        End If

        'MANAGE HIDDEN FIELD AND HYPERLINK TO PARENT CATEGORY
        If Request.QueryString("cid") = "" Then

            txtParentCategory.Value = "0"

        Else

            ' If the parent's id is 0, the link goes to the unfiltered top-level list.
            intParentID = oCat.GetTheParentsID(CType(Request.QueryString("cid"), Integer))

            strTMP = ""
            If intParentID > 0 Then strTMP = "?cid=" & intParentID
            hypParentCategory.NavigateUrl = "~/CategoryAdmin/List.aspx" & strTMP
            txtParentCategory.Value = intParentID.ToString

        End If 'cid=""

        ' A new category is created under the level currently shown.
        repHypEdit.NavigateUrl = "~/CategoryAdmin/Edit.aspx?id=0&cid=" & Request.QueryString("cid")

        'RETURN
        Return oCat.GetAll(WHEREClause, ORDERBYClause)

    End Function

    Public Sub btnSearch_Click() Handles btnSearch.Click

        Dim strTMP As String = ""

        ' Single quotes are doubled so the typed text stays inside the quoted LIKE pattern.
        strTMP += IIf(txtSearchName.Text = "", "", " AND CategoryName LIKE '%" & txtSearchName.Text.Replace("'", "''") & "%'")

        ' Any other value, such as "3" set by the clear button, adds no Active filter.
        If radActive.SelectedValue = "1" Then strTMP += " AND Active = 1"
        If radActive.SelectedValue = "2" Then strTMP += " AND Active = 0"

        ' Emptied so that GetAll rebuilds it from the parent category and the search saved here.
        WHEREClause = ""
        ' Add overwrites any earlier saved search, so searches replace each other and do not
        ' stack.
        Me.ViewState.Add("WHEREClause", strTMP)

        'get all the results but only display a few based on the mode and paging state
        CurrentPage = 0
        LoadData()

    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click

        'clear any where clause, varibles and controls
        WHEREClause = ""
        ' An empty saved search makes Page_Load skip appending on later postbacks.
        Me.ViewState("WHEREClause") = ""
        ORDERBYClause = " ORDER BY CategoryName ASC "
        Me.ViewState("ORDERBYClause") = ORDERBYClause

        txtSearchName.Text = ""
        radActive.SelectedValue = "3"

        LoadData()

    End Sub

    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)

        ' The argument has the form "column,direction". For example, "2,d" gives "ORDER BY Active
        ' DESC", and any direction other than "a" sorts descending.
        Dim sArgs As String = e.CommandArgument.ToString()
        Dim arrArg() As String = sArgs.Split(","c)
        Dim strColumn As String = arrArg(0)
        Dim boolAscending As Boolean = IIf(arrArg(1) = "a", True, False)

        Dim sTMP As String = "ORDER BY "

        ' An unknown column number leaves "ORDER BY " with no column before the direction.
        Select Case strColumn
            Case "1" : sTMP = sTMP & "CategoryName "
            Case "2" : sTMP = sTMP & "Active "
            Case "3" : sTMP = sTMP & "CountOfSubs "
        End Select

        If boolAscending = True Then sTMP = sTMP & "ASC" Else sTMP = sTMP & "DESC"

        ORDERBYClause = sTMP

        Me.ViewState.Add("ORDERBYClause", sTMP)

        CurrentPage = 0 'reset to first page
        LoadData()

    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()

    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' The Prev button is disabled on the first page, so this does not go below 0 through the
        ' button.
        CurrentPage -= 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurrentPage += 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Uses the count set by the LoadData call in this request's Page_Load.
        CurrentPage = Me.TotalPageCount - 1
        LoadData()
    End Sub

    'PAGE NUMBER LINKS POST BACK WITH THEIR 1-BASED PAGE NUMBER
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

#End Region

#Region "Properties"

    Private Property CurrentPage() As Integer
        Get
            ' With no stored value, Nothing converts to 0, so a fresh view starts on the first
            ' page.
            Return CType(Me.ViewState("_CurrentPage"), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me.ViewState("_CurrentPage") = Value
        End Set
    End Property

    ''' <summary>
    ''' Valid only after LoadData has run in the current request.
    ''' </summary>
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

    Private Property ORDERBYClause() As String
        Get
            Return strORDERBYClause
        End Get
        Set(ByVal Value As String)
            strORDERBYClause = Value
        End Set
    End Property

#End Region 'END PROPERTIES 

End Class
