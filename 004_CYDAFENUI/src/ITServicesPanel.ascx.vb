' Shows the IT service category picked by the "cid" query value. Page_Load reads the id, and
' GetCategory fills the header and summary. GetAll then binds that category's pages to the
' repeater. Without a cid, the controls keep their markup defaults.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Partial Class ITServicesPanel
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Cid As Integer
        Dim mainCategory As entmainCategory
        Cid = 0

        If Not Request.QueryString("cid") Is Nothing Then
            ' A non-numeric cid makes Convert.ToInt32 throw.
            Cid = Convert.ToInt32(Request.QueryString("cid"))
            mainCategory = GetCategory(Cid)

            With mainCategory
                lblITHeader.Text = .CategoryName
                divITContent.InnerHtml = .CategorySummary

                Dim userPages As List(Of entUserPage)
                ' The pages are fetched by the loaded category's CategoryID, not by the raw cid.
                userPages = GetAll(.CategoryID)
                rptITSubcategories.DataSource = userPages
                rptITSubcategories.DataBind()
            End With
        End If
    End Sub

    Private Function GetAll(ByVal intCategoryID As Integer) As List(Of entUserPage)
        Dim _dbMainUser As New dbMainUserPage()
        Return _dbMainUser.GetAllITServices(intCategoryID)

    End Function

    Private Function GetCategory(ByVal intCategoryID As Integer) As entmainCategory
        Dim _dbCategory As New dbMainCategory()

        Return _dbCategory.GetITServiceItem(intCategoryID)

    End Function
End Class
