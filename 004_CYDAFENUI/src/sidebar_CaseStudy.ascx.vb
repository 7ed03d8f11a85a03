' Fills a sidebar with one case study picked from the query string. Page_Load reads pid, cid and
' id and hands an id, a product id and a parent id to GetCaseStudyDetails. GetCaseStudyDetails
' fetches the item from the case study data layer and sets the headline link, read-more link,
' summary label and view-all link. When the item has no CaseStudyID, it hides the whole sidebar
' instead. Page_Load never changes parentID, so that argument is always 0.
Imports CYDAFEN.Entities
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class SidebarCaseStudy
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Assigning Nothing to an Integer gives 0, so each id starts at zero.
        Dim id As Integer = Nothing
        Dim productID As Integer = Nothing
        Dim parentID As Integer = Nothing

        ' A missing pid comes back as Nothing, which VB string comparison treats as equal to "",
        ' so an absent pid also takes this branch.
        If Request.QueryString("pid") = "" Then
            If Request.QueryString("cid") <> "" Then
                id = Convert.ToInt32(Request.QueryString("cid"))
                GetCaseStudyDetails(id, 0, parentID)
            End If
            ' This check is separate from the cid check. With both cid and id=1 present, the
            ' details load twice, and the values from the id=1 call are the ones left.
            If Request.QueryString("id") = "1" Then
                id = Convert.ToInt32(Request.QueryString("id"))
                GetCaseStudyDetails(id, 0, parentID)
            End If
        Else
            ' Convert.ToInt32 of a Nothing string gives 0, so a pid with no cid looks up id 0.
            id = Convert.ToInt32(Request.QueryString("cid"))
            productID = Convert.ToInt32(Request.QueryString("pid"))
            GetCaseStudyDetails(id, productID, parentID)
        End If

    End Sub

    Private Sub GetCaseStudyDetails(ByVal id As Integer, ByVal productID As Integer, ByVal parentID As Integer)
        Dim misc As New miscFunctions()
        Dim db = New CYDAFEN.DAL.dbMainCaseStudy
        Dim item As entMainCaseStudy
        If productID > 0 Then
            item = db.GetItemSideBar_Product(id, productID)
        Else
            item = db.GetItemSideBar(id)
        End If
        If Not item.CaseStudyID Is Nothing Then
            With item
                Dim citem As entmainCategory
                Dim db2 = New CYDAFEN.DAL.dbMainCategory
                ' Page_Load always passes 0 for parentID, so the category lookup goes by id.
                If parentID > 0 Then
                    citem = db2.GetItem(parentID)
                Else
                    citem = db2.GetItem(id)
                End If

                ' Set whole, so a second call on one request replaces it.
                lnkViewAllArticles.NavigateUrl = "~/casestudy/CaseStudies.html?cst=" & id.ToString

                lnkCaseStudy.Text = .CaseStudyHeadline
                ' Example: for id 5 and CaseStudyID 12, the URL is "~/casestudy/case-" plus the
                ' cleaned headline plus "-5-12".
                lnkCaseStudy.NavigateUrl = "~/casestudy/case-" & misc.CleanUrlString(.CaseStudyHeadline) & "-" & id.ToString & "-" & .CaseStudyID.ToString
                lnkReadMore.NavigateUrl = "~/casestudy/case-" & misc.CleanUrlString(.CaseStudyHeadline) & "-" & id.ToString & "-" & .CaseStudyID.ToString
                lblCaseStudyHeadLine.Text = .CaseStudySummary
            End With
        Else
            sideBar.Visible = False
        End If
    End Sub

End Class
