' Derived pages set a meta name, meta content and title through these properties, and on a first
' request (not a postback) they are written into the page head at LoadComplete. LoadComplete runs
' after Load, so a derived page must assign all three in Page_Load or earlier for them to take
' effect.
Imports Microsoft.VisualBasic

Public Class BasePage
    Inherits System.Web.UI.Page

    Private _metaName As String
    Property MetaName() As String
        Get
            Return _metaName
        End Get
        Set(ByVal value As String)
            _metaName = value
        End Set
    End Property

    Private _metaContent As String
    Property MetaContent() As String
        Get
            Return _metaContent
        End Get
        Set(ByVal value As String)
            _metaContent = value
        End Set
    End Property

    Private _MetaTitle As String
    Property MetaTitle() As String
        Get
            Return _MetaTitle
        End Get
        Set(ByVal value As String)
            _MetaTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Postbacks add no meta tag and leave the page title to whatever else sets it.
    ''' </summary>
    Private Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        If Not Page.IsPostBack Then
            Dim headMetaName As New System.Web.UI.HtmlControls.HtmlMeta
            headMetaName.Name = _metaName
            headMetaName.Content = _metaContent
            Header.Controls.Add(headMetaName)

            Me.Page.Title = _MetaTitle
        End If
    End Sub
End Class
