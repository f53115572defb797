' Serves a landing page for remote sessions administration: on first load it checks the session,
' adds the shared CSS and sends users who fail the role check to an error page, and each of its
' three link buttons redirects to a sibling page in the same folder.
Imports System.Web.UI
Imports Passwordstate

Public Class admin_remotesessions_default
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents litHead As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents RadCodeBlock1 As Global.Telerik.Web.UI.RadCodeBlock
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents RadScriptManager1 As Global.Telerik.Web.UI.RadScriptManager
    Protected WithEvents RadAjaxManager1 As Global.Telerik.Web.UI.RadAjaxManager
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents CredentialsButton As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents RecordedSessionsButton As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents ConfigureGatewayButton As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents MainPanel As Global.Telerik.Web.UI.RadAjaxPanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This block runs only on the first request, so postbacks from the button clicks below are
        ' not checked again here.
        If Not Page.IsPostBack Then
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = Environment.NewLine + Common.ReturnCSSStyling()

            ' When the role query returns False, Redirect with True ends the response, so no
            ' further page processing happens for that request.
            If Not SecurityAdmin.QueryIfSecurityAdminRole("PS Remote Sessions") Then
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If
        End If
    End Sub

    Private Sub ConfigureGatewayButton_Click(sender As Object, e As EventArgs) Handles ConfigureGatewayButton.Click
        ' The path has no leading slash, so it resolves relative to this page's folder.
        Response.Redirect("configuregateway.aspx")
    End Sub

    Private Sub CredentialsButton_Click(sender As Object, e As EventArgs) Handles CredentialsButton.Click
        Response.Redirect("credentials.aspx")
    End Sub

    Private Sub RecordedSessionsButton_Click(sender As Object, e As EventArgs) Handles RecordedSessionsButton.Click
        Response.Redirect("recordedsessions.aspx")
    End Sub

End Class
