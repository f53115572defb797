Imports System.Web
Imports System.Web.Configuration

Namespace Passwordstate
    Public Class Common
        ''' <summary>
        ''' Sends the request to the logon page when the server reports no authenticated user,
        ''' passing this page's URL as ReturnUrl; the True argument ends the current response, so
        ''' the caller's code after this call does not run.
        ''' </summary>
        Public Shared Sub QuerySessionStatus(ByVal PageURL As String)
            If HttpContext.Current.Request.ServerVariables("REMOTE_USER") = "" Then
                HttpContext.Current.Response.Redirect("/logon.aspx?ReturnUrl=" & HttpUtility.UrlEncode(PageURL), True)
            End If
        End Sub

        Public Shared Function ReturnCSSStyling() As String
            Return "<style>body { font-family: sans-serif; }</style>"
        End Function
    End Class

    Public Class SecurityAdmin
        Public Shared Function QueryIfSecurityAdminRole(ByVal RoleName As String) As Boolean
            Dim UserName As String = HttpContext.Current.Request.ServerVariables("REMOTE_USER")
            ' The app setting named by RoleName holds a comma-separated list of user names;
            ' appending "" turns a missing setting into an empty string. For example, "alice, bob"
            ' with user bob matches after trimming. An empty user name never matches.
            For Each Member As String In (WebConfigurationManager.AppSettings(RoleName) & "").Split(","c)
                If UserName <> "" AndAlso Member.Trim() = UserName Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
