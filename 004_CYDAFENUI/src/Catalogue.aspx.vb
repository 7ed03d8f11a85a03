' Fills the page's meta tags from the category picked by the catid query string, using its name as
' the title and its summary as the description.
Imports CYDAFEN.DAL
Public Class Catalogue
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Process Content of the Category 
        Dim objCatDAL As New dbMainCategory
        Dim objCat As Entities.entmainCategory

        ' A missing catid converts from Nothing to 0, so category 0 is requested.
        objCat = objCatDAL.GetItem(Convert.ToInt32(Request.QueryString("catid")))
        With objCat
            MetaTitle = .CategoryName
            MetaName = "Description"
            If .CategorySummary <> "" Then
                ' For example, "<p>Steel pipes</p>" becomes "Steel pipes".
                MetaContent = .CategorySummary.Replace("<p>", "").Replace("</p>", "")
            End If
        End With
    End Sub
End Class
