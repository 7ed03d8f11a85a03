Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web

' The admin writes each RSS feed to one file on every save, so saves from tests run side by side
' could collide on it: the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Talks to the running sites the way a browser does: keeps cookies, follows redirects, and posts
''' a page's WebForms form back with its hidden fields, the current field values and the button
''' that was pressed.
''' </summary>
Public Class Browser

    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("CYDAFEN_UI_URL"), "http://127.0.0.1:8080/")
    Public Shared ReadOnly AdminUrl As String = If(Environment.GetEnvironmentVariable("CYDAFEN_ADMIN_URL"), "http://127.0.0.1:8081/")

    Private ReadOnly cookies As New CookieContainer()
    Public Property Url As Uri
    Public Property Html As String = ""
    Public Property Status As Integer

    ''' <summary>A browser logged in to the admin site with the seeded administrator.</summary>
    Public Shared Function AdminLogin(Optional name As String = "admin", Optional password As String = "admin") As Browser
        Dim b As New Browser()
        b.Open(AdminUrl & "login.aspx")
        b.Submit("btnSubmit", New Dictionary(Of String, String) From {{"txtUID", name}, {"txtPwd", password}})
        Return b
    End Function

    ''' <summary>The page text with tags removed and white space collapsed.</summary>
    Public ReadOnly Property Text As String
        Get
            Dim t As String = Regex.Replace(Html, "<script.*?</script>|<style.*?</style>", " ", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "<[^>]+>", " ")
            Return Regex.Replace(HttpUtility.HtmlDecode(t), "\s+", " ")
        End Get
    End Property

    Public Function Open(address As String) As Browser
        Return Send(WebRequest.Create(New Uri(If(Url, New Uri(SiteUrl)), address)), Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Posts the page's form. Keys of <paramref name="values"/> and <paramref name="button"/> may be
    ''' a control's ID (the end of its name); a value "file:path" uploads that file (file fields
    ''' left alone are posted empty, as a browser does).
    ''' A button named "__doPostBack:id" raises a LinkButton's postback instead.
    ''' </summary>
    Public Function Submit(button As String, Optional values As IDictionary(Of String, String) = Nothing) As Browser
        Dim fields As List(Of KeyValuePair(Of String, String)) = FormFields()
        If values IsNot Nothing Then
            For Each pair In values
                Dim name As String = FieldName(pair.Key)
                fields.RemoveAll(Function(f) f.Key = name)
                If pair.Value IsNot Nothing Then fields.Add(New KeyValuePair(Of String, String)(name, pair.Value))
            Next
        End If
        If button IsNot Nothing Then
            If button.StartsWith("__doPostBack:") Then
                Dim target As String = FieldName(button.Substring(13))
                fields.RemoveAll(Function(f) f.Key = "__EVENTTARGET")
                fields.Add(New KeyValuePair(Of String, String)("__EVENTTARGET", target))
            Else
                Dim name As String = FieldName(button)
                Dim tag As Match = Regex.Match(Html, "<input[^>]*name=""" & Regex.Escape(name) & """[^>]*>")
                If Attr(tag.Value, "type") = "image" Then
                    fields.Add(New KeyValuePair(Of String, String)(name & ".x", "1"))
                    fields.Add(New KeyValuePair(Of String, String)(name & ".y", "1"))
                Else
                    fields.Add(New KeyValuePair(Of String, String)(name, HttpUtility.HtmlDecode(Attr(tag.Value, "value"))))
                End If
            End If
        End If
        Dim form As Match = Regex.Match(Html, "<form[^>]*>", RegexOptions.IgnoreCase)
        Dim action As String = HttpUtility.HtmlDecode(Attr(form.Value, "action"))
        Dim request As HttpWebRequest = WebRequest.Create(New Uri(Url, If(action = "", Url.ToString(), action)))
        request.Method = "POST"
        Return Send(request, fields, Nothing)
    End Function

    ''' <summary>Follows the list's page-number link as a browser does: a javascript: link posts back with its number.</summary>
    Public Function PageLink(number As Integer) As Browser
        Dim href As String = HttpUtility.HtmlDecode(Regex.Match(Html, "<a class=""alink [^""]*"" href=""([^""]+)"">" & number & "</a>").Groups(1).Value)
        Dim target As Match = Regex.Match(href, "^javascript:__doPostBack\('([^']+)','\d+'\)$")
        If Not target.Success Then Return Open(href)
        Return Submit("__doPostBack:" & target.Groups(1).Value, New Dictionary(Of String, String) From {{"__EVENTARGUMENT", CStr(number)}})
    End Function

    ''' <summary>Full name of the form field whose name is, or ends with "$" and, the given ID.</summary>
    Public Function FieldName(id As String) As String
        For Each m As Match In Regex.Matches(Html, "name=""([^""]+)""")
            Dim name As String = m.Groups(1).Value
            If name = id OrElse name.EndsWith("$" & id) Then Return name
        Next
        Return id
    End Function

    ''' <summary>The current value of every field a browser would send, without any button.</summary>
    Public Function FormFields() As List(Of KeyValuePair(Of String, String))
        Dim fields As New List(Of KeyValuePair(Of String, String))
        For Each m As Match In Regex.Matches(Html, "<input[^>]*>", RegexOptions.IgnoreCase)
            Dim name As String = Attr(m.Value, "name")
            Dim type As String = Attr(m.Value, "type").ToLower()
            If name = "" OrElse m.Value.Contains(" disabled") Then Continue For
            Select Case type
                Case "submit", "image", "button", "reset"
                Case "file"
                    fields.Add(New KeyValuePair(Of String, String)(name, "file:"))
                Case "checkbox", "radio"
                    If Regex.IsMatch(m.Value, "\schecked") Then fields.Add(New KeyValuePair(Of String, String)(name, If(Attr(m.Value, "value") = "", "on", HttpUtility.HtmlDecode(Attr(m.Value, "value")))))
                Case Else
                    fields.Add(New KeyValuePair(Of String, String)(name, HttpUtility.HtmlDecode(Attr(m.Value, "value"))))
            End Select
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea[^>]*>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            fields.Add(New KeyValuePair(Of String, String)(Attr(m.Value, "name"), HttpUtility.HtmlDecode(m.Groups(1).Value)))
        Next
        For Each m As Match In Regex.Matches(Html, "<select[^>]*>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(m.Groups(1).Value, "<option[^>]*>", RegexOptions.IgnoreCase)
            Dim chosen As New List(Of String)
            For Each o As Match In options
                If o.Value.Contains("selected") Then chosen.Add(Attr(o.Value, "value"))
            Next
            If chosen.Count = 0 AndAlso options.Count > 0 AndAlso Not m.Value.Contains("multiple") Then chosen.Add(Attr(options(0).Value, "value"))
            For Each v In chosen
                fields.Add(New KeyValuePair(Of String, String)(Attr(m.Value, "name"), HttpUtility.HtmlDecode(v)))
            Next
        Next
        Return fields
    End Function

    ''' <summary>The value of an attribute in one tag, or "" when it is absent.</summary>
    Public Shared Function Attr(tag As String, name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    Private Function Send(request As HttpWebRequest, fields As List(Of KeyValuePair(Of String, String)), unused As Object) As Browser
        request.CookieContainer = cookies
        request.AllowAutoRedirect = True
        If fields IsNot Nothing Then
            Dim body As Byte()
            If fields.Exists(Function(f) f.Value IsNot Nothing AndAlso f.Value.StartsWith("file:")) Then
                Dim boundary As String = "----cydafen" & DateTime.Now.Ticks.ToString("x")
                request.ContentType = "multipart/form-data; boundary=" & boundary
                Using ms As New MemoryStream()
                    For Each f In fields
                        Dim head As String = "--" & boundary & vbCrLf & "Content-Disposition: form-data; name=""" & f.Key & """"
                        Dim data As Byte()
                        If f.Value.StartsWith("file:") Then
                            Dim path As String = f.Value.Substring(5)
                            head &= "; filename=""" & System.IO.Path.GetFileName(path) & """" & vbCrLf & "Content-Type: application/octet-stream"
                            data = If(path = "", New Byte() {}, File.ReadAllBytes(path))
                        Else
                            data = Encoding.UTF8.GetBytes(f.Value)
                        End If
                        Dim headBytes As Byte() = Encoding.UTF8.GetBytes(head & vbCrLf & vbCrLf)
                        ms.Write(headBytes, 0, headBytes.Length)
                        ms.Write(data, 0, data.Length)
                        ms.Write(Encoding.UTF8.GetBytes(vbCrLf), 0, 2)
                    Next
                    Dim tail As Byte() = Encoding.UTF8.GetBytes("--" & boundary & "--" & vbCrLf)
                    ms.Write(tail, 0, tail.Length)
                    body = ms.ToArray()
                End Using
            Else
                request.ContentType = "application/x-www-form-urlencoded"
                body = Encoding.UTF8.GetBytes(String.Join("&", fields.ConvertAll(Function(f) HttpUtility.UrlEncode(f.Key) & "=" & HttpUtility.UrlEncode(f.Value))))
            End If
            request.ContentLength = body.Length
            Using s As Stream = request.GetRequestStream()
                s.Write(body, 0, body.Length)
            End Using
        End If
        Dim response As HttpWebResponse
        Try
            response = request.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            response = ex.Response
        End Try
        Using response
            Url = response.ResponseUri
            Status = response.StatusCode
            Using reader As New StreamReader(response.GetResponseStream())
                Html = reader.ReadToEnd()
            End Using
        End Using
        Return Me
    End Function

End Class

Public Module Form

    ''' <summary>A 1x1 PNG in a temporary file, to upload.</summary>
    Public ReadOnly Png As String = WritePng()

    Private Function WritePng() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "cydafen-thumb.png")
        File.WriteAllBytes(path, Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR42mP8/5+hHgAHggJ/PchI7wAAAABJRU5ErkJggg=="))
        Return path
    End Function

    ''' <summary>A name no earlier run has used: the prefix and eight hex digits.</summary>
    Public Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>
    ''' On an admin list: searches, sorts descending and follows page link 1, which must keep both
    ''' (high listed before low); then Clear and the same search, which must list low before high.
    ''' low and high are the link texts of two rows the search finds, unlisted that of one it does not.
    ''' </summary>
    Public Sub PageLinkKeepsAndClearResetsTheSort(b As Browser, search As Dictionary(Of String, String), descending As String, low As String, high As String, Optional unlisted As String = Nothing)
        b.Submit("btnSearch", search)
        b.Submit(descending)
        b.PageLink(1)
        Xunit.Assert.True(Listed(b, high, low), "the page link lost the search or sort")
        If unlisted IsNot Nothing Then Xunit.Assert.DoesNotContain(">" & unlisted & "<", b.Html)
        b.Submit("btnSearchClear")
        b.Submit("btnSearch", search)
        Xunit.Assert.True(Listed(b, low, high), "Clear's sort was not kept")
    End Sub

    ''' <summary>Whether the page lists the link text first, then second.</summary>
    Public Function Listed(b As Browser, first As String, second As String) As Boolean
        Dim i As Integer = b.Html.IndexOf(">" & first & "<")
        Return i >= 0 AndAlso b.Html.IndexOf(">" & second & "<") > i
    End Function

    ''' <summary>Form values from name/value pairs: Fields("txtName", "x", "chkActive", "on").</summary>
    Public Function Fields(ParamArray pairs As String()) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            d(pairs(i)) = pairs(i + 1)
        Next
        Return d
    End Function

End Module
