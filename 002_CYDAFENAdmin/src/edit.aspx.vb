' Edits one message: page text and metadata come from the "MessageAdminEdit" record, and the
' rich-text editor gets its base href and path from app settings. On the first request an empty or
' zero id starts a new message with an editable name; any other id locks the name and fills the
' form from the stored message. On save, the id kept in the hidden txtID (0 when empty) goes to
' SaveItem with the text and the session login, and the return code picks between redirecting to
' the list and showing an error.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Configuration
Partial Public Class MessageEdit
    Inherits BasePage

#Region "Page Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim dbMsg As New dbMainPage
        Dim entMsg As entMainPage

        entMsg = dbMsg.GetPageDetails("MessageAdminEdit")

        Title = ConfigurationManager.AppSettings("BrowserTitleCompanyName") & entMsg.PageTitle
        divContent.InnerHtml = entMsg.PageContent
        MetaName = entMsg.PageMetaName
        MetaContent = entMsg.PageMetaContent

        txtMessageText.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "MessageAdmin"
        txtMessageText.BasePath = ConfigurationManager.AppSettings("BasePath")

        If Not IsPostBack Then
            ' An empty or zero id means a new message, so the name can be typed; an existing
            ' message keeps its name fixed.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                txtMessageName.Enabled = True
            Else
                txtMessageName.Enabled = False
                GetDetails(Request.QueryString("id"))
            End If
        End If
    End Sub

#End Region

#Region "Functions"

    Private Sub GetDetails(ByVal intID As Integer)

        Dim dbMess As New dbMainMessage
        Dim entMess As entMainMessage = dbMess.GetItem(intID)

        With entMess
            ' The id goes into the hidden txtID so that btnSave_click can tell an update from an
            ' insert on postback.
            Me.txtID.Value = .MessageID
            Me.txtMessageName.Text = .MessageDesc
            Me.txtMessageText.Value = .MessageText
        End With

    End Sub

#End Region

#Region "Buttons"


    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        Dim dbMess As New dbMainMessage
        Dim intID As Integer

        If Me.txtID.Value = "" Then
            intID = 0
        Else
            intID = CType(Me.txtID.Value, Integer)
        End If

        ' Code 0 means saved, 1 a save failure and 2 a duplicate name; any other code is handled
        ' like success and returns to the list.
        Select Case dbMess.SaveItem(intID, Me.txtMessageText.Value.ToString, Session("LoginID"))
            Case 0
                'save successful
                Response.Redirect("list.aspx")
            Case 1
                Me.divErrorPanel.InnerHtml = "Error saving message"
            Case 2
                Me.divErrorPanel.InnerHtml = "Messagename already exists"
            Case Else
                Response.Redirect("list.aspx")
        End Select

    End Sub

    Protected Sub btnBack_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Response.Redirect("list.aspx")
    End Sub

#End Region

End Class
