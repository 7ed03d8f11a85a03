' Fetches one product by the product and category ids in the query string, then sets the browser
' title and a Description meta tag from that product.
Imports System.Configuration

Public Class Product
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objdbProduct As New CYDAFEN.DAL.dbMainProduct
        Dim objentProduct As CYDAFEN.Entities.entMainProduct

        objentProduct = objdbProduct.GetItemShowOnWebsite(Request.QueryString("pid"), Request.QueryString("cid"))

        MyBase.MetaTitle = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objentProduct.ProductName
        Me.MetaName = "Description"
        ' Only literal lowercase "<p>" and "</p>" tags are removed, so "<p>Fast</p>" becomes
        ' "Fast", while any other markup stays in the meta content.
        Me.MetaContent = objentProduct.ProductDesc1.Replace("<p>", "").Replace("</p>", "")

    End Sub

End Class
