Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Partial Public Class UserListControl
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackEventHandler

    ''' <summary>
    ''' Formats dates typed into the search boxes into the form the database expects, as used by the
    ''' search handler.
    ''' </summary>
    Private clsMisc As New miscFunctionsFormatString
    ''' <summary>
    ''' Filter and sort text for the current request only; Page_Load refills both from ViewState on
    ''' every postback, because a new control instance starts them empty.
    ''' </summary>
    Private strWHEREClause As String = ""
    Private strORDERBYClause As String = ""
    ''' <summary>
    ''' Not kept in ViewState, so it holds a value only after LoadData has run in the current
    ''' request.
    ''' </summary>
    Private intTotalPageCount As Integer

    ''' <summary>
    ''' Number of user rows shown on one page of the repeater.
    ''' </summary>
    Private Const m_DISPLAYEDROWS As Integer = 20
    ''' <summary>
    ''' Number of page-number links shown at once, not the number of rows per page.
    ''' </summary>
    Private Const m_PAGESIZE As Integer = 5

#Region "Page Load Event"
    '-------------------------------------------------------------------
    ' PAGE LOAD EVENT
    '------------------------------------------------------------------- 
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            PopulateddlUserType()
            ' The query string page number is 1-based, so "pageid=3" opens CurrentPage 2.
            If Request.QueryString("pageid") <> "" Then
                CurrentPage = CDbl(Request.QueryString("pageid")) - 1
            End If

        End If

        ' With no stored sort, the list falls back to ascending login name.
        If ORDERBYClause = "" Then
            ORDERBYClause = CStr(Me.ViewState("ORDERBYClause"))
            If ORDERBYClause = "" Then
                ORDERBYClause = " ORDER BY LoginName ASC"
            End If
        End If

        ' The filter is restored before LoadData so that paging postbacks keep the last search; a
        ' search or clear handler that runs later in the same request overwrites it and loads
        ' again.
        If Me.ViewState("WHEREClause") <> "" Then
            WHEREClause = CStr(Me.ViewState("WHEREClause"))
        End If

        'Call procedure to load data
        LoadData()

    End Sub
#End Region

#Region "Load Data"
    '-------------------------------------------------------------------
    ' Loads the data
    '-------------------------------------------------------------------
    Private Sub LoadData()
        ' The whole filtered, sorted list is fetched on every load, and PagedDataSource then
        ' selects the rows of the current page.
        Dim objICollection As List(Of entMainLoginDetails) = GetAll()

        'Bind objICollection to PageDataSource object pds
        Dim pds As New PagedDataSource
        pds.DataSource = objICollection
        pds.AllowPaging = True
        pds.PageSize = m_DISPLAYEDROWS
        pds.CurrentPageIndex = CurrentPage

        ' Disable previous and first buttons if on the first page
        btnFirst.Enabled = IIf(pds.IsFirstPage = True, False, True)
        ' The first, previous, next and last buttons follow the page position, so the previous and
        ' next handlers never step outside the page range.
        btnPrev.Enabled = Not pds.IsFirstPage
        ' Disable next and last if it is the last page
        btnNext.Enabled = Not pds.IsLastPage
        btnLast.Enabled = IIf(pds.IsLastPage = True, False, True)

        'Set total number of pages in viewstate
        TotalPageCount = pds.PageCount

        'Display the current page
        lblCurrentPage.Text = CurrentPage + 1 & " of " & TotalPageCount.ToString

        'The following code is for display the page number links.
        Dim intFirstPageLink As Integer = pds.CurrentPageIndex - 1
        ' Builds a window of up to m_PAGESIZE links around the current page, in 1-based numbers.
        ' With 10 pages and index 4, the first link is 3 and the last is 7. With index 0, the
        ' first link is clamped to 1 and the last is raised to 5. With index 9, the first link is
        ' pulled back to 6 and the last is 10.
        If pds.CurrentPageIndex - 1 < 1 Then intFirstPageLink = 1
        If intFirstPageLink > (TotalPageCount - m_PAGESIZE) Then intFirstPageLink = TotalPageCount - m_PAGESIZE + 1
        ' With fewer pages than m_PAGESIZE, the line above can make the start zero or negative.
        ' For 3 pages it gives -1, and this line brings it back to 1.
        If intFirstPageLink < 1 Then intFirstPageLink = 1
        Dim intLastPageLink As Integer = pds.CurrentPageIndex + 3
        If pds.CurrentPageIndex + 3 >= pds.PageCount Then
            intLastPageLink = pds.PageCount
        ElseIf intLastPageLink < m_PAGESIZE Then
            intLastPageLink = Math.Min(m_PAGESIZE, pds.PageCount)
        End If

        Dim i As Integer
        Dim strPageLink As String = ""
        Dim strSELECTEDclass As String

        For i = intFirstPageLink To intLastPageLink
            strSELECTEDclass = ""
            ' Link numbers are 1-based while CurrentPageIndex is 0-based, so link i is marked
            ' selected when i - 1 equals the index.
            If i - 1 = pds.CurrentPageIndex Then
                strSELECTEDclass = "selected"
            End If
            ' Each link posts back to this control with its page number as the argument, which
            ' RaisePostBackEvent then handles.
            strPageLink = strPageLink & "<a class=""alink " & strSELECTEDclass & """ href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, CStr(i)) & """>" & i & "</a>"
        Next
        divPageIndicator.InnerHtml = strPageLink

        'Bind the datasource to repeater
        repRepeater.DataSource = pds
        repRepeater.DataBind()

    End Sub
#End Region

#Region "Populate User Type Drop Down"
    '-------------------------------------------------------------------
    ' Populate User Type Drop Down
    '-------------------------------------------------------------------
    Private Sub PopulateddlUserType()

        'create database layer object
        Dim db As New dbMainFunctions

        'create the collection
        Dim ICol As List(Of entMainDropDown)
        ' Runs only on the first load; on postbacks the list items come back from the drop-down's
        ' own view state.
        ICol = db.GetDropDownReferenceUsertypes()

        'clear the drop down
        ddlUsertype.Items.Clear()

        'add empty row
        Dim myListItem As New ListItem
        myListItem.Text = ""
        myListItem.Value = ""
        ' The blank first item at index 0 stands for "any user type", and the search handler skips
        ' the type filter when it is selected.
        ddlUsertype.Items.Add(myListItem)

        'enumerate
        Dim Item As entMainDropDown

        For Each Item In ICol
            Dim myListItem2 As New ListItem
            myListItem2.Text = Item.TextDisplay
            myListItem2.Value = Item.DropDownValue
            ddlUsertype.Items.Add(myListItem2)

        Next

    End Sub
#End Region

#Region "Get all users"
    '-------------------------------------------------------------------
    ' get all users
    '-------------------------------------------------------------------
    Private Function GetAll() As List(Of entMainLoginDetails)
        Dim db As New dbMainUser
        ' The stored WHERE and ORDER BY text is passed unchanged to the data layer.
        Return db.GetAll(WHEREClause, ORDERBYClause)
    End Function
#End Region

#Region "Search Button"
    '-------------------------------------------------------------------
    ' Search button clicked
    '-------------------------------------------------------------------
    Sub btnSearch_Click() Handles btnSearch.Click

        Dim strWHEREClauseTemp As String = ""

        ' Build where clause
        strWHEREClauseTemp = strWHEREClauseTemp + IIf(txtSearchLogin.Text = "", "", " AND LoginName LIKE '%" & SqlEscape(txtSearchLogin.Text) & "%'")
        strWHEREClauseTemp = strWHEREClauseTemp + IIf(txtFirstName.Text = "", "", " AND LoginFirstname LIKE '%" & SqlEscape(txtFirstName.Text) & "%'")
        strWHEREClauseTemp = strWHEREClauseTemp + IIf(txtSurname.Text = "", "", " AND LoginSurname LIKE '%" & SqlEscape(txtSurname.Text) & "%'")

        If txtSearchDateFromDA.Text <> "" Then
            ' A from date starts at 00:00:00 and a to date ends at 23:59:59, so using the same day
            ' for both covers that whole day.
            strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginDetails.CreatedDate >= '" & SqlEscape(clsMisc.ConvertDateToDBFormat(txtSearchDateFromDA.Text)) & " 00:00:00'"
        End If
        If txtSearchDateToDA.Text <> "" Then
            strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginDetails.CreatedDate <= '" & SqlEscape(clsMisc.ConvertDateToDBFormat(txtSearchDateToDA.Text)) & " 23:59:59'"
        End If

        If txtSearchDateFromLL.Text <> "" Then
            strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginLastLogin >= '" & SqlEscape(clsMisc.ConvertDateToDBFormat(txtSearchDateFromLL.Text)) & " 00:00:00'"
        End If
        If txtSearchDateToLL.Text <> "" Then
            strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginLastLogin <= '" & SqlEscape(clsMisc.ConvertDateToDBFormat(txtSearchDateToLL.Text)) & " 23:59:59'"
        End If

        ' The user type also matches through LIKE with wildcards, so a value that is contained in
        ' another value matches both.
        strWHEREClauseTemp = strWHEREClauseTemp + IIf(ddlUsertype.SelectedIndex = 0, "", " AND LoginType LIKE '%" & SqlEscape(ddlUsertype.SelectedValue) & "%'")
        ' Value "1" keeps active users and "2" keeps inactive ones; any other value, such as the
        ' "3" that the clear handler sets, adds no filter.
        If radActive.SelectedValue = "1" Then strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginDetails.Active = 1"
        If radActive.SelectedValue = "2" Then strWHEREClauseTemp = strWHEREClauseTemp & " AND LoginDetails.Active = 0"


        WHEREClause = strWHEREClauseTemp

        'Reset the current page to 0
        Me.ViewState.Add("WHEREClause", strWHEREClauseTemp)
        ' Set before LoadData so that a new search shows its first page.
        CurrentPage = 0
        LoadData()

    End Sub

    '-------------------------------------------------------------------
    ' Doubles single quotes in a value placed inside a SQL string literal
    '-------------------------------------------------------------------
    Private Function SqlEscape(ByVal value As String) As String
        ' Doubles each quote, so O'Brien becomes O''Brien and stays inside its string literal.
        Return Replace(value, "'", "''")
    End Function
#End Region

#Region "Clear Button"
    '-------------------------------------------------------------------
    ' Clear button clicked
    '-------------------------------------------------------------------
    Sub btnSearchClear_Click() Handles btnSearchClear.Click
        WHEREClause = ""
        ' The stored values are reset as well, because Page_Load would otherwise bring back the
        ' old filter and sort on the next postback.
        Me.ViewState("WHEREClause") = ""
        ORDERBYClause = " ORDER BY LoginName ASC "
        Me.ViewState("ORDERBYClause") = ORDERBYClause

        txtSearchLogin.Text = ""
        txtFirstName.Text = ""
        txtSurname.Text = ""
        txtSearchDateFromDA.Text = ""
        txtSearchDateToDA.Text = ""
        txtSearchDateFromLL.Text = ""
        txtSearchDateToLL.Text = ""

        ' "3" is the radio value that adds no active filter in the search handler.
        radActive.SelectedValue = "3"
        ddlUsertype.SelectedIndex = 0

        LoadData()
    End Sub
#End Region

#Region "Ordering"
    '-------------------------------------------------------------------
    ' Orderby
    '-------------------------------------------------------------------
    Sub btnOrderBy_Click(ByVal sender As Object, ByVal e As CommandEventArgs)

        'format result
        Dim strResult As String = e.CommandArgument.ToString()
        Dim strArray() As String
        Dim strOB As String
        Dim boolAscending As Boolean

        ' CommandArgument is expected as "column,direction". For example, "3,d" gives "ORDER BY
        ' LoginSurname DESC". Any direction other than "a" sorts descending.
        strArray = strResult.Split(",")
        strOB = strArray(0)
        boolAscending = IIf(strArray(1) = "a", True, False)

        Dim strORDERBYClauseTemp As String = "ORDER BY "

        ' The column number is compared with the numeric cases after conversion from text, so "1"
        ' to "7" each choose one column name.
        Select Case strOB
            Case 1
                strORDERBYClauseTemp = strORDERBYClauseTemp & "LoginName "
            Case 2
                strORDERBYClauseTemp = strORDERBYClauseTemp & "LoginFirstname "
            Case 3
                strORDERBYClauseTemp = strORDERBYClauseTemp & "LoginSurname "
            Case 4
                strORDERBYClauseTemp = strORDERBYClauseTemp & "CreatedDate "
            Case 5
                strORDERBYClauseTemp = strORDERBYClauseTemp & "LoginLastLogin "
            Case 6
                strORDERBYClauseTemp = strORDERBYClauseTemp & "LoginType "
            Case 7
                strORDERBYClauseTemp = strORDERBYClauseTemp & "Active "
        End Select

        If boolAscending Then
            strORDERBYClauseTemp = strORDERBYClauseTemp & "ASC"
        Else
            strORDERBYClauseTemp = strORDERBYClauseTemp & "DESC"
        End If

        ORDERBYClause = strORDERBYClauseTemp

        'Reset the current page to 0
        Me.ViewState.Add("ORDERBYClause", strORDERBYClauseTemp)
        ' A new sort starts again at the first page.
        CurrentPage = 0
        LoadData()
    End Sub
#End Region

#Region "Paging"
    '-------------------------------------------------------------------
    ' PAGING
    '-------------------------------------------------------------------
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ' Just set the current page to zero, 'LoadData' will do the rest
        CurrentPage = 0
        ' Reload the data
        LoadData()
    End Sub
    ''' <summary>
    ''' No lower bound check is needed, because LoadData disables this button on the first page.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Previous page to current page
        CurrentPage -= 1
        ' Reload the data
        LoadData()
    End Sub
    ''' <summary>
    ''' No upper bound check is needed, because LoadData disables this button on the last page.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Next page to current page
        CurrentPage += 1
        ' Reload the data
        LoadData()
    End Sub
    ''' <summary>
    ''' TotalPageCount is valid here because Page_Load has already run LoadData in this request
    ''' before the click handler.
    ''' </summary>
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Set last page to current page
        CurrentPage = TotalPageCount - 1
        ' Reload the data
        LoadData()
    End Sub
    '-------------------------------------------------------------------
    ' A page-number link posts back with its 1-based page number
    '-------------------------------------------------------------------
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' Links carry 1-based numbers, so argument "4" selects CurrentPage 3.
        CurrentPage = CInt(eventArgument) - 1
        LoadData()
    End Sub
#End Region

#Region "Properties for pagination"
    '-------------------------------------------------------------------
    ' PROPERTIES
    '------------------------------------------------------------------- 
    Private Property CurrentPage() As Integer
        Get
            ' Before any value is stored, ViewState returns Nothing, and CInt turns that into 0,
            ' the first page.
            Return CInt(Me.ViewState("_CurrentPage"))
        End Get
        Set(ByVal Value As Integer)
            Me.ViewState("_CurrentPage") = Value
        End Set
    End Property
    ''' <summary>
    ''' Recomputed by each LoadData from the PagedDataSource page count.
    ''' </summary>
    Private Property TotalPageCount() As Integer
        Get
            Return intTotalPageCount
        End Get
        Set(ByVal Value As Integer)
            intTotalPageCount = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds text that starts with " AND " or is empty, as built by the search handler.
    ''' </summary>
    Private Property WHEREClause() As String
        Get
            Return strWHEREClause
        End Get
        Set(ByVal Value As String)
            strWHEREClause = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds a full "ORDER BY column direction" text, which is handed unchanged to the data layer.
    ''' </summary>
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
