Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' Drives the served site as a browser does: keeps the session cookie, follows redirects and posts
' a form back with its hidden fields.
Public Class Browser

    Public Shared ReadOnly SiteUrl As String = Environment.GetEnvironmentVariable("SITE_URL")
    Public Shared ReadOnly SiteDir As String = Environment.GetEnvironmentVariable("SITE_DIR")

    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(SiteUrl)}
    Public Url As Uri
    Public Html As String

    Public Sub New()
        client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/120.0 Safari/537.36")
    End Sub

    ' A browser signed in as userID, with the group chosen on the member list.
    Public Shared Function SignedIn(userID As String, groupID As Integer, groupName As String) As Browser
        Dim b As New Browser
        b.Open("viewmembers.aspx?SecurityGroupID=" & groupID & "&SecurityGroupName=" & Uri.EscapeDataString(groupName))
        b.Post(New Dictionary(Of String, String()) From {{"UserIDTextBox", {userID}}, {"SignInButton", {"Sign in"}}})
        Return b
    End Function

    Public Sub Open(path As String)
        Take(client.GetAsync(path).Result)
    End Sub

    ' Posts the current form back with its hidden fields, the given fields and the box's text.
    Public Sub Post(fields As Dictionary(Of String, String()))
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            If Not fields.ContainsKey(m.Groups(1).Value) Then pairs.Add(New KeyValuePair(Of String, String)(m.Groups(1).Value, WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        For Each field In fields
            pairs.AddRange(field.Value.Select(Function(v) New KeyValuePair(Of String, String)(field.Key, v)))
        Next
        Take(client.PostAsync(Url, New FormUrlEncodedContent(pairs)).Result)
    End Sub

    ' Presses a button of the page, with the search box's text and the list boxes' selections.
    Public Sub Press(button As String, Optional searchText As String = "*", Optional searchSelection As String() = Nothing, Optional newSelection As String() = Nothing)
        Dim fields As New Dictionary(Of String, String()) From {{"SearchTextBox", {searchText}}}
        If button = "SearchButton" Then
            fields.Add("SearchButton.x", {"5"}) : fields.Add("SearchButton.y", {"5"})
        ElseIf button.EndsWith("UserButton") Then
            fields.Add(button, {"x"})
        Else
            fields.Add("__EVENTTARGET", {button})
        End If
        If searchSelection IsNot Nothing Then fields.Add("SearchResultsListBox", Indices("SearchResultsListBox", searchSelection))
        If newSelection IsNot Nothing Then fields.Add("NewMembersListBox", Indices("NewMembersListBox", newSelection))
        Post(fields)
    End Sub

    ' The texts of a list box's items, in the order shown.
    Public Function Items(listBox As String) As String()
        Dim list = Regex.Match(Html, "<select name=""" & listBox & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(list, "<option [^>]*>([^<]*)</option>").Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
    End Function

    Public Function Status() As String
        Return Regex.Match(Html, "<span id=""StatusLabel"">([^<]*)</span>").Groups(1).Value
    End Function

    Private Function Indices(listBox As String, texts As String()) As String()
        Return texts.Select(Function(t) Array.IndexOf(Items(listBox), t).ToString()).ToArray()
    End Function

    Private Sub Take(response As HttpResponseMessage)
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

End Class
