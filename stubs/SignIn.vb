' Stand-in for the hospital system's sign-in, which is not part of this page: it signs the nurse in with
' the codes that web.config's appSettings SignIn.UserCode, SignIn.OutletCode and SignIn.HoCode name,
' for the run of the host, and returns to the page that sent the request here (ReturnUrl).
Imports System.Configuration
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        For Each name As String In {"UserCode", "OutletCode", "HoCode"}
            context.Session(name) = ConfigurationManager.AppSettings("SignIn." & name)
        Next
        context.Response.Redirect(context.Request.QueryString("ReturnUrl"))
    End Sub
End Class
