Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Collections.Generic

Public Class EnquiryEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request, so postbacks keep whatever the user has entered in the
        ' controls.
        If Not IsPostBack Then

            '--- Populate Dropdowns
            PopulateddlStatus()

            '--- Initialize Defaults
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
            Else
                GetDetails(Request.QueryString("id"))
            End If

        End If

    End Sub

    Private Sub PopulateddlStatus()
        Dim objDb As New dbMainFunctions()
        Dim lstItems As List(Of entMainDropDown) = objDb.GetDropDownReference(4)

    End Sub

    ''' <summary>
    ''' Fetches one enquiry through dbMainEnquiry.GetItem and copies its fields into the form
    ''' controls. The hidden txtID then keeps the id across postbacks.
    ''' </summary>
    Private Sub GetDetails(ByVal intEnquiryID As Integer)
        '--- Create Objects
        Dim objDb As New dbMainEnquiry()
        Dim objItem As entMainEnquiry = objDb.GetItem(intEnquiryID)

        '--- Assign Variables
        txtID.Value = objItem.EnquiryID
        txtName.Text = objItem.EnquiryName
        txtBusinessName.Text = objItem.BusinessName
        txtEmail.Text = objItem.EnquiryEmail
        txtTelephone.Text = objItem.EnquiryTelephone
        txtDate.Text = objItem.CreatedDate
        txtMessage.Value = objItem.EnquiryMessage
        txtFax.Text = objItem.EnquiryFaxNo
        ' Areas of interest appear as label text, so the user cannot edit them on this form.
        lblAreasOfInterest.Text = objItem.BusinessDesc.ToString()
    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Back always returns to the list, unlike the delete control, which can return to the edit
        ' page.
        Response.Redirect("list.aspx")
    End Sub

End Class
