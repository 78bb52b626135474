''' <summary>
''' A browser signed in to the site started by ./site.sh test: it keeps its session cookie, follows
''' redirects and posts the page's form back as a browser does. A page that fails shows as its error page.
''' </summary>
Public Class Browser

    Public Shared ReadOnly Site As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")

    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
    Public Url As String
    Public Html As String

    Public Sub New(ByVal user As String)
        client.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("Basic", Convert.ToBase64String(Text.Encoding.ASCII.GetBytes(user & ":" & user)))
    End Sub

    Public Function Open(ByVal path As String, Optional ByVal form As HttpContent = Nothing) As String
        Url = Site & path
        Dim response As HttpResponseMessage = If(form Is Nothing, client.GetAsync(Url), client.PostAsync(Url, form)).Result
        While response.StatusCode = HttpStatusCode.Found
            Url = New Uri(New Uri(Url), response.Headers.Location).ToString
            response = client.GetAsync(Url).Result
        End While
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>
    ''' Posts the form back with its hidden fields, text boxes and checked boxes, each "name=value" given
    ''' taking the place of the fields of that name ("__EVENTTARGET=SaveButton" for a link that posts).
    ''' </summary>
    Public Function PostBack(ByVal ParamArray changes As String()) As String
        Dim fields As New List(Of KeyValuePair(Of String, String))
        For Each input As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim type As String = Attribute(input.Value, "type")
            If type <> "submit" AndAlso (type <> "checkbox" AndAlso type <> "radio" OrElse input.Value.Contains("checked")) Then
                fields.Add(New KeyValuePair(Of String, String)(Attribute(input.Value, "name"), Attribute(input.Value, "value")))
            End If
        Next
        For Each change As String In changes
            fields.RemoveAll(Function(field) field.Key = change.Split("="c)(0))
        Next
        For Each change As String In changes
            fields.Add(New KeyValuePair(Of String, String)(change.Split("="c)(0), change.Split("="c)(1)))
        Next
        Return Open(New Uri(Url).AbsolutePath, New FormUrlEncodedContent(fields))
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(tag, " " & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>
    ''' Each item of a list box as shown: its text, image and tooltip, and whether it is selected.
    ''' </summary>
    Public Function Items(ByVal listBox As String) As List(Of String)
        Dim list As String = Regex.Match(Html, "<div id=""" & listBox & """.*?</div>", RegexOptions.Singleline).Value
        Return Regex.Matches(list, "<label title=""([^""]*)""[^>]*><input ([^>]*)><img src=""([^""]*)"" /> ([^<]*)</label>").Cast(Of Match) _
            .Select(Function(m) WebUtility.HtmlDecode(m.Groups(4).Value & " | " & m.Groups(3).Value & " | " & m.Groups(1).Value) & If(m.Groups(2).Value.Contains("checked"), " | selected", "")).ToList
    End Function

End Class
