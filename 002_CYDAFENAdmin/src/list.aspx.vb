' Lists messages in pages of 20 rows through a PagedDataSource bound to a repeater, with name and
' text search, two sortable columns and a row of numbered page links. The filter and sort fields
' start empty on each request, so Page_Load rebuilds them from ViewState and then calls LoadData.
' Button and link handlers run after that, change the fragments or the page index and call
' LoadData again. Only the page index persists in ViewState; the total page count lives for one
' request and is set by LoadData.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration

Partial Public Class MessageList
    Inherits BasePage
    Implements System.Web.UI.IPostBackEventHandler


#Region "Global Variables"

    Dim clsMisc As New miscFunctions

    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    Private intTotalPageCount As Integer
    ''' <summary>
    ''' Rows shown on each page of the repeater.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20

    ''' <summary>
    ''' Width of the numbered page-link window, not a row count.
    ''' </summary>
    Private Const m_PAGESIZE As Integer = 5

#End Region

#Region "Page Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim dbMsg As New dbMainPage
        Dim entMsg As entMainPage

        entMsg = dbMsg.GetPageDetails("MessageAdminList")

        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMsg.PageTitle
        divContent.InnerHtml = entMsg.PageContent
        MetaName = entMsg.PageMetaName
        MetaContent = entMsg.PageMetaContent

        'Setup the display
        If Not IsPostBack Then

            If Not Request.QueryString("pageid") = "" Then
                ' The pageid query value is 1-based, while CurrentPage is a 0-based index.
                Me.CurrentPage = CInt(Request.QueryString("pageid") - 1)
            End If
        End If

        If Me.ORDERBYClause = "" Then
            ' Uses the column and direction saved by the sort and clear handlers; when none is
            ' stored, the list falls back to MessageDesc ascending.
            Me.ORDERBYClause = BuildOrderByClause(CType(ViewState("ORDERBYColumn"), String), CType(ViewState("ORDERBYDirection"), String))
            If Me.ORDERBYClause = "" Then
                'default to message name
                Me.ORDERBYClause = " ORDER BY MessageDesc ASC"
            End If
        End If

        Me.WHEREClause = BuildWhereClause(CType(Me.ViewState("SearchMessageName"), String), CType(Me.ViewState("SearchMessageText"), String))

        'bind the repeater to the datasource
        Call LoadData()
    End Sub

#End Region

#Region "Load the message list"

    Private Sub LoadData()

        Dim intPageStart As Integer
        Dim intPageEnd As Integer
        Dim intCurrentPage As Integer

        Dim strPageLinks As String
        Dim strCurrent As String

        Dim lstMessage As List(Of entMainMessage) = GetAll()

        Dim objPagedDS As PagedDataSource

        objPagedDS = New PagedDataSource()
        objPagedDS.DataSource = lstMessage
        objPagedDS.AllowPaging = True
        objPagedDS.PageSize = m_DISPLAYEDROWS
        objPagedDS.CurrentPageIndex = Me.CurrentPage

        ' HANDLE BUTTON STATES
        btnFirst.Enabled = IIf(objPagedDS.IsFirstPage, False, True)
        btnPrev.Enabled = Not (objPagedDS.IsFirstPage)
        btnNext.Enabled = Not (objPagedDS.IsLastPage)
        btnLast.Enabled = IIf(objPagedDS.IsLastPage, False, True)
        ' Kept so that btnLast_Click, which runs after this Page_Load call in the same request,
        ' knows the last index.
        TotalPageCount = objPagedDS.PageCount
        'HANDLE PAGE COUNT
        Me.lblCurrentPage.Text = (Me.CurrentPage + 1) & " of " & TotalPageCount.ToString

        ' Builds a window of up to five links centred on the current page and shifted back at the
        ' end. With 10 pages and index 5 (page 6), links run from 4 to 8. At index 0 the start
        ' becomes 1 and the end grows from 3 to 5. At index 9 the start of 8 is pulled back to 10
        ' - 5 + 1 = 6, and the end is capped at 10.
        intPageStart = objPagedDS.CurrentPageIndex - 1

        If objPagedDS.CurrentPageIndex - 1 < 1 Then
            intPageStart = 1
        End If
        If intPageStart > (TotalPageCount - m_PAGESIZE) Then
            intPageStart = TotalPageCount - m_PAGESIZE + 1
        End If
        If intPageStart < 1 Then
            intPageStart = 1
        End If

        intPageEnd = objPagedDS.CurrentPageIndex + 3

        If objPagedDS.CurrentPageIndex + 3 >= objPagedDS.PageCount Then
            intPageEnd = objPagedDS.PageCount
        Else
            If intPageEnd < m_PAGESIZE Then
                intPageEnd = Math.Min(m_PAGESIZE, objPagedDS.PageCount)
            End If
        End If


        strPageLinks = ""

        For intCurrentPage = intPageStart To intPageEnd

            strCurrent = ""
            ' Link numbers are 1-based, so subtracting 1 compares them with the 0-based index to
            ' mark the current page.
            If (intCurrentPage - 1) = objPagedDS.CurrentPageIndex Then
                strCurrent = "selected"
            End If

            ' These links post back, so search terms and sort saved in ViewState carry over.
            strPageLinks += "<a class=""alink " & strCurrent & """ href=""" & ClientScript.GetPostBackClientHyperlink(Me, CStr(intCurrentPage)) & """>" & intCurrentPage & "</a>"
        Next

        'assign the page index string to the label
        Me.divPageIndicator.InnerHtml = strPageLinks

        'assign the paged data source to the repeater
        repRepeater.DataSource = objPagedDS
        repRepeater.DataBind()

    End Sub

#End Region

#Region "Functions"

    Private Function GetAll() As List(Of entMainMessage)

        Dim dbMessage As New dbMainMessage

        Return dbMessage.GetAll(WHEREClause, ORDERBYClause)

    End Function

    ''' <summary>
    ''' Each filter begins with " AND " so it can follow other conditions. Doubling single quotes
    ''' keeps input such as O'Neil inside the SQL string literal as O''Neil.
    ''' </summary>
    Private Function BuildWhereClause(ByVal strName As String, ByVal strText As String) As String
        Dim strClause As String = ""
        If Not String.IsNullOrEmpty(strName) Then
            strClause += " AND MessageDesc LIKE '%" & strName.Replace("'", "''") & "%'"
        End If
        If Not String.IsNullOrEmpty(strText) Then
            strClause += " AND MessageText LIKE '%" & strText.Replace("'", "''") & "%'"
        End If
        Return strClause
    End Function

    ''' <summary>
    ''' Column "1" sorts on MessageDesc and "2" on MessageText; any other value returns "" so the
    ''' caller can fall back to its default. A direction of "a" gives ascending and anything else
    ''' descending, so ("2", "d") gives "ORDER BY MessageText DESC".
    ''' </summary>
    Private Function BuildOrderByClause(ByVal strColumn As String, ByVal strDirection As String) As String
        Dim strSort As String = "ORDER BY "
        Select Case strColumn
            Case "1"
                strSort += "MessageDesc "
            Case "2"
                strSort += "MessageText "
            Case Else
                Return ""
        End Select
        If strDirection = "a" Then
            strSort += "ASC"
        Else
            strSort += "DESC"
        End If
        Return strSort
    End Function

#End Region

#Region "events"

#Region "Search"
    Public Sub btnSearch_Click() Handles btnSearch.Click

        ' The raw search text is saved to ViewState as well, so that later postbacks rebuild the
        ' same filter in Page_Load.
        Dim strClause As String = BuildWhereClause(txtSearchMessageName.Text, txtSearchMessageText.Text)

        'save the where clause in the stored variable
        Me.WHEREClause = strClause
        'save the search values in state management
        Me.ViewState("SearchMessageName") = txtSearchMessageName.Text
        Me.ViewState("SearchMessageText") = txtSearchMessageText.Text

        ' A new filter can change the number of pages, so the list goes back to the first page.
        Me.CurrentPage = 0
        Call LoadData()
    End Sub

    Public Sub btnSearchClear_Click() Handles btnSearchClear.Click
        Me.WHEREClause = ""
        ViewState("SearchMessageName") = ""
        ViewState("SearchMessageText") = ""

        ' Resets the sort together with the saved column and direction, so later requests rebuild
        ' MessageDesc ascending.
        Me.ORDERBYClause = " ORDER BY MessageDesc ASC "
        Me.ViewState("ORDERBYColumn") = "1"
        Me.ViewState("ORDERBYDirection") = "a"
        Me.txtSearchMessageName.Text = ""
        Me.txtSearchMessageText.Text = ""
        Call LoadData()

    End Sub


#End Region

#Region "Change sorting"
    Public Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)
        ' CommandArgument is written as "column,direction", such as "1,a"; any direction other
        ' than "a" is stored as "d".
        Dim strArgs As String = e.CommandArgument.ToString
        Dim args() As String = strArgs.Split(","c)
        Dim strColumn As String = args(0).Trim()
        Dim strDirection As String = IIf(args(1) = "a", "a", "d")

        Dim strSort As String = BuildOrderByClause(strColumn, strDirection)

        Me.ORDERBYClause = strSort
        Me.ViewState("ORDERBYColumn") = strColumn
        Me.ViewState("ORDERBYDirection") = strDirection

        Me.CurrentPage = 0
        Call LoadData()
    End Sub
#End Region

#Region "Paging"


    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click

        Me.CurrentPage = 0
        Call LoadData()
        Exit Sub

    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Me.CurrentPage -= 1
        Call LoadData()
        Exit Sub
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.CurrentPage += 1
        Call LoadData()
        Exit Sub
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' TotalPageCount was filled by the LoadData call in this request's Page_Load, because the
        ' field is not kept between requests.
        Me.CurrentPage = TotalPageCount - 1
        Call LoadData()
        Exit Sub
    End Sub

    ''' <summary>
    ''' A page-number link posts back with its 1-based page number.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        Me.CurrentPage = CInt(eventArgument) - 1
        Call LoadData()
    End Sub

#End Region

#End Region

#Region "Properties"

    Private Property CurrentPage() As Integer
        Get
            ' CInt of a missing ViewState entry gives 0, so a first visit with no pageid opens on
            ' the first page.
            Return CInt(Me.ViewState("_CurrentPage"))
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
