' Shows one product's name, two descriptions and active flag in an edit form and saves them
' through dbMainProduct. The product id comes from the query string on first load and is then kept
' in txtID, so postbacks know which record to update. An empty or zero id means a new product.
' Saving redirects either to the product list or to the third edit page with the returned id,
' while Delete passes the id and name to Delete.aspx.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL
Imports System.Web.HttpRequest
Imports FredCK.FCKeditorV2
Imports System.Configuration
Imports System.Web.UI

Public Class ProductEdit1Control
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page-two link and the editor paths are set on every request, so the link carries
        ' whatever id string arrived.
        hypPage2.NavigateUrl = "~/ProductAdmin/edit2.aspx?id=" & Server.UrlEncode(Request.QueryString("id"))
        txtProductDesc2.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "PageEdit"
        txtProductDesc2.BasePath = ConfigurationManager.AppSettings("BasePath")
        ' Fields are filled only on the first request, so on postback they keep the user's edits
        ' for the save handler.
        If IsPostBack = False Then
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                btnDelete.Visible = False
            Else
                btnDelete.Visible = True
                GetDetails(CInt(Request.QueryString("id")))
            End If
            If Request.QueryString("dup") = "n" Then
                lblSaveAsNew.Text = "Item saved as new copy, please edit accordingly"
            End If

        End If
    End Sub
    Private Sub GetDetails(ByVal intProductID As Integer)
        Dim dbmain As New dbMainProduct
        Dim entMainDetails As entMainProduct = dbmain.GetItem(intProductID)
        With entMainDetails
            txtID.Value = .ProductID
            txtProductName.Text = .ProductName
            txtProductDesc1.Text = .ProductDesc1
            txtProductDesc2.Value = .ProductDesc2
            ' Any Active value other than 1 leaves the box unchecked.
            If .Active = 1 Then
                chkActive.Checked = True
            Else
                chkActive.Checked = False
            End If
        End With

    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Response.Redirect("Delete.aspx?id=" & Server.UrlEncode(txtID.Value) & "&idtext=" & Server.UrlEncode(txtProductName.Text) & "&r=e")
    End Sub

    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click, btnExit.Click
        Dim intID As Integer
        Dim dbmain As New dbMainProduct
        Dim rv2 As Integer
        Dim rv3 As Integer
        Dim intProductID As Integer
        ' An empty txtID marks a new record and is sent as 0. A returned id of 0 is treated as a
        ' failed save.
        If Me.txtID.Value = "" Then
            intID = 0
        Else
            intID = Me.txtID.Value
        End If

        divErrorPanel.InnerHtml = ""

        intProductID = dbmain.SaveItemPage1(intID, txtProductName.Text, 0.00D, "", 0, IIf(chkActive.Checked, 1, 0), Session("LoginID"), txtProductDesc1.Text, txtProductDesc2.Value)

        rv2 = intProductID

        If rv2 = 0 Then
            divErrorPanel.InnerHtml = "Error saving product details"
            Exit Sub
        Else
            intID = intProductID
        End If

        rv3 = intProductID

        If rv3 = 0 Then
            divErrorPanel.InnerHtml = "Error saving product categories"
            Exit Sub
        End If

        ' Of the two buttons this handles, only btnExit goes to the list. For example, saving a
        ' new product that comes back as id 57 with btnSaveNext goes to edit3.aspx?id=57.
        If sender.id = "btnBack" Or sender.id = "btnExit" Then
            Response.Redirect("list.aspx")
        Else
            Response.Redirect("edit3.aspx?id=" & intID)
        End If


    End Sub

  
End Class
