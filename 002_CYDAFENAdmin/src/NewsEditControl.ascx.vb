' A web admin control for creating and editing a news item. On first load it reads the item id
' from the query string and fills the form from dbMainNews, or shows placeholder images when the
' item is new. Saving checks the summary, strips paragraph tags and settles each image by removing
' it, keeping the stored one or taking a new upload. It then writes the item through SaveItem,
' rebuilds the RSS file of active, undeleted items and redirects to the second edit page. The
' hidden fields txtID, txtThumbnail and txtMainImage carry the loaded id and image names across
' postbacks, so a save with no new upload keeps them.
Imports System.Collections.Generic
Imports System.Configuration
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Public Partial Class NewsEditControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The rich-text editors resolve links against the BaseHref setting plus "NewsAdmin" and
        ' files against BasePath; this runs on every load, postbacks included.
        txtNewsSummary.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "NewsAdmin"
        txtNewsSummary.BasePath = ConfigurationManager.AppSettings("BasePath")
        txtNewstext.BaseHref = ConfigurationManager.AppSettings("BaseHref") & "NewsAdmin"
        txtNewstext.BasePath = ConfigurationManager.AppSettings("BasePath")

        ' The raw query-string id is passed on as it stands, so for a new item this link carries
        ' an empty or zero id.
        hypPage2.NavigateUrl = "~/NewsAdmin/edit2.aspx?id=" & Request.QueryString("id")

        If IsPostBack = False Then
            ' A missing id compares equal to "" in VB, and OrElse stops before the numeric
            ' comparison, which could not convert empty text; either case means a new item with
            ' nothing to load or delete.
            If Request.QueryString("id") = "" OrElse Request.QueryString("id") = 0 Then
                imgThumbnail.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
                imgMainImage.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
                btnDelete.Visible = False
            Else
                btnDelete.Visible = True
                GetDetails(CInt(Request.QueryString("id")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty image name shows the placeholder and leaves its hidden field untouched; a non-empty
    ''' one builds a URL under UploadFileURL plus "images/" and stores the name for btnSave_click to
    ''' keep.
    ''' </summary>
    Private Sub GetDetails(ByVal intNewsID As Integer)
        Dim loader As New dbMainNews
        Dim ci As entMainNews = loader.GetItem(intNewsID)
        Dim strDir As String
        Dim strFil As String

        txtID.Value = ci.NewsID
        txtNewsHeadline.Text = ci.NewsHeadline

        txtNewsSummary.Value = ci.NewsSummary
        txtNewstext.Value = ci.NewsText
        txtDate.Text = ci.NewsDate

        If ci.ThumbImage = "" Then
            imgThumbnail.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
        Else
            strDir = ConfigurationManager.AppSettings("UploadFileURL") & "images/"
            imgThumbnail.ImageUrl = strDir & ci.ThumbImage
            txtThumbnail.Value = ci.ThumbImage
        End If

        If ci.MainImage = "" Then
            imgMainImage.ImageUrl = ConfigurationManager.AppSettings("BaseHref") & "images/noimage.png"
        Else
            strFil = ConfigurationManager.AppSettings("UploadFileURL") & "images/"
            imgMainImage.ImageUrl = strFil & ci.MainImage
            txtMainImage.Value = ci.MainImage
        End If

        ' Active is stored as an integer, and only 1 ticks the box.
        If ci.Active = 1 Then
            chkActive.Checked = True
        Else
            chkActive.Checked = False
        End If
    End Sub

    Protected Sub btnDelete_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Deletion happens on Delete.aspx, which receives the id, the URL-encoded headline and
        ' r=e.
        Response.Redirect("Delete.aspx?id=" & txtID.Value & "&idtext=" & Server.UrlEncode(txtNewsHeadline.Text) & "&r=e")
    End Sub

    ''' <summary>
    ''' Both the save-and-next button and the exit button run this handler and end on the same
    ''' redirect.
    ''' </summary>
    Protected Sub btnSave_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNext.Click, btnExit.Click
        Dim blnThumbSaved As Boolean
        Dim blnMainSaved As Boolean
        Dim mf As New miscFunctions
        Dim id As Integer
        Dim intSavedID As Integer
        Dim loader As New dbMainNews
        Dim strNewsSummary As String = txtNewsSummary.Value.ToString
        Dim strThumb As String
        Dim strMain As String

        ' An empty editor value fails the custom validator, and nothing is uploaded or saved.
        If Len(strNewsSummary) <= 0 Then
            CustomValidator1.IsValid = False
            CustomValidator1.ErrorMessage = "News summary - can not be blank"
        Else
            ' Only paragraph tags are removed, so "<p>Hi</p>" becomes "Hi" while other markup
            ' stays.
            strNewsSummary = Replace(strNewsSummary, "<p>", "")
            strNewsSummary = Replace(strNewsSummary, "</p>", "")

            ' A blank hidden id marks a new item, which goes to SaveItem as 0.
            If txtID.Value = "" Then
                id = 0
            Else
                id = CInt(txtID.Value)
            End If

            divErrorPanel.InnerHtml = ""

            blnThumbSaved = False
            ' An empty UploadFile result keeps the stored name, a result with the 16-character
            ' error prefix blocks the save, and any other result is taken as the new file name.
            If chkRemoveThumbnailImage.Checked Then
                strThumb = ""
                blnThumbSaved = True
            Else
                strThumb = mf.UploadFile(filThumbnail, TheGlobals.UploadFileTypes.Image)
                If strThumb = "" Then
                    strThumb = txtThumbnail.Value
                    blnThumbSaved = True
                ElseIf Left(strThumb, 16) = "LorvatiaError:::" Then
                    ' Taking the length minus 16 characters from the right drops the prefix and
                    ' leaves only the message.
                    divErrorPanel.InnerHtml &= "Thumb logo : " & Right(strThumb, Len(strThumb) - 16) & "<br />"
                    blnThumbSaved = False
                Else
                    blnThumbSaved = True
                End If
            End If

            blnMainSaved = False
            If chkRemoveMainImage.Checked Then
                strMain = ""
                blnMainSaved = True
            Else
                strMain = mf.UploadFile(filMainImage, TheGlobals.UploadFileTypes.Image)
                If strMain = "" Then
                    strMain = txtMainImage.Value
                    blnMainSaved = True
                ElseIf Left(strMain, 16) = "LorvatiaError:::" Then
                    divErrorPanel.InnerHtml &= "Main logo : " & Right(strMain, Len(strMain) - 16) & "<br />"
                    blnMainSaved = False
                Else
                    blnMainSaved = True
                End If
            End If


            ' The item is saved only when both images are settled; otherwise the error panel keeps
            ' the collected messages.
            If blnThumbSaved And blnMainSaved Then
                intSavedID = loader.SaveItem(id, _
                    txtNewsHeadline.Text, _
                    strNewsSummary, _
                    txtNewstext.Value.ToString, _
                    txtDate.Text, _
                    strThumb, _
                    strMain, _
                    IIf(chkActive.Checked = True, 1, 0), _
                    Session("LoginID"))

                ' A result of 0 counts as failure, and any other value is taken as the saved id
                ' for the redirect.
                Select Case intSavedID
                    Case Is = 0
                        divErrorPanel.InnerHtml = "Error saving news item"
                        Exit Sub
                    Case Else
                        ' The feed is rebuilt before the redirect, so it already includes this
                        ' save.
                        BuildXMLFile()
                        Response.Redirect("edit2.aspx?id=" & intSavedID)
                End Select
            End If
        End If
    End Sub

    Private Sub BuildXMLFile()
        Dim loader As New dbMainNews
        ' Only active, undeleted items are included, oldest first.
        Dim DList As List(Of entMainNews) = loader.GetAll(" AND Active = 1 AND Deleted = 0 ", " ORDER BY NewsDate ASC ", 0)

        Response.Clear()
        Response.ContentType = "text/xml"

        ' The XML goes to the file path in RSSFeedPathNews as UTF-8, not to the response.
        Dim xmlwriter As New XmlTextWriter(ConfigurationManager.AppSettings("RSSFeedPathNews").ToString, System.Text.Encoding.UTF8)

        With xmlwriter
            .Formatting = Formatting.Indented
            .WriteStartDocument()
            .WriteStartElement("rss")
            .WriteAttributeString("version", "2.0")

            .WriteStartElement("channel")
            .WriteElementString("title", "CYDAFEN  news feed")
            .WriteElementString("link", ConfigurationManager.AppSettings("SiteURL").ToString)
            .WriteElementString("description", "CYDAFEN news feed")
            .WriteElementString("language", "EN")

            '/// Write articles
            For Each itm As entMainNews In DList
                .WriteStartElement("item")
                .WriteElementString("title", itm.NewsHeadline.ToString)
                ' SiteURL is joined directly to "NewsArticle.aspx", so it needs a trailing slash.
                .WriteElementString("link", ConfigurationManager.AppSettings("SiteURL").ToString & "NewsArticle.aspx?id=" & itm.NewsID.ToString)
                .WriteElementString("guid", itm.NewsID.ToString) '/// number used to identify the article
                ' The date is given as weekday, two-digit day, month abbreviation, four-digit year
                ' and 24-hour time, and " GMT" is added to the text without converting the time.
                .WriteElementString("pubDate", Format(CType(itm.NewsDate, Date), "ddd, dd MMM yyyy HH:mm:ss") & " GMT")
                .WriteElementString("description", itm.NewsSummary.ToString) '/// No full description at this time
                .WriteEndElement()
            Next

            .WriteEndElement() '/// End channel

            .WriteEndElement() '/// End RSS
            .WriteEndDocument() '/// End Document

            ' Close ends the document on disk; without it the file may be left incomplete.
            .Flush()
            .Close()
        End With
    End Sub
End Class
