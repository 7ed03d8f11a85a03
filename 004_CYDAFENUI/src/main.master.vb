' A master page that exposes two of its controls as properties. MenuStrucGroup reads and writes
' the txtPageNo field's value as a string. BodyTag gets or replaces the MasterPageBodyTag
' reference.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls


Partial Class main
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    'Accessing the control inside the content place holder field define in the master page
    Public Property MenuStrucGroup() As String
        Get
            Return Me.txtPageNo.Value
        End Get
        Set(ByVal value As String)
            Me.txtPageNo.Value = value
        End Set
    End Property

    Public Property BodyTag() As HtmlGenericControl
        Get
            Return MasterPageBodyTag
        End Get
        Set(value As HtmlGenericControl)
            MasterPageBodyTag = value
        End Set
    End Property
End Class
