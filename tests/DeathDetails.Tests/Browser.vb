'A browser signed in (through the sign-in stand-in) on the started site: it opens the Death Details page and posts its form back
'as the page's buttons do, with the hidden fields, the fields that are not disabled and the button.
Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8088"
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private Url As String
    Public Page As String

    Public Sub New(ByVal UserCode As String)
        Client.GetAsync(Site & "/SignIn.ashx?UserCode=" & UserCode & "&ReturnUrl=%2FEMR%2FDeathDetails.aspx").Result.EnsureSuccessStatusCode()
    End Sub

    Public Function Open(ByVal Query As String) As String
        Url = Site & "/EMR/DeathDetails.aspx?" & Query
        Page = Client.GetStringAsync(Url).Result
        Return Page
    End Function

    'The page's form with Changes over it, posted back
    Public Function Post(ByVal Changes As Dictionary(Of String, String)) As String
        Dim form As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Page, "<input [^>]*>|<textarea [^>]*>[^<]*")
            Dim name As String = Attribute(tag.Value, "name")
            If tag.Value.Contains("disabled=") OrElse {"submit", "button"}.Contains(Attribute(tag.Value, "type")) Then Continue For
            form(name) = Value(tag.Value)
        Next
        For Each change In Changes
            form(change.Key) = change.Value
        Next
        Dim answer As HttpResponseMessage = Client.PostAsync(Url, New FormUrlEncodedContent(form)).Result
        Page = answer.Content.ReadAsStringAsync().Result
        answer.EnsureSuccessStatusCode()
        Return Page
    End Function

    'The value that the page shows in field Id
    Public Function Field(ByVal Id As String) As String
        Return Value(Regex.Match(Page, "<(input|textarea) [^>]*id=""" & Id & """[^>]*>[^<]*").Value)
    End Function

    Public Function Disabled(ByVal Id As String) As Boolean
        Return Regex.Match(Page, "<(input|textarea) [^>]*id=""" & Id & """[^>]*>").Value.Contains("disabled=")
    End Function

    Private Shared Function Value(ByVal Tag As String) As String
        Return If(Tag.StartsWith("<textarea"), WebUtility.HtmlDecode(Tag.Substring(Tag.IndexOf(">") + 1)), Attribute(Tag, "value"))
    End Function

    Private Shared Function Attribute(ByVal Tag As String, ByVal Name As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Tag, " " & Name & "=""([^""]*)""").Groups(1).Value)
    End Function
End Class
