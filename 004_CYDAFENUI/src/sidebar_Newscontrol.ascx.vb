' Shows one news item in a sidebar. Page_Load picks a news type from cid or id, falls back to type
' 0, and stores the category in a field. It then calls GetNewsDetails, which looks the item up by
' type, or by type and product when pid is present. GetNewsDetails fills the title link, article
' link, summary, view-all link and thumbnail, putting the categoryID and subcategory fields into
' every URL it builds. If no item is found, it hides the news block.
Imports CYDAFEN.Entities
Imports System.Web.UI.WebControls

Public Class SidebarNewsControl
    Inherits System.Web.UI.UserControl
    Private intLimit As Integer
    ''' <summary>
    ''' These fields are set to Nothing, so they start at 0. GetNewsDetails reads categoryID and
    ''' subcategory when it builds URLs.
    ''' </summary>
    Dim categoryID As Integer = Nothing
    Dim subcategory As Integer = Nothing
    Dim productID As Integer = Nothing
    Dim newType As Integer = Nothing
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Request.QueryString("pid") = "" Then
            If Request.QueryString("cid") <> "" Then
                categoryID = Convert.ToInt32(Request.QueryString("cid"))
                ' The same cid value serves as both the lookup type and the category carried in
                ' URLs.
                newType = Convert.ToInt32(Request.QueryString("cid"))
                GetNewsDetails(newType, 0)
            End If
            If Request.QueryString("id") = "1" Then
                categoryID = Convert.ToInt32(Request.QueryString("id"))
                newType = Convert.ToInt32(Request.QueryString("id"))
                GetNewsDetails(newType, 0)
            End If
            ' Example: with no pid, cid or id=1, newType is still 0, so this loads type 0. An
            ' explicit cid=0 reaches here too and loads type 0 a second time.
            If (newType = 0) Then
                GetNewsDetails(newType, 0)
            End If
        Else
            newType = Convert.ToInt32(Request.QueryString("cid"))
            productID = Convert.ToInt32(Request.QueryString("pid"))
            ' A pid request does a lookup only on the first load, whereas the branch without pid
            ' looks up on every request, postbacks included.
            If Not IsPostBack Then
                GetNewsDetails(newType, productID)
            End If

        End If

    End Sub

    Public Sub GetNewsDetails(ByVal id As Integer, ByVal productID As Integer)
        Dim misc As New miscFunctions()
        Dim db = New CYDAFEN.DAL.dbMainNews
        Dim item As entMainNews
        If productID > 0 Then
            item = db.GetItemSideBar_Product(id, productID)
        Else
            item = db.GetItemSideBar(id)
        End If
        If Not item.NewsID Is Nothing Then
            With item
                lnkNewsTitle.Text = .NewsHeadline
                ' Example: categoryID 3, subcategory 0 and NewsID 42 give "~/news/news-" plus the
                ' cleaned headline plus "-3-0-42". The view-all link below would then end with
                ' "?n=3&ns=0".
                lnkNewsTitle.NavigateUrl = "~/news/news-" & CleanUrlRewriter(.NewsHeadline) & "-" & categoryID & "-" & subcategory & "-" & .NewsID & ""
                lnkViewArticle.NavigateUrl = "~/news/news-" & CleanUrlRewriter(.NewsHeadline) & "-" & categoryID & "-" & subcategory & "-" & .NewsID & ""
                lblNewsSummary.Text = .NewsSummary
                lnkViewAllArticles.NavigateUrl = "~/news/lastestnews.html?n=" & categoryID & "&ns=" & subcategory
                ' A Nothing ThumbImage also compares equal to "" in VB, so it hides the image link
                ' too. The image URL is set whole, so a second call on one request replaces it.
                If Not .ThumbImage = "" Then
                    imgNewsImage.ImageUrl = System.Configuration.ConfigurationManager.AppSettings("UploadFileURL") & "images/" & .ThumbImage
                    ' This link uses a different pattern. It sits at "~/news-" rather than under
                    ' "~/news/", and it carries the id argument instead of categoryID and
                    ' subcategory.
                    imgNewsImage.NavigateUrl = "~/news-" & misc.CleanUrlString(.NewsHeadline) & "-" & id.ToString & "-" & .NewsID.ToString
                Else
                    imgNewsImage.Visible = False
                End If
            End With
        Else
            divNews.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Both Nothing and "" come back as "", and any other input is returned unchanged.
    ''' </summary>
    Private Function CheckStringValue(ByVal strInput As String) As String

        Dim myString As String = ""
        If strInput Is Nothing OrElse strInput = "" Then
        Else
            myString = strInput
        End If
        Return myString
    End Function

    ''' <summary>
    ''' This property only reads and writes intLimit; GetNewsDetails does not consult it.
    ''' </summary>
    Public Property Limitnewslist() As Integer
        Get
            Return intLimit
        End Get
        Set(ByVal value As Integer)
            intLimit = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new miscFunctions on each call and returns its CleanUrlString result.
    ''' </summary>
    Public Function CleanUrlRewriter(ByVal strInput As String) As String
        Dim objmisc As New miscFunctions
        Return objmisc.CleanUrlString(strInput)

    End Function
End Class
