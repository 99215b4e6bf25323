Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Talks to the running site as a browser does: signs in through the sign-in stand-in, keeps the
''' session cookie, and posts the page's form back with every field as the page rendered it.
''' </summary>
Public Class Browser

    Public Const Site As String = "http://127.0.0.1:8080"
    Public Const PageUrl As String = Site & "/Casualty/CAReVisit.aspx"

    Private ReadOnly _client As HttpClient
    Public Property Html As String = ""
    Public Property Url As String = PageUrl

    Public Sub New()
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = True})
        Html = Send(New HttpRequestMessage(HttpMethod.Get, Site & "/stubs/SignIn.ashx"))
    End Sub

    Public Function Open(ByVal url As String) As String
        Html = Send(New HttpRequestMessage(HttpMethod.Get, url))
        Return Html
    End Function

    Private Function Send(ByVal request As HttpRequestMessage) As String
        Dim response As HttpResponseMessage = _client.SendAsync(request).Result
        Dim body As String = response.Content.ReadAsStringAsync().Result
        If request.Method = HttpMethod.Get Then Url = response.RequestMessage.RequestUri.ToString()
        If response.StatusCode <> HttpStatusCode.OK Then Throw New Exception(CInt(response.StatusCode) & ": " & body)
        Return body
    End Function

    ''' <summary>The fields of the form as the page rendered them: name to value.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim name As String = Attr(m.Value, "name")
            Dim type As String = Attr(m.Value, "type").ToLower()
            If name = "" OrElse type = "submit" OrElse type = "button" OrElse type = "image" Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Not Regex.IsMatch(m.Value, "\bchecked\b", RegexOptions.IgnoreCase) Then Continue For
            result(name) = If(type = "checkbox" AndAlso Attr(m.Value, "value") = "", "on", Attr(m.Value, "value"))
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(m.Groups(2).Value, "<option\b[^>]*>", RegexOptions.IgnoreCase)
            If options.Count = 0 Then Continue For
            Dim chosen As String = options(0).Value
            For Each o As Match In options
                If Regex.IsMatch(o.Value, "\bselected\b", RegexOptions.IgnoreCase) Then chosen = o.Value
            Next
            result(Attr(m.Groups(1).Value, "name")) = Attr(chosen, "value")
        Next
        Return result
    End Function

    ''' <summary>The value a field of the page holds, or Nothing.</summary>
    Public Function Value(ByVal id As String) As String
        Dim f As Dictionary(Of String, String) = Fields()
        If f.ContainsKey(id) Then Return f(id)
        Dim name As String = FieldName(id)
        Return If(name IsNot Nothing AndAlso f.ContainsKey(name), f(name), Nothing)
    End Function

    ''' <summary>The form name of the control whose id ends with the given id.</summary>
    Public Function FieldName(ByVal id As String) As String
        Dim m As Match = Regex.Match(Html, "<(?:input|select)\b[^>]*\bid=""(?:[A-Za-z0-9]+_)*" & id & """[^>]*>", RegexOptions.IgnoreCase)
        If Not m.Success Then m = Regex.Match(Html, "<(?:input|select)\b[^>]*\bname=""[^""]*\$" & id & """[^>]*>", RegexOptions.IgnoreCase)
        Return If(m.Success, Attr(m.Value, "name"), Nothing)
    End Function

    ''' <summary>
    ''' Posts the form back as a click on the control: a hidden server button by __EVENTTARGET,
    ''' an image button by its x and y. Values override the rendered fields (by control id).
    ''' </summary>
    Public Function Post(ByVal control As String, Optional ByVal values As Dictionary(Of String, String) = Nothing) As String
        Dim f As Dictionary(Of String, String) = Fields()
        If values IsNot Nothing Then
            For Each kv As KeyValuePair(Of String, String) In values
                Dim name As String = If(FieldName(kv.Key), kv.Key)
                If kv.Value Is Nothing Then f.Remove(name) Else f(name) = kv.Value
            Next
        End If
        Dim target As String = If(FieldName(control), control)
        Dim image As Match = Regex.Match(Html, "<input\b[^>]*type=""image""[^>]*name=""([^""]*\$" & Regex.Escape(control) & ")""", RegexOptions.IgnoreCase)
        If image.Success Then
            f(image.Groups(1).Value & ".x") = "1"
            f(image.Groups(1).Value & ".y") = "1"
        Else
            f("__EVENTTARGET") = target
            f("__EVENTARGUMENT") = ""
        End If
        Html = Send(New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = New FormUrlEncodedContent(f)})
        Return Html
    End Function

    ''' <summary>Posts JSON to a page method and returns the answer.</summary>
    Public Function PostJson(ByVal method As String, ByVal json As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Post, PageUrl & "/" & method) With {.Content = New StringContent(json, Text.Encoding.UTF8, "application/json")})
    End Function

    Private Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\b" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), "")
    End Function

End Class
