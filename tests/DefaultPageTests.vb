Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

Public Class DefaultPageTests
    ''' <summary>
    ''' Requests the page as the given user, with the user name doubling as password. A non-null
    ''' Form makes it a URL-encoded POST. Returns the Location header when present, otherwise the
    ''' body text.
    ''' </summary>
    Private Shared Function Send(User As String, Optional Form As String = Nothing) As String
        Dim Request As HttpWebRequest = WebRequest.Create("http://127.0.0.1:8080/admin/remotesessions/default.aspx")
        ' Redirects are not followed, so a redirect's target comes back as the result instead of
        ' the next page's HTML.
        Request.AllowAutoRedirect = False
        Request.Credentials = New NetworkCredential(User, User)
        If Form IsNot Nothing Then
            Request.Method = "POST"
            Request.ContentType = "application/x-www-form-urlencoded"
            Using Body As New StreamWriter(Request.GetRequestStream())
                Body.Write(Form)
            End Using
        End If
        Using Response As WebResponse = Request.GetResponse(), Reader As New StreamReader(Response.GetResponseStream())
            Return If(Response.Headers("Location"), Reader.ReadToEnd())
        End Using
    End Function

    <Fact>
    Public Sub SecurityAdminGetsPageAndEachButtonRedirects()
        Dim Html As String = Send("alice")
        Assert.Contains("<style>", Html)
        ' Takes the __EVENTVALIDATION hidden field from the first page load and sends it back so
        ' the postbacks pass validation. This gives an empty string if the field is missing.
        Dim Validation As String = Regex.Match(Html, "__EVENTVALIDATION"" value=""([^""]*)").Groups(1).Value
        For Each Page As String In {"Credentials", "RecordedSessions", "ConfigureGateway"}
            ' Each postback names a button as __EVENTTARGET. The expected redirect uses the
            ' lowercased name, so RecordedSessionsButton should lead to
            ' /admin/remotesessions/recordedsessions.aspx.
            Assert.Equal("/admin/remotesessions/" & Page.ToLower() & ".aspx",
                         Send("alice", "__EVENTTARGET=" & Page & "Button&__EVENTVALIDATION=" & Uri.EscapeDataString(Validation)))
        Next
    End Sub

    <Fact>
    Public Sub UserWithoutRoleIsSentToError()
        ' This account receives a redirect rather than the page, so Send returns its Location.
        Assert.Equal("/error/nonsecurityadmin.aspx", Send("bob"))
    End Sub
End Class
