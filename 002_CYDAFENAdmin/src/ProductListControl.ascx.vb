Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports FredCK.FCKeditorV2
Imports System.Web.HttpContext
Imports System.Web.HttpServerUtility

Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Imports CYDAFEN.DAL.dbMainProduct
Imports CYDAFEN.Entities.entMainProduct


Partial Public Class ProductListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

#Region " VARIABLES "
    ''' <summary>
    ''' Rebuilt from ViewState on every request because instance fields start empty on each request,
    ''' so the filter survives postbacks only through the ViewState keys written by the search
    ''' handlers.
    ''' </summary>
    Dim strWHEREClause As String = ""
    Dim strORDERBYClause As String = ""
    ''' <summary>
    ''' Set only by LoadData; btnLast_Click relies on the value from the LoadData call made earlier
    ''' in Page_Load of the same request.
    ''' </summary>
    Dim intTotalPageCount As Integer

    ''' <summary>
    ''' Number of product rows shown per page of the repeater.
    ''' </summary>
    Const m_DISPLAYEDROWS As Integer = 20

    ''' <summary>
    ''' Width of the page-number link window written into divPageIndicator.
    ''' </summary>
    Const m_PAGESIZE As Integer = 5
#End Region

#Region " PAGE EVENTS "
    ''' <summary>
    ''' Load runs before the button and postback handlers, so on those postbacks the list is bound
    ''' here with the stored state and then bound again by the handler.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' The pageid query value is 1-based and CurrentPage is 0-based, so pageid=3 selects
            ' index 2; it is read only on the first request.
            If Request.QueryString("pageid") <> "" Then CurrentPage = Request.QueryString("pageid") - 1
        End If

        ' Always empty at this point on a new request, so the sort is restored from the column and
        ' direction saved by the sort handlers, with ProductName ascending as the fallback.
        If ORDERBYClause = "" Then
            If ViewState("OrderByColumn") IsNot Nothing Then
                ORDERBYClause = BuildOrderByClause(CStr(ViewState("OrderByColumn")), CBool(ViewState("OrderByAsc")))
            End If
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY ProductName ASC"
            End If
        End If

        ' CStr of a missing ViewState entry gives Nothing, which BuildWhereClause treats as no
        ' text filter.
        WHEREClause = BuildWhereClause(CStr(ViewState("SearchText")), ViewState("ConsultantID"))

        LoadData()

    End Sub
#End Region

#Region " LOADERS "

    ''' <summary>
    ''' Fetches the whole filtered, sorted list and pages it in memory with PagedDataSource, then
    ''' sets the navigation buttons, the page label and the numbered links from that paging state.
    ''' </summary>
    Private Sub LoadData()
        Dim endAt As Integer
        Dim startAt As Integer

        'Get all items..
        Dim plist As List(Of entMainProduct) = GetAll()

        Dim pds As New PagedDataSource

        With pds
            .DataSource = plist


            .AllowPaging = True
            .PageSize = m_DISPLAYEDROWS
            .CurrentPageIndex = CurrentPage

            ' Disabling the buttons at the ends keeps btnPrev and btnNext from moving CurrentPage
            ' outside 0 to PageCount-1.
            btnFirst.Enabled = IIf(pds.IsFirstPage, False, True)
            btnPrev.Enabled = Not pds.IsFirstPage
            btnNext.Enabled = Not pds.IsLastPage
            btnLast.Enabled = IIf(pds.IsLastPage, False, True)

            TotalPageCount = pds.PageCount
            lblCurrentPage.Text = CurrentPage + 1 & " of " & TotalPageCount.ToString

            ' Get first page for indicator
            startAt = pds.CurrentPageIndex - 1
            ' The window starts one page before the current one but is clamped so it shows
            ' m_PAGESIZE links near the end; with 10 pages at index 9, startAt becomes 6 and the
            ' links run 6 to 10.
            If pds.CurrentPageIndex - 1 < 1 Then startAt = 1
            If startAt > TotalPageCount - m_PAGESIZE Then startAt = (TotalPageCount - m_PAGESIZE) + 1
            If startAt < 1 Then startAt = 1

            ' Get last page for indicator
            endAt = pds.CurrentPageIndex + 3
            ' The window ends three past the current index unless that passes the last page; at
            ' index 0 of 10 pages, endAt 3 is widened to 5 so links 1 to 5 show, and at index 5
            ' the links run 4 to 8.
            If pds.CurrentPageIndex + 3 >= pds.PageCount Then
                endAt = pds.PageCount
            ElseIf endAt < m_PAGESIZE Then
                endAt = Math.Min(m_PAGESIZE, pds.PageCount)
            End If

            ' write selected number linkbuttons
            Dim strSelectedNumbers As String = ""
            For i As Integer = startAt To endAt
                Dim selectedString As String = ""

                ' i is a 1-based page number, so it is compared with the index plus one.
                If i - 1 = pds.CurrentPageIndex Then selectedString = "selected"
                ' Each link posts back to this control with the page number as argument, which
                ' RaisePostBackEvent receives.
                strSelectedNumbers &= "<a class=""alink " & selectedString & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
            Next

            divPageIndicator.InnerHtml = strSelectedNumbers

        End With


        ' Binding to repeater
        repRepeater.DataSource = pds
        repRepeater.DataBind()

    End Sub

#End Region

#Region "PROCESSING"
    Private Function GetAll() As List(Of entMainProduct)
        Dim clsDB As New dbMainProduct
        Return clsDB.GetAll(WHEREClause, ORDERBYClause, 0)
    End Function
#End Region

#Region " MISC CODE "

    ''' <summary>
    ''' Returns only " AND ..." fragments, or an empty string when no filter applies; single quotes
    ''' are doubled so O'Brien is searched as O''Brien inside the literal.
    ''' </summary>
    Private Function BuildWhereClause(ByVal strSearchText As String, ByVal objConsultantID As Object) As String
        Dim strWhere As String = ""

        If Not String.IsNullOrEmpty(strSearchText) Then
            Dim strSearch As String = strSearchText.Replace("'", "''")
            strWhere &= " AND (ProductName LIKE '%" & strSearch & "%' OR ProductDesc3 Like '%" & strSearch & "%')"
        End If

        ' Only a boxed Integer adds the consultant filter, so Nothing or any other type is
        ' ignored.
        If TypeOf objConsultantID Is Integer Then
            strWhere &= " AND mainproduct.ConsultantID  = " & CInt(objConsultantID)
        End If

        If Request.QueryString("cid") <> "" Then
            Dim intCategoryID As Integer
            ' A cid query value that does not parse as an integer is ignored.
            If Integer.TryParse(Request.QueryString("cid"), intCategoryID) Then
                strWhere &= " AND MainProduct_Category.CategoryID = " & intCategoryID
            End If
        End If

        Return strWhere
    End Function

    ''' <summary>
    ''' Column code 1 sorts by ProductDesc3 and 5 by ProductName, so ("5", False) gives "ORDER BY
    ''' ProductName DESC".
    ''' </summary>
    Private Function BuildOrderByClause(ByVal strColumn As String, ByVal bolAsc As Boolean) As String
        Dim strOrderBy As String = "ORDER BY "
        Dim intColumn As Integer

        If Integer.TryParse(strColumn, intColumn) Then
            Select Case intColumn
                Case 1
                    strOrderBy &= "ProductDesc3 "
                Case 5
                    strOrderBy &= "ProductName "
            End Select
        End If

        If bolAsc Then
            strOrderBy &= "ASC"
        Else
            strOrderBy &= "DESC"
        End If

        Return strOrderBy
    End Function

    Sub btnSearch_Click() Handles btnSearch.Click
        Dim objConsultantID As Object = Nothing

        ' A consultant value that is empty or not an integer leaves objConsultantID as Nothing,
        ' and the ViewState key is removed so later loads drop that filter.
        If Not ddlConsultant.SelectedValue = "" Then
            Dim intConsultantID As Integer
            If Integer.TryParse(ddlConsultant.SelectedValue, intConsultantID) Then
                objConsultantID = intConsultantID
            End If
        End If

        WHEREClause = BuildWhereClause(txtSearchName.Text, objConsultantID)
        ViewState("SearchText") = txtSearchName.Text
        If objConsultantID Is Nothing Then
            ViewState.Remove("ConsultantID")
        Else
            ViewState("ConsultantID") = objConsultantID
        End If

        ' A new filter can shrink the page count, so paging restarts at the first page.
        CurrentPage = 0
        LoadData()
    End Sub

    Sub btnSearchClear_Click() Handles btnSearchClear.Click
        WHEREClause = BuildWhereClause("", Nothing)
        ViewState.Remove("SearchText")
        ViewState.Remove("ConsultantID")

        ORDERBYClause = " ORDER BY ProductName ASC "
        ' Storing the column and direction makes later requests rebuild this same ProductName
        ' ascending order in Page_Load.
        ViewState("OrderByColumn") = 5
        ViewState("OrderByAsc") = True

        txtSearchName.Text = ""

        LoadData()
    End Sub

    ''' <summary>
    ''' Expects a CommandArgument of the form "column,direction", where "a" means ascending and any
    ''' other direction means descending, such as "1,d".
    ''' </summary>
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)
        Dim strArgument As String = e.CommandArgument.ToString()

        Dim ary As String() = strArgument.Split(",")

        Dim strColumn As String = ary(0)

        Dim bolAsc As Boolean = IIf(ary(1) = "a", True, False)

        ORDERBYClause = BuildOrderByClause(strColumn, bolAsc)
        ViewState("OrderByColumn") = strColumn
        ViewState("OrderByAsc") = bolAsc

        CurrentPage = 0

        LoadData()
    End Sub

    ''' <summary>
    ''' Passes the string to miscFunctions.CleanURL and returns its result unchanged.
    ''' </summary>
    Function CleanURL(ByVal strString As String) As Object


        Dim objMisc As New miscFunctions

        Return objMisc.CleanURL(strString)

    End Function

#End Region

#Region " PAGING "
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPage = 0
        LoadData()
    End Sub
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnPrev.Click
        CurrentPage = CurrentPage - 1
        LoadData()
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnNext.Click
        CurrentPage = CurrentPage + 1
        LoadData()
    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnLast.Click
        ' Uses the page count set by the LoadData call in Page_Load of this request.
        CurrentPage = TotalPageCount - 1
        LoadData()
    End Sub
    ' A page-number link posts back with its 1-based page number, keeping the search and sort
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub
    ''' <summary>
    ''' Kept in ViewState so the page index survives postbacks; a missing entry converts to 0, the
    ''' first page.
    ''' </summary>
    Private Property CurrentPage() As Integer
        Get
            Return ViewState("_CurrentPage")
        End Get
        Set(ByVal Value As Integer)
            ViewState("_CurrentPage") = Value
        End Set
    End Property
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
#End Region


End Class
