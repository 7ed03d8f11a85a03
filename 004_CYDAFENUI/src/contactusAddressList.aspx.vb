' Shows a contact page whose title, body and meta data come from the "ContactUsAddressList" page
' record, along with an enquiry form. When the query string carries cid, Page_Load hides the
' enquiry-type drop-down, and BuildBreadCrumb fills lblTypeOfEnquiry from the category or product.
' btnSubmit_Click later reads that label back as the enquiry title. On a valid submit the enquiry
' is saved through dbMainEnquiry, merged into the Enquiry.htm template and mailed to the
' configured address, and the user is then redirected. A t=Thankyou query value replaces the form
' with a stored thank-you message.
Imports System.Configuration
Imports System.Web.UI.WebControls

Public Class contactusAddressList
    Inherits BasePage

#Region "Page Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Setup ADO.net object
        Dim objDBMainPage As New DAL.dbMainPage
        Dim objMainPageEnt As Entities.entMainPage

        'Get page record
        objMainPageEnt = objDBMainPage.GetPageDetails("ContactUsAddressList")

        lblCatPageTitle.Text = objMainPageEnt.PageTitle
        divContent.InnerHtml = objMainPageEnt.PageContent

        'Assign meta data
        MetaTitle = ConfigurationManager.AppSettings.Item("BrowserTitleCompanyName") & objMainPageEnt.MetaTitle
        MetaName = objMainPageEnt.PageMetaName
        MetaContent = objMainPageEnt.PageMetaContent

        ' Posting back to the raw URL keeps the query string, so cid, pid and srv are still
        ' present when the click handler runs.
        btnSubmit.PostBackUrl = Request.RawUrl.ToString

        ' VB string comparison treats a missing value (Nothing) as equal to "", so an absent cid
        ' and an empty cid both leave the drop-down shown and skip the breadcrumb.
        If Not Request.QueryString.Item("cid") = "" Then
            BuildBreadCrumb(objMainPageEnt)
            lstType.Visible = False
            lblTypeOfEnquiry.Visible = True
        End If

        ' Items are added only on the first request; on postback the list keeps its items through
        ' view state, and adding them again would duplicate every entry.
        If Not Page.IsPostBack Then
            'Populate enquiry type dropdown
            Me.GetEnquiryList()
        End If

        ' This is checked after the form setup, so it hides the form whether or not the cid branch
        ' ran.
        If Request.QueryString.Item("t") = "Thankyou" Then
            Dim objDBMainMessage As New DAL.dbMainMessage
            divThankyou.InnerHtml = objDBMainMessage.GetMessage(TheGlobals.Messages.Enquiryreceived).ToString
            divThankyou.Visible = True
            enquiryform.Visible = False
        End If

    End Sub

    Private Sub BuildBreadCrumb(ByVal objMainPageEnt As Entities.entMainPage)
        Dim lnkPage As HyperLink = DirectCast(breadcrumb.FindControl("lnkPage"), HyperLink)
        lnkPage.Text = objMainPageEnt.PageTitle

        Dim lblContact As Label = DirectCast(breadcrumb.FindControl("lblContact"), Label)
        lblContact.Visible = True

        Dim objmainCategoryEnt As Entities.entmainCategory
        Dim objDBmainCategory As New DAL.dbMainCategory
        ' Loads the category named by cid; its DropDownValue becomes the class on the master
        ' page's body tag.
        objmainCategoryEnt = objDBmainCategory.GetItem(Request.QueryString.Item("cid").ToString)

        Dim objMain As main = DirectCast(Page.Master, main)
        objMain.BodyTag.Attributes.Add("class", objmainCategoryEnt.DropDownValue.ToString)

        ' The breadcrumb value is "id,name" for the category, with "|id,name" appended for a
        ' product; category 3 "Networking" with product 12 "Router" gives
        ' "3,Networking|12,Router".
        Dim strBCValue As String = objmainCategoryEnt.CategoryID & "," & objmainCategoryEnt.CategoryName
        lblTypeOfEnquiry.Text = objmainCategoryEnt.CategoryName.ToString()

        ' srv replaces the category name, but a pid below replaces it again, so the product name
        ' wins when both are given.
        If Not Request.QueryString.Item("srv") = "" Then
            lblTypeOfEnquiry.Text = "General IT Services"
        End If

        If Not Request.QueryString.Item("pid") = "" Then
            ' CInt throws if pid or cid is not numeric.
            Dim objMainProductEnt As Entities.entMainProduct = GetProduct(CInt(Request.QueryString.Item("pid")), CInt(Request.QueryString.Item("cid")))
            strBCValue = strBCValue & "|" & objMainProductEnt.ProductID & "," & objMainProductEnt.ProductName

            breadcrumb.SetProductLinks(lnkPage.Text, strBCValue)
            lblTypeOfEnquiry.Text = objMainProductEnt.ProductName.ToString()
        Else

            breadcrumb.SetProductLinks(lnkPage.Text, strBCValue)

        End If


    End Sub

    ''' <summary>
    ''' Returns the input followed by an HTML line break, or "" for null or empty input; "Main St"
    ''' gives "Main St&lt;br /&gt;".
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim strOutput As String = ""
        If Not strInput Is Nothing AndAlso Not strInput = "" Then
            strOutput = strInput & "<br />"
        End If
        Return strOutput
    End Function

    ''' <summary>
    ''' Builds an anchor to strMapLink that opens in a new window. It wraps the uploaded image when
    ''' one is named, or else the link text itself. With neither value the result is "", and with
    ''' only an image name it is a bare img tag.
    ''' </summary>
    Private Function MakeMapLink(ByVal strMapLink As String, ByVal strMapImageName As String) As String
        Dim strOutput As String = ""
        If Not strMapLink Is Nothing AndAlso Not strMapLink = "" Then
            strOutput += "<a href=""" & strMapLink & """ alt=""Map link"" target=""_blank"">"
        End If
        If Not strMapImageName Is Nothing AndAlso Not strMapImageName = "" Then
            strOutput += "<img src=""uploads/images/" & strMapImageName & """ alt=""Map link"" class=""imgMapImageName""/>"
        Else
            strOutput += strMapLink
        End If
        If Not strMapLink Is Nothing AndAlso Not strMapLink = "" Then
            strOutput += "</a>"
        End If
        Return strOutput
    End Function

#End Region

    Protected Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click

        'check Page is valid
        If Page.IsValid Then

            Dim strEnquiryTitle As String
            Dim objDBMainEnquiry As DAL.dbMainEnquiry
            Dim objMainEnquiryEnt As Entities.entMainEnquiry

            objMainEnquiryEnt = New Entities.entMainEnquiry

            objDBMainEnquiry = New DAL.dbMainEnquiry

            ' Assigning Nothing to an Integer gives 0.
            Dim intEnquiryID As Integer = Nothing

            With objMainEnquiryEnt

                .EnquiryName = txtName.Text.ToString.Trim
                .BusinessName = txtCompany.Text.ToString.Trim
                .EnquiryEmail = txtEmail.Text.ToString.Trim
                .EnquiryTelephone = txtPhone.Text.ToString.Trim
                .EnquiryMessage = txtMessage.Text.ToString.Trim
                .EnquiryFaxNo = txtFax.Text.ToString.Trim

                ' Uses the same cid test as Page_Load, so the title comes either from the label
                ' filled by BuildBreadCrumb or from the selected drop-down value.
                If Not Request.QueryString.Item("cid") = "" Then
                    strEnquiryTitle = lblTypeOfEnquiry.Text.ToString.Trim
                Else
                    strEnquiryTitle = lstType.SelectedValue.ToString()
                End If

                intEnquiryID = objDBMainEnquiry.SaveItem(0, .EnquiryName, .BusinessName, "", "", "", .EnquiryEmail, _
                                                        .EnquiryTelephone, .EnquiryFaxNo, .EnquiryMessage, _
                                                        "", strEnquiryTitle, 0, "S")
            End With

            ' Only a SaveItem return of 0 leads to the email and redirect; any other value shows
            ' the error text.
            If intEnquiryID = 0 Then
                'setup variable for email template and email image path
                Dim strTemplateName As String = ""

                'Assign the enquiry template to a temp variable
                strTemplateName = "Enquiry.htm"

                'Get the email template location
                Dim strFilePath As String = Server.MapPath("")
                ' Removes "pagesmain" from the mapped path, then appends the EmailTemplate setting
                ' after a backslash. That setting must end with a separator because the template
                ' name is joined straight on, e.g. "templates\" gives "...\templates\Enquiry.htm".
                strFilePath = Replace(strFilePath, "pagesmain", "")
                Dim strEmailDirectory As String = strFilePath & "\" & System.Configuration.ConfigurationManager.AppSettings.Item("EmailTemplate")

                'Send application to thired party
                Dim strTo As String = System.Configuration.ConfigurationManager.AppSettings.Item("emailAddress")

                ' Reads the whole template; a missing file throws before any mail is sent,
                ' although the enquiry has already been saved.
                Dim objStreamReader As New System.IO.StreamReader(strEmailDirectory & strTemplateName)
                Dim strMessage As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                Dim strSubject As String = "Enquiry sent from CYDAFEN website"

                With objMainEnquiryEnt

                    ' User values are HTML-encoded because they are placed into an HTML template;
                    ' the date uses the server's long date format.
                    strMessage = strMessage.Replace("[#DateReceived]", FormatDateTime(Now, DateFormat.LongDate))
                    strMessage = strMessage.Replace("[#ContactName]", Server.HtmlEncode(.EnquiryName))
                    strMessage = strMessage.Replace("[#Company]", Server.HtmlEncode(.BusinessName))
                    strMessage = strMessage.Replace("[#Telephone]", Server.HtmlEncode(.EnquiryTelephone))
                    strMessage = strMessage.Replace("[#Fax]", Server.HtmlEncode(.EnquiryFaxNo))
                    strMessage = strMessage.Replace("[#Email]", Server.HtmlEncode(.EnquiryEmail))
                    strMessage = strMessage.Replace("[#Message]", Server.HtmlEncode(.EnquiryMessage))
                    strMessage = strMessage.Replace("[#AOI]", Server.HtmlEncode(strEnquiryTitle))

                End With

                Dim objdbMailHelper As New DAL.dbMailHelper
                ' The configured address is passed in both of the first two positions.
                objdbMailHelper.SendMailMessage(strTo, strTo, "", "", strSubject, strMessage)

                'Redirect to thankyou page
                Response.Redirect("~/general/Contactus-Thankyou")

            Else
                'somethign gone wrong, show user message 
                divThankyou.InnerText = "There was an error with your enquiry, please try again"
                ' InnerText encodes the error message, and the form stays visible so the entered
                ' values can be sent again.
                divThankyou.Visible = True
                enquiryform.Visible = True
            End If

        End If

    End Sub


#Region "List Functions"

    Protected Sub GetEnquiryList()

        Dim objDropDownList As List(Of Entities.entMainDropDown)
        Dim objdbMainDropDownFunctions As New DAL.dbMainDropDownFunctions

        ' Each returned entry becomes an item with TextDisplay as its text and DropDownValue as
        ' its value, in the order returned.
        objDropDownList = objdbMainDropDownFunctions.GetDropDownValues(4)

        For Each objDropDown As Entities.entMainDropDown In objDropDownList

            lstType.Items.Add(New ListItem(objDropDown.TextDisplay, objDropDown.DropDownValue))

        Next objDropDown

    End Sub

#End Region

    Private Function GetProduct(ByVal intProductID As Integer, ByVal intCategoryID As Integer) As Entities.entMainProduct
        Dim objDBMainProduct As New DAL.dbMainProduct

        ' Fetches the product through GetItemShowOnWebsite, using both the product and category
        ' ids taken from the query string.
        Return objDBMainProduct.GetItemShowOnWebsite(intProductID, intCategoryID)
    End Function

End Class
