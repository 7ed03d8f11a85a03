' Shows one news article, chosen by the id query value, and sets the page metadata, body class,
' breadcrumb and H1 from it. The n value names a category and ns an optional subcategory. Together
' they decide which category name titles the page and where the back links point. The article
' text, headline and optional image are then placed into the control's own fields.
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Partial Public Class NewsArticleControl
    Inherits System.Web.UI.UserControl

    Private newPropertyValue As String
    ''' <summary>
    ''' Nothing converts to 0 for an Integer, so the links carry ns=0 when no subcategory is given.
    ''' </summary>
    Dim subcategory As Integer = Nothing
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objNews As entMainNews
        objNews = GetItem(Convert.ToInt32(Request.QueryString("id")))

        Dim objDbCat As New dbMainCategory
        Dim objCat As entmainCategory

        'Building the Breadcrumb links.
        Dim breadcrumbLink As String
        Dim rootLink As String
        Dim rootText As String
        ' VB compares a missing value as an empty string, so an absent ns also skips this block.
        If Request.QueryString("ns") <> "" Then 'then it's a subcategory
            subcategory = CInt(Request.QueryString("ns"))

        End If

        ' Convert.ToInt32 returns 0 for a missing n, which selects the general news branch.
        If Convert.ToInt32(Request.QueryString("n")) > 0 Then
            ' The subcategory branch needs ns to be present and above zero. For n=5 and ns=12, the
            ' title uses category 12's name, while the body class still comes from parent category
            ' 5.
            If Convert.ToInt32(Request.QueryString("n")) > 0 And (Request.QueryString("ns") <> "" AndAlso CDbl(Request.QueryString("ns")) > 0) Then
                objCat = objDbCat.GetItem(Convert.ToInt32(Request.QueryString("ns")))
                CType(Page, NewsArticle).SetMetaData("", objCat.CategoryName.ToString() & " News | " + objNews.NewsHeadline.ToString())
                Dim objCatParent As entmainCategory = objDbCat.GetItem(Convert.ToInt32(Request.QueryString("n")))
                Dim masterObj As main = DirectCast(Me.Page.Master, main)
                masterObj.BodyTag.Attributes.Add("class", objCatParent.DropDownValue.ToString)
                rootText = objCat.CategoryName & " News Articles"
            Else
                Dim objCatParent As entmainCategory = objDbCat.GetItem(Convert.ToInt32(Request.QueryString("n")))
                CType(Page, NewsArticle).SetMetaData("", objCatParent.CategoryName.ToString() & " News | " + objNews.NewsHeadline.ToString())
                Dim masterObj As main = DirectCast(Me.Page.Master, main)
                masterObj.BodyTag.Attributes.Add("class", objCatParent.DropDownValue.ToString)
                rootText = objCatParent.CategoryName & " News Articles"
            End If
        Else
            rootText = "General News Articles"
            CType(Page, NewsArticle).SetMetaData("", "General News | " + objNews.NewsHeadline.ToString())
        End If

        ' With n=5 and ns=12 this gives ~/news/lastestnews.html?n=5&ns=12; HyperLink1 below gets
        ' the same URL.
        rootLink = "~/news/lastestnews.html?n=" & Server.UrlEncode(Request.QueryString("n")) & "&ns=" & subcategory

        ' The headline is HTML-encoded and placed in an anchor with no href, as the last
        ' breadcrumb entry.
        breadcrumbLink = "&nbsp;&nbsp;&raquo;&nbsp;&nbsp; <a>" & Server.HtmlEncode(objNews.NewsHeadline) & "</a> "

        DirectCast(Me.Parent.FindControl("breadcrumb"), Breadcrumb).SetHyperLinkField(rootLink, rootText, breadcrumbLink)

        'Set the H1 title visible in the page.
        Dim labelPageTitle As Label = CType(Me.Parent.FindControl("labelPageTitle"), Label)
        labelPageTitle.Text = Server.HtmlEncode(objNews.NewsHeadline)

        Dim boolThumb As Boolean = False
        ' A Nothing image compares equal to an empty string here, so it also leaves the image
        ' hidden.
        If objNews.MainImage <> "" Then
            boolThumb = True
        End If
        lblNewsText.Text = CheckStringValue(objNews.NewsText)


        'The article link back to the news list should contain the current category and subcategory.
        HyperLink1.NavigateUrl = "~/news/lastestnews.html?n=" & Server.UrlEncode(Request.QueryString("n")) & "&ns=" & subcategory

        If boolThumb Then
            imgArticle.Visible = True
            ' The image URL is the UploadFileURL app setting, then images/, then the stored file
            ' name.
            imgArticle.ImageUrl = ConfigurationManager.AppSettings("UploadFileURL") + "images/" + objNews.MainImage.ToString
            imgArticle.AlternateText = objNews.NewsHeadline.ToString
        End If


    End Sub
    ''' <summary>
    ''' Returns the input unchanged unless it is Nothing or empty, in which case it returns an empty
    ''' string.
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String
        Dim outPut As String = ""
        If Not strInput Is Nothing Then
            If strInput <> "" Then
                outPut = strInput
            End If

        End If
        Return outPut
    End Function
    Public Property NewProperty() As String
        Get
            Return newPropertyValue
        End Get
        Set(ByVal value As String)
            newPropertyValue = value
        End Set
    End Property
    Private Function GetItem(ByVal newsID As Integer) As entMainNews
        Dim objDb As New dbMainNews
        Return objDb.GetItem(newsID)
    End Function
End Class
