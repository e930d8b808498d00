Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>Drives the page in the running host (scripts/start.sh) as a browser would: one cookie session,
''' GET, then posting the form's fields back.</summary>
Public Class Browser
    Public Const Host As String = "http://127.0.0.1:8080"
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Public Url As String
    Public Html As String
    Public SignedIn As Boolean

    ''' <summary>Opens the page with the query values, signing in through the sign-in page as user when it asks.</summary>
    Public Function Open(ByVal query As String, ByVal user As String) As Browser
        Url = Host & "/EMR/DischargeDiagnosis.aspx?" & query
        Dim r As HttpResponseMessage = client.GetAsync(Url).Result
        SignedIn = r.RequestMessage.RequestUri.AbsolutePath = "/Login.aspx"
        If SignedIn Then
            r = client.PostAsync(r.RequestMessage.RequestUri, New FormUrlEncodedContent({New KeyValuePair(Of String, String)("UserCode", user)})).Result
        End If
        Html = r.Content.ReadAsStringAsync().Result
        Return Me
    End Function

    ''' <summary>The form's fields as a browser posts them: no buttons, only checked boxes, each list's selected option.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim f As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim a As Dictionary(Of String, String) = Attributes(m.Value)
            Dim type As String = If(a.ContainsKey("type"), a("type"), "text")
            If Not a.ContainsKey("name") OrElse {"button", "submit", "image"}.Contains(type) Then Continue For
            If type = "checkbox" AndAlso Not a.ContainsKey("checked") Then Continue For
            f(a("name")) = If(a.ContainsKey("value"), a("value"), If(type = "checkbox", "on", ""))
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim opts As MatchCollection = Regex.Matches(m.Groups(2).Value, "<option\b[^>]*>")
            Dim chosen = opts.Cast(Of Match)().FirstOrDefault(Function(o) o.Value.Contains("selected"))
            If opts.Count > 0 Then f(m.Groups(1).Value) = Attributes(If(chosen, opts(0)).Value)("value")
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea\b[^>]*name=""([^""]+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            f(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return f
    End Function

    Private Shared Function Attributes(ByVal tag As String) As Dictionary(Of String, String)
        Return Regex.Matches(tag, "([\w:-]+)=""([^""]*)""").Cast(Of Match)().ToDictionary(Function(m) m.Groups(1).Value.ToLowerInvariant(),
                                                                                   Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
    End Function

    ''' <summary>The full name of the diagnosis list's last control whose name ends in $suffix: the entry row's.</summary>
    Public Function Name(ByVal suffix As String) As String
        Dim all As MatchCollection = Regex.Matches(Html, "name=""(rptItemSelection\$[^""]*\$" & suffix & ")""")
        Return all(all.Count - 1).Groups(1).Value
    End Function

    ''' <summary>Posts the form back with the changes (name, value pairs; value Nothing leaves the field out).</summary>
    Public Function Post(ByVal ParamArray changes() As String) As Browser
        Dim f As Dictionary(Of String, String) = Fields()
        For i As Integer = 0 To changes.Length - 1 Step 2
            f.Remove(changes(i))
            If changes(i + 1) IsNot Nothing Then f(changes(i)) = changes(i + 1)
        Next
        Html = client.PostAsync(Url, New FormUrlEncodedContent(f)).Result.Content.ReadAsStringAsync().Result
        Return Me
    End Function

    ''' <summary>Posts back as a click on the control (__doPostBack), with the changes.</summary>
    Public Function Click(ByVal control As String, ByVal ParamArray changes() As String) As Browser
        Return Post({"__EVENTTARGET", control, "__EVENTARGUMENT", ""}.Concat(changes).ToArray())
    End Function

    ''' <summary>Fills the entry row and clicks its add button.</summary>
    Public Function AddRow(ByVal icd As String, ByVal description As String, ByVal ParamArray changes() As String) As Browser
        Dim add As String = Name("imgAdd")
        Return Post({Name("txtICD"), icd, Name("txtDiagnosis"), description, add & ".x", "1", add & ".y", "1"}.Concat(changes).ToArray())
    End Function

    ''' <summary>The ICD codes of the diagnosis rows, in order.</summary>
    Public Function Codes() As String
        Return String.Join(",", Regex.Matches(Html, "name=""rptItemSelection\$\w+\$txtICD"" [^>]*type=""hidden"" value=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
    End Function
End Class
