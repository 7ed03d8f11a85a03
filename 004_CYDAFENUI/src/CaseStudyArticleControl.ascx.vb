' Fills a case study article page, taking the case study from the "id" query value and its
' category from "cst". Both feed the parent's breadcrumb, the page meta data and title label, the
' master body class and the article text. Page_Load casts the page to CaseStudyArticle, its master
' to main and the parent's "breadcrumb" control to Breadcrumb, so it only works when hosted where
' those exist.
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities


Partial Class CaseStudyArticleControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim casestudy As entMainCaseStudy = GetItem()
        Dim db As New CYDAFEN.DAL.dbMainCategory
        Dim category As entmainCategory = db.GetItem(Convert.ToInt32(Request.QueryString("cst")))
        ' The category name plus " Case Studies" becomes the breadcrumb title, so "Finance" gives
        ' "Finance Case Studies".
        Dim toolBarTitle As String = category.CategoryName & " Case Studies"

        Dim hplnkPath As String = "~/casestudy/CaseStudies.html?cst=" & Request.QueryString("cst")
        Dim hplnkText As String = "&nbsp;&nbsp;&raquo;&nbsp;&nbsp; <a>" & casestudy.CaseStudyHeadline & "</a> "

        CType(Me.Parent.FindControl("breadcrumb"), Breadcrumb).SetHyperLinkField(hplnkPath, toolBarTitle, hplnkText)

        CType(Page, CaseStudyArticle).SetMetaData("", category.CategoryName.ToString & " Case Studies | " & casestudy.CaseStudyHeadline.ToString())
        Dim page_title As Label = CType(Me.Parent.FindControl("labelPageTitle"), Label)
        page_title.Text = casestudy.CaseStudyHeadline

        Dim masterObj As main = CType(Page.Master, main)
        ' The body class is the category's DropDownValue.
        masterObj.BodyTag.Attributes.Add("class", category.DropDownValue.ToString)

        ' CheckStringValue turns Nothing into an empty string, so the label never receives
        ' Nothing. Other text passes through unchanged.
        lblCaseStudyText.Text = CheckStringValue(casestudy.CaseStudyText)
        ' The back link returns to the listing for the same cst category.
        repHyp2.NavigateUrl = "~/CaseStudy/CaseStudies.html?cst=" & Request.QueryString("cst")

    End Sub
    Private Function GetItem() As entMainCaseStudy
        Dim db As New dbMainCaseStudy
        Return db.GetItem(Request.QueryString("id"))
    End Function
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim retVal As String = ""
        If strInput Is Nothing OrElse strInput = "" Then
            retVal = ""
        Else
            retVal = strInput
        End If

        Return retVal
    End Function

#Region "Properties"
    ' Define a local variable to store the property value.
    Private newPropertyValue As String

    ' Define a property called NewProperty that uses the variable.
    Public Property NewProperty() As String
        Get
            Return newPropertyValue
        End Get
        Set(ByVal Value As String)
            newPropertyValue = Value
        End Set
    End Property

#End Region

End Class
