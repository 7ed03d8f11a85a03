Imports System.Web.UI

Partial Class BreadCrumb
    Inherits UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strLink As String
        Dim strUrl As String = "<a href=""" & System.Configuration.ConfigurationManager.AppSettings("AdminURL") & "categoryadmin/list.aspx?cid="
        Dim boolShowMoreCrumbs As Boolean = True
        Dim strOutput As String = ""
        Dim strCurrentCategoryID As String = Request.QueryString("cid")
        Dim strCategoryUp As String = "" ' variable for category up one level
        Dim strCategoryText As String = "" ' variable for the category name

        While boolShowMoreCrumbs = True
            ' initialise the category data object
            Dim objMainCategory As New CYDAFEN.DAL.dbMainCategory
            Dim entCategory As Entities.entmainCategory = objMainCategory.GetItem(CInt(strCurrentCategoryID))
            strCategoryUp = CStr(entCategory.ParentCategoryID)

            'Get category name
            strCategoryText = entCategory.CategoryName

            ' if null then stop the loop
            If strCategoryText Is Nothing Then
                boolShowMoreCrumbs = False
            Else
                ' if not to find the next level up in the tree keep running
                ' set the link url
                strLink = strUrl & strCurrentCategoryID & """ class=""lnkCategoryBase"">" & strCategoryText & "</a>" & _
           "<span class=""breadseperator""> > </span>"
                strOutput = strLink & strOutput
                strCurrentCategoryID = strCategoryUp
            End If

        End While

        divBreadCrumb.InnerHtml = strOutput

    End Sub

End Class
