' Stand-in for the FredCK FCKeditorV2 server control (not served by any package registry here): a
' plain text area for HTML whose Value survives a postback. BaseHref and BasePath are kept but no
' editor script is loaded.
Imports System.Collections.Specialized
Imports System.Web
Imports System.Web.UI

Public Class FCKeditor
    Inherits Control
    Implements IPostBackDataHandler

    Public Property Value() As String
        Get
            Return If(CStr(ViewState("Value")), "")
        End Get
        Set(ByVal value As String)
            ViewState("Value") = value
        End Set
    End Property

    Public Property BaseHref() As String
        Get
            Return CStr(ViewState("BaseHref"))
        End Get
        Set(ByVal value As String)
            ViewState("BaseHref") = value
        End Set
    End Property

    Public Property BasePath() As String
        Get
            Return CStr(ViewState("BasePath"))
        End Get
        Set(ByVal value As String)
            ViewState("BasePath") = value
        End Set
    End Property

    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        MyBase.OnInit(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        writer.Write("<textarea name=""" & UniqueID & """ id=""" & ClientID & """ rows=""10"" cols=""80"">")
        writer.Write(HttpUtility.HtmlEncode(Value))
        writer.Write("</textarea>")
    End Sub

    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim posted As String = postCollection(postDataKey)
        If posted Is Nothing OrElse posted = Value Then Return False
        Value = posted
        Return True
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

End Class
