Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections.Generic
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration

Partial Public Class ValueList
    Inherits BasePage
    Implements System.Web.UI.IPostBackEventHandler
    ''' <summary>
    ''' The WHERE and ORDER BY fields start empty on every request. Page_Load rebuilds them from the
    ''' view state keys "SearchTerm" and "ORDERBYArg" before LoadData runs, and LoadData hands them
    ''' to dbMainValue.GetAll as SQL fragments.
    ''' </summary>
    Private clsMisc As New miscFunctions
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""

    Private intTotalPageCount As Integer
    ''' <summary>
    ''' m_DISPLAYEDROWS is the number of rows on each page. m_PAGESIZE is the width of the
    ''' page-number window built in LoadData.
    ''' </summary>
    Const m_DISPLAYEDROWS As Integer = 20
    Const m_PAGESIZE As Integer = 5

    ''' <summary>
    ''' When the page is loading
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim clsMainPage As New dbMainPage
        Dim entPage As entMainPage

        entPage = clsMainPage.GetPageDetails("ValueAdminList")
        Me.Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entPage.PageTitle
        Me.divContent.InnerHtml = entPage.PageContent

        MetaName = entPage.PageMetaName
        MetaContent = entPage.PageMetaContent

        If Not IsPostBack Then
            ' The pageid query value is 1-based and CurrentPage is 0-based, so pageid=3 gives
            ' index 2. It is read only on first load, and view state holds the page after that.
            If Request.QueryString("pageid") <> "" Then
                Me.CurrentPage = Request.QueryString("pageid") - 1
            End If

        End If

        ' The field is empty at the start of each request, so this branch rebuilds the sort on
        ' every load. It uses the stored sort argument if there is one, or else falls back to the
        ' default sort.
        If Me.ORDERBYClause = "" Then
            If ViewState("ORDERBYArg") <> "" Then
                Me.ORDERBYClause = BuildOrderBy(CStr(ViewState("ORDERBYArg")))
            End If
            If Me.ORDERBYClause = "" Then
                Me.ORDERBYClause = " ORDER BY MainValueDesc ASC"
            End If
        End If

        If ViewState("SearchTerm") <> "" Then
            Me.WHEREClause = BuildWhere(CStr(ViewState("SearchTerm")))
        End If

        ' LoadData runs on every load using the restored state. Click handlers run after this and
        ' bind again with their new page, search or sort.
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim entListingValue As List(Of entMainValue) = GetAll()

        ' GetAll returns every matching row, and PagedDataSource then picks out the current page
        ' in memory.
        Dim pagDS As New PagedDataSource
        pagDS.DataSource = entListingValue
        pagDS.AllowPaging = True
        pagDS.PageSize = m_DISPLAYEDROWS
        pagDS.CurrentPageIndex = Me.CurrentPage

        ' The buttons are disabled at each end, so Prev and Next cannot move the index below 0 or
        ' past the last page.
        Me.btnFirst.Enabled = IIf(pagDS.IsFirstPage, False, True)
        Me.btnPrev.Enabled = Not pagDS.IsFirstPage
        Me.btnNext.Enabled = Not pagDS.IsLastPage
        Me.btnLast.Enabled = IIf(pagDS.IsLastPage, False, True)

        Me.TotalPageCount = pagDS.PageCount
        Me.lblCurrentPage.Text = CStr(CurrentPage + 1) & " of " & TotalPageCount.ToString

        'SHOW PAGE NUMBER
        ' First, start from current - 2. If current is less than 3, start from 1
        Dim startPage As Integer
        Dim endPage As Integer
        ' The window starts two pages before the current 1-based page (index minus 1), is pulled
        ' back so five pages fit before the end, and is kept at 1 or more. With 10 pages and index
        ' 9, the start is 8, which moves to 6.
        startPage = pagDS.CurrentPageIndex - 1
        If (pagDS.CurrentPageIndex - 1) < 1 Then startPage = 1
        If startPage > Me.TotalPageCount - m_PAGESIZE Then
            startPage = Me.TotalPageCount - m_PAGESIZE + 1
        End If
        If startPage < 1 Then
            startPage = 1
        End If
        ' Second, end at current + 2. If current + 2 is more than the last page, end at the last page
        endPage = pagDS.CurrentPageIndex + 3
        If pagDS.CurrentPageIndex + 3 >= pagDS.PageCount Then
            endPage = pagDS.PageCount
        Else
            If endPage < m_PAGESIZE Then
                endPage = Math.Min(m_PAGESIZE, pagDS.PageCount)
            End If
        End If
        Dim strHTML As String = ""
        For intIndex As Integer = startPage To endPage
            Dim strSelected As String = ""
            ' intIndex is 1-based and CurrentPageIndex is 0-based, hence the minus 1.
            If intIndex - 1 = pagDS.CurrentPageIndex Then
                strSelected = "selected"
            End If
            ' Each link posts back to this page with its page number as the argument, and that
            ' argument arrives in RaisePostBackEvent.
            strHTML += "<a class=""alink " & strSelected & """ href=""" & ClientScript.GetPostBackClientHyperlink(Me, CStr(intIndex)) & """>" & intIndex & "</a>"
        Next

        Me.divPageIndicator.InnerHtml = strHTML

        repRepeater.DataSource = pagDS
        repRepeater.DataBind()

    End Sub

    Private Function GetAll() As List(Of entMainValue)
        Dim clsMainValue As New dbMainValue

        Return clsMainValue.GetAll(Me.WHEREClause, ORDERBYClause)
    End Function

    Private Function BuildWhere(ByVal strTerm As String) As String
        If strTerm = "" Then Return ""
        ' Single quotes are doubled so that a term like O'Neil stays inside the literal. The
        ' wildcards on both sides match the term anywhere in MainValueDesc.
        Return " AND MainValueDesc LIKE '%" & Replace(strTerm, "'", "''") & "%'"
    End Function

    Private Function BuildOrderBy(ByVal strArg As String) As String
        Dim sep As Char() = New Char(0) {","c}
        ' The argument has the form "column,direction" and must have a second part. For example,
        ' "2,d" gives "ORDER BY MainValueText DESC", and any direction other than "a" sorts
        ' descending.
        Dim arrList As String() = strArg.Split(sep)

        Dim strCol As String = arrList(0).Trim()
        Dim boolAsc As Boolean = IIf(arrList(1) = "a", True, False)

        Dim strORDERBY As String = "ORDER BY "
        Select Case strCol
            Case "1"
                strORDERBY += "MainValueDesc "
            Case "2"
                strORDERBY += "MainValueText "
        End Select
        If boolAsc Then
            strORDERBY += "ASC"
        Else
            strORDERBY += "DESC"
        End If
        Return strORDERBY
    End Function

    Public Sub btnSearch_Click() Handles btnSearch.Click
        Dim strSearch As String = ""

        strSearch += BuildWhere(txtSearchValueName.Text)

        Me.WHEREClause = strSearch
        ' The term is saved so that later postbacks rebuild the same WHERE clause. The page is
        ' reset to 0 because the number of results changes.
        Me.ViewState.Add("SearchTerm", txtSearchValueName.Text)
        Me.CurrentPage = 0
        LoadData()
    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click
        Me.WHEREClause = ""
        Me.ViewState.Item("SearchTerm") = ""

        'Reset Order By Control
        Me.ORDERBYClause = " ORDER BY MainValueDesc ASC "
        ' "1,a" matches the default sort, so later postbacks rebuild the same clause from view
        ' state.
        Me.ViewState("ORDERBYArg") = "1,a"

        'Clear Information
        Me.txtSearchValueName.Text = ""

        LoadData()
    End Sub

    ''' <summary>
    ''' To order by certain fields
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)
        Dim strArg As String = e.CommandArgument.ToString
        Dim strORDERBY As String = BuildOrderBy(strArg)

        Me.ORDERBYClause = strORDERBY
        ' The argument, not the built clause, is stored, and Page_Load turns it back into a clause
        ' through BuildOrderBy on each postback.
        Me.ViewState.Add("ORDERBYArg", strArg)

        Me.CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Me.CurrentPage = 0
        LoadData()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Me.CurrentPage = Me.CurrentPage - 1
        LoadData()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.CurrentPage = Me.CurrentPage + 1
        LoadData()
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' TotalPageCount was set by the LoadData call in Page_Load earlier in this request.
        Me.CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub

    ''' <summary>
    ''' A page-number link posts back with its 1-based page number, keeping the search and sort.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' A link with argument "4" selects index 3.
        Me.CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' To keep track of the current page the user is at. Saved in the viewstate
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
            ' An unset view state entry converts to 0, so the first page is shown by default.
            Return ViewState("_CurrentPage")
        End Get
        Set(ByVal value As Integer)
            ViewState("_CurrentPage") = value
        End Set
    End Property

    ''' <summary>
    ''' To keep track of how many pages available
    ''' </summary>
    Private Property TotalPageCount() As Integer
        Get
            ' This value is kept in a plain field and is recomputed in every LoadData call.
            Return Me.intTotalPageCount
        End Get
        Set(ByVal value As Integer)
            Me.intTotalPageCount = value
        End Set
    End Property

    ''' <summary>
    ''' WHERE condition used to filter the list
    ''' </summary>
    Private Property WHEREClause() As String
        Get
            Return Me.strWHEREClause
        End Get
        Set(ByVal value As String)
            Me.strWHEREClause = value
        End Set
    End Property

    Private Property ORDERBYClause() As String
        Get
            Return Me.strORDERBYClause
        End Get
        Set(ByVal value As String)
            Me.strORDERBYClause = value
        End Set
    End Property
#End Region

End Class
