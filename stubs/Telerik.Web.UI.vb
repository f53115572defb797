' Stand-in for Telerik UI for ASP.NET AJAX, which no registry here serves: the controls the page declares, with no members.
Namespace Telerik.Web.UI
    Public Class RadCodeBlock : End Class
    Public Class RadScriptManager : End Class
    Public Class RadAjaxManager : End Class
    Public Class RadAjaxPanel : End Class
End Namespace
