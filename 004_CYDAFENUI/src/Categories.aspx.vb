' Sets the meta tags from the category picked by the cid query string, always taking MetaContent
' from the summary even when it is empty.
Imports CYDAFEN.DAL
Public Class Categories
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Process Content of the Category 
        Dim objCatDAL As New dbMainCategory
        Dim objCat As Entities.entmainCategory

        objCat = objCatDAL.GetItem(Convert.ToInt32(Request.QueryString("cid")))
        With objCat
            MetaTitle = .CategoryName
            MetaName = "Description"
            ' Only the exact lowercase "<p>" and "</p>" are stripped, so a tag such as <p
            ' class="x"> stays.
            MetaContent = .CategorySummary.Replace("<p>", "").Replace("</p>", "")
        End With
    End Sub

End Class
