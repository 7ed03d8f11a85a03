''' <summary>
''' Adds one HTML meta tag to the page head, built from MetaName and MetaContent. Derived pages set
''' both in their Load handler, and LoadComplete follows Load, so the tag is built after those
''' values are set. On postbacks no tag is added.
''' </summary>
Public Class BasePage
    Inherits System.Web.UI.Page

    Private _metaName As String
    Private _metaContent As String

    Public Property MetaName() As String
        Get
            Return _metaName
        End Get
        Set(ByVal value As String)
            _metaName = value
        End Set
    End Property

    Public Property MetaContent() As String
        Get
            Return _metaContent
        End Get
        Set(ByVal value As String)
            _metaContent = value
        End Set
    End Property

    Private Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete

        If Not Me.Page.IsPostBack Then
            Dim meta As New System.Web.UI.HtmlControls.HtmlMeta
            meta.Name = _metaName
            meta.Content = _metaContent
            Header.Controls.Add(meta)
        End If

    End Sub
End Class
