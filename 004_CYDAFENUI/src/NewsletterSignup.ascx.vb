' Collects an email address for the newsletter. A server validator rejects addresses that are
' already stored. The save handler stores a valid address and swaps the form for a thank-you
' message, which is loaded on each page load.
Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Public Class NewsletterSignup
    Inherits System.Web.UI.UserControl

    Private objGlobals As New TheGlobals
    Private strUserID As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objMessage As New dbMainMessage
        divThankYou.InnerHtml = objMessage.GetMessage(TheGlobals.Messages.Emailreceived)
        ' The client scripts target the textbox by a fixed client ID and use 'Email Address' as
        ' the placeholder text.
        txtEmail.Attributes.Add("onfocus", "selectclear('ctl00_rightcol1_ucNewsletter_txtEmail', 'Email Address');")
        txtEmail.Attributes.Add("onblur", "selectpopulate('ctl00_rightcol1_ucNewsletter_txtEmail', 'Email Address');")
        ' Posting back to the raw URL keeps the current path and query string.
        lnkButton.PostBackUrl = Request.RawUrl.ToString()
    End Sub
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Page.IsValid Then
            Dim objDb As New dbMainNLR
            ' The email is passed for two arguments. A result other than saved or error leaves the
            ' panels unchanged.
            Select Case objDb.SaveItem(0, txtEmail.Text, txtEmail.Text, CInt(strUserID))
                Case dbMainNLR.eSave.saved
                    divFields.Visible = False
                    divErrorPanel.Visible = False
                    divThankYou.Visible = True
                Case dbMainNLR.eSave.error
                    divErrorPanel.InnerHtml = "Error saving request"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Marks the input invalid when the address already exists, which makes Page.IsValid false in
    ''' the save handler.
    ''' </summary>
    Protected Sub CustomValidator1_ServerValidate(ByVal source As System.Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles CustomValidator1.ServerValidate
        Dim objDb As New dbMainNLR
        Dim boolExists As Boolean = Nothing
        args.IsValid = True
        boolExists = objDb.CheckEmailAddressExists(txtEmail.Text)
        If boolExists Then
            args.IsValid = False
        End If

    End Sub
End Class
