' Second page of a product editor. On first load it reads the product named by the "id" query
' value and fills the name field, the three description fields and txtID. Saving writes the three
' descriptions, with the session's LoginID, through SaveItemPage2, then redirects according to the
' button pressed. Delete passes the id and name to a confirmation page.
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ProductEdit2Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        hypPage1.NavigateUrl = "~/ProductAdmin/edit1.aspx?id=" + Request.QueryString("id")

        ' Both rich description editors get their base settings on every request, before the
        ' postback check.
        txtProductDesc1.BaseHref = (System.Configuration.ConfigurationManager.AppSettings("BaseHref") + "PageEdit")
        txtProductDesc1.BasePath = System.Configuration.ConfigurationManager.AppSettings("BasePath")

        txtProductDesc2.BaseHref = (System.Configuration.ConfigurationManager.AppSettings("BaseHref") + "PageEdit")
        txtProductDesc2.BasePath = System.Configuration.ConfigurationManager.AppSettings("BasePath")

        ' Loading only on the first request keeps a postback's edited values from being replaced
        ' by database values.
        If Not IsPostBack Then
            ' CInt throws if "id" is missing or not numeric.
            GetDetails(CInt(Request.QueryString("id")))
        End If

        ' This runs after GetDetails, so txtID is already filled on the first request; on
        ' postbacks it holds the posted value.
        btnBack.NavigateUrl = "~/ProductAdmin/edit1.aspx?id=" + txtID.Value
    End Sub

    Private Sub GetDetails(ByVal intProductID As Integer)

        Dim objDBMainProduct As New dbMainProduct

        Dim objMainProduct As entMainProduct = objDBMainProduct.GetItem(intProductID)

        txtID.Value = CStr(objMainProduct.ProductID)
        txtProductName.Text = objMainProduct.ProductName

        txtProductDesc1.Value = objMainProduct.ProductDesc1
        txtProductDesc2.Value = objMainProduct.ProductDesc2
        txtProductDesc3.Text = objMainProduct.ProductDesc3

    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click


        ' The name is URL-encoded so spaces or ampersands do not split the query string.
        Response.Redirect("Delete.aspx?id=" + txtID.Value + "&idtext=" + Server.UrlEncode(txtProductName.Text) + "&r=e")

    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click, btnExit.Click

        Dim intResult As Integer
        Dim objDBMainProduct As New dbMainProduct

        divErrorPanel.InnerHtml = ""

        intResult = objDBMainProduct.SaveItemPage2(CInt(txtID.Value), txtProductDesc1.Value, txtProductDesc2.Value, txtProductDesc3.Text, CInt(Session("LoginID")))

        ' A result of 0 means the save failed and the page stays open; any other value counts as
        ' success.
        Select Case intResult
            Case 0
                divErrorPanel.InnerHtml = "Error saving product"
            Case Else

                If sender.id = "btnBack" Then
                    Response.Redirect("edit1.aspx?id=" + txtID.Value)
                Else
                    ' btnExit returns to the list; btnSaveNext falls through to the third edit
                    ' page.
                    If sender.id = "btnExit" Then
                        Response.Redirect("list.aspx")
                    Else
                        Response.Redirect("edit3.aspx?id=" + txtID.Value)
                    End If
                End If
        End Select


    End Sub

End Class
